Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Reflection
Imports fenroLix

' Las pruebas tocan formas y variables globales: una a la vez.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Ayudas comunes de las pruebas: servicios y sesion, SQL directo y respuesta a los dialogos.
Public Module Ayudas

    Private Iniciado As Boolean

    ' Una vez por corrida: levanta MariaDB y el sustituto de SQL Server (scripts/servicios.sh) y
    ' llena las variables de la sesion como el arranque del programa (Inicio.IniciaSesion).
    Public Sub Inicia()
        If Iniciado Then Exit Sub
        Dim Dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Dir Is Nothing OrElse File.Exists(Path.Combine(Dir, "scripts", "servicios.sh"))
            Dir = Path.GetDirectoryName(Dir.TrimEnd("/"c))
        Loop
        If Dir IsNot Nothing Then
            Dim Psi As New ProcessStartInfo("bash", "scripts/servicios.sh") With {.WorkingDirectory = Dir, .UseShellExecute = False}
            Using P As Process = Process.Start(Psi)
                P.WaitForExit()
                If P.ExitCode <> 0 Then Throw New Exception("scripts/servicios.sh termino con " & P.ExitCode)
            End Using
        End If
        Using New Dialogos()
            If Not Inicio.IniciaSesion() Then Throw New Exception("No se pudo iniciar la sesion")
        End Using
        Iniciado = True
    End Sub

    ' Ejecuta SQL con parametros @p0, @p1 ... y devuelve las filas leidas (vacia si no hay).
    Public Function Sql(ByVal Texto As String, ParamArray Valores() As Object) As DataTable
        Dim Tabla As New DataTable
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand(Texto, Cnn)
            For i As Integer = 0 To Valores.Length - 1
                Cmd.Parameters.AddWithValue("@p" & i, If(Valores(i), DBNull.Value))
            Next
            Using Dr As SqlDataReader = Cmd.ExecuteReader()
                If Dr.FieldCount > 0 Then Tabla.Load(Dr)
            End Using
        End Using
        Return Tabla
    End Function

    ' Conexiones abiertas al sustituto de SQL Server, tras cerrar las libres del pool: las que
    ' quedan son las que alguien no cerro.
    Public Function Abiertas() As Integer
        SqlConnection.ClearAllPools()
        Return IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections().Count(Function(C) C.RemoteEndPoint.Port = 1433 AndAlso C.State = TcpState.Established)
    End Function

End Module

' Contesta los dialogos modales que se abren mientras vive (Using New Dialogos(...)): cierra cada
' MsgBox/MessageBox con la siguiente respuesta de la cola (si no hay, Si/Aceptar) y guarda su texto
' en Mensajes; a cualquier otra forma modal le aplica OtraForma (p. ej. elegir en un selector).
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Public ReadOnly Respuestas As New Queue(Of MsgBoxResult)
    Public OtraForma As Action(Of Form)
    Private ReadOnly Vistas As New List(Of Form)
    Private WithEvents Reloj As New Timer With {.Interval = 50}

    Public Sub New(ParamArray Contestaciones() As MsgBoxResult)
        For Each R As MsgBoxResult In Contestaciones
            Respuestas.Enqueue(R)
        Next
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Reloj.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not F.Visible OrElse Vistas.Contains(F) Then Continue For
            If F.GetType().Name = "MessageBoxForm" Then
                Vistas.Add(F)
                Dim Campo As FieldInfo = F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Mensajes.Add(CStr(Campo.GetValue(F)))
                Dim Botones As MessageBoxButtons = CType(F.GetType().GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F), MessageBoxButtons)
                Dim Respuesta As MsgBoxResult = If(Respuestas.Count > 0, Respuestas.Dequeue(),
                    If(Botones = MessageBoxButtons.YesNo OrElse Botones = MessageBoxButtons.YesNoCancel, MsgBoxResult.Yes, MsgBoxResult.Ok))
                F.DialogResult = CType(Respuesta, DialogResult)
            ElseIf F.Modal AndAlso OtraForma IsNot Nothing Then
                Vistas.Add(F)
                OtraForma(F)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Stop()
        Reloj.Dispose()
    End Sub

End Class
