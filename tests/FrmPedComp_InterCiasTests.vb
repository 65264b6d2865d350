Imports System.Reflection
Imports fenroLix

' Pedidos de compra inter compañias: abrir, listar y buscar; ciclo del pedido; facturas,
' renglones, autorizacion e impresion.
Public Class FrmPedComp_InterCiasTests

    Public Sub New()
        Ayudas.Inicia()
    End Sub

    ' Abre la forma como el arranque y la muestra (Load); devuelve los mensajes que salieron.
    Private Function Abre(ByRef F As FrmPedComp_InterCias) As List(Of String)
        Using D As New Dialogos()
            F = New FrmPedComp_InterCias()
            F.Show()
            Application.DoEvents()
            Return D.Mensajes
        End Using
    End Function

    <Fact>
    Public Sub Abrir_LlenaCombosYMuestraSoloElIndice()
        Dim F As FrmPedComp_InterCias = Nothing
        Dim Mensajes = Abre(F)
        Assert.Empty(Mensajes)
        Assert.True(F.cboProveedor.Items.Count > 0)
        Assert.Equal("TODAS", F.CboSucursalConsulta.Text)
        Assert.Equal(1, F.SSTab.TabPages.Count)
        Assert.Equal("TabIndice", F.SSTab.TabPages(0).Name)
        F.Dispose()
    End Sub

End Class
