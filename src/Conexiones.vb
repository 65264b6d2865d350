Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Rutinas de acceso a la base de datos y utilerias que usan las formas.
Public Module Conexiones

    ' Conexion abierta nueva (del pool) en cada llamada: las formas mantienen lectores abiertos
    ' mientras ejecutan otros comandos.
    Public Function Glb_cnnServer() As SqlConnection
        Dim cnn As New SqlConnection(My.Settings.CadenaConexion)
        cnn.Open()
        Return cnn
    End Function

    ' Fecha como texto para SQL: 0 la fecha, 1 inicio del dia, 2 fin del dia, EnteroHora fecha y hora.
    Public Function Pub_FechayHora_Str(ByVal Fecha As Date, ByVal Formato As Integer) As String
        Select Case Formato
            Case 1
                Return Fecha.ToString("yyyy-MM-dd") & " 00:00:00"
            Case 2
                Return Fecha.ToString("yyyy-MM-dd") & " 23:59:59"
            Case Union.EnteroHora
                Return Fecha.ToString("yyyy-MM-dd HH:mm:ss")
            Case Else
                Return Fecha.ToString("yyyy-MM-dd")
        End Select
    End Function

End Module
