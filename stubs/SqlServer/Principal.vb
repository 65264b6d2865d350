' SQL Server stand-in: a small TDS 7.4 server on 127.0.0.1 for Mono's System.Data.SqlClient.
' Each client connection gets one MariaDB connection (MySqlConnector); every statement is rewritten
' from the T-SQL the project uses (Reescritura.vb) and run there. Settings: SqlServer.exe.config.
Imports System.Configuration
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Principal
    Public CadenaMariaDB As String

    Sub Main()
        CadenaMariaDB = ConfigurationManager.AppSettings("MariaDB")
        Dim puerto = CInt(ConfigurationManager.AppSettings("Puerto"))
        Dim escucha As New TcpListener(IPAddress.Loopback, puerto)
        escucha.Start(200)
        Console.WriteLine("SqlServer stand-in escuchando en 127.0.0.1:" & puerto)
        Do
            Dim cliente = escucha.AcceptTcpClient()
            cliente.NoDelay = True
            Dim hilo As New Thread(Sub() Call New Sesion(cliente).Atender())
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    Public Sub Anota(texto As String)
        SyncLock GetType(Principal)
            Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & texto)
        End SyncLock
    End Sub
End Module
