Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Consultas a procedimientos almacenados del servidor.
Public Class consultaGlobalPedidos

    ' Ejecuta el procedimiento nombrado en "nameProcedure" con las demas entradas como parametros
    ' (@iError y @msg de salida) y devuelve (tabla del resultado, iError, msg).
    Public Function GetConsultaSP(ByVal Parametros As Dictionary(Of String, Object)) As Tuple(Of DataTable, Integer, String)
        ' DataTable.Load reads the first result set the procedure returns. A procedure that
        ' returns no rows still gives an empty table.
        Dim Tabla As New DataTable
        Using cnn As SqlConnection = Glb_cnnServer()
            ' The dictionary must contain "nameProcedure"; without it the indexer throws
            ' KeyNotFoundException.
            Dim Cmd As New SqlCommand(CStr(Parametros("nameProcedure")), cnn)
            Cmd.CommandType = CommandType.StoredProcedure
            For Each P As KeyValuePair(Of String, Object) In Parametros
                If P.Key = "nameProcedure" Then Continue For
                ' A Nothing value is replaced with DBNull, so the parameter is sent as SQL NULL.
                Dim Par As SqlParameter = Cmd.Parameters.AddWithValue(P.Key, If(P.Value, DBNull.Value))
                ' The key match is case-sensitive, so a key written as "@IERROR" stays an
                ' input-only parameter.
                If P.Key = "@iError" Then
                    Par.Direction = ParameterDirection.InputOutput
                    Par.SqlDbType = SqlDbType.Int
                ElseIf P.Key = "@msg" Then
                    Par.Direction = ParameterDirection.InputOutput
                    Par.SqlDbType = SqlDbType.VarChar
                    ' The message parameter carries at most 250 characters.
                    Par.Size = 250
                End If
            Next
            ' Output parameter values are only available once the reader is closed, which is why
            ' they are read after this Using block.
            Using dr As SqlDataReader = Cmd.ExecuteReader()
                Tabla.Load(dr)
            End Using
            ' When @iError is missing or NULL, the result is 0.
            Dim iError As Integer = If(Cmd.Parameters.Contains("@iError") AndAlso Not IsDBNull(Cmd.Parameters("@iError").Value), CInt(Cmd.Parameters("@iError").Value), 0)
            ' When @msg is missing, the result is "". A NULL @msg also becomes "", because DBNull
            ' converts to empty text.
            Dim Msg As String = If(Cmd.Parameters.Contains("@msg"), Cmd.Parameters("@msg").Value.ToString, "")
            Return Tuple.Create(Tabla, iError, Msg)
        End Using
    End Function

End Class
