Option Strict Off
Option Explicit On

' Utilerias de controles.
Public Module VOficina

    ' Selecciona el elemento del combo cuyo texto es el dado.
    Public Sub SeleccionarValorconTexto(ByVal Cbo As ComboBox, ByVal Texto As String)
        Cbo.SelectedIndex = Cbo.FindStringExact(Trim(Texto))
    End Sub

End Module
