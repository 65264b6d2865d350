Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Arranque: lee la configuracion del programa, inicia la sesion del usuario configurado y abre
' la forma cuyo nombre de clase llega como primer argumento.
Public Module Inicio

    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        If args.Length = 0 Then
            MsgBox("Indique el nombre de la forma a abrir.", MsgBoxStyle.Exclamation, "fenroLix")
            Exit Sub
        End If
        Dim Tipo As Type = GetType(Inicio).Assembly.GetType("fenroLix." & args(0), False, True)
        If Tipo Is Nothing OrElse Not GetType(Form).IsAssignableFrom(Tipo) Then
            MsgBox("La forma " & args(0) & " no existe.", MsgBoxStyle.Exclamation, "fenroLix")
            Exit Sub
        End If
        If Not IniciaSesion() Then Exit Sub
        ' La instancia predeterminada (My.Forms), la misma a la que se refieren las otras formas.
        Dim Propiedad As Reflection.PropertyInfo = My.Forms.GetType().GetProperty(Tipo.Name)
        Application.Run(CType(If(Propiedad Is Nothing, Activator.CreateInstance(Tipo), Propiedad.GetValue(My.Forms)), Form))
    End Sub

    ' Llena las variables globales de la sesion desde la configuracion y el registro del usuario.
    Public Function IniciaSesion() As Boolean
        ' Las formas escriben y leen fechas como dd/MM/yyyy (cultura de Mexico).
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("es-MX")
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Glb_Usuario = My.Settings.Usuario
        Glb_Id_Empresa = My.Settings.Empresa
        GlbRutaAccesoReportes = My.Settings.RutaReportes
        Glb_Modulo = "COMPRAS"
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT Id, Nombre, TipoPerfil, Id_Empleado, Prefijo_Reporte, TipoSucursales FROM Gob_Usuarios WHERE Usuario = @Usuario", cnn)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    If Not dr.Read() Then
                        MsgBox("El usuario " & Glb_Usuario & " no existe.", MsgBoxStyle.Critical, "fenroLix")
                        Return False
                    End If
                    Glb_Id_Usuario = dr("Id").ToString
                    Glb_NombreUsuario = dr("Nombre").ToString
                    Glb_TipoPerfil = dr("TipoPerfil").ToString
                    Glb_Id_Empleado_Logueado = CInt(dr("Id_Empleado"))
                    Glb_Prefijo_Reporte = dr("Prefijo_Reporte").ToString
                    Glb_TipoSucursales_Clientes = dr("TipoSucursales").ToString.Split(","c)
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "fenroLix")
            Return False
        End Try
        Return True
    End Function

End Module
