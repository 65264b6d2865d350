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

    ' Numero tolerante: quita "$" y separadores de miles; 0 si el texto no es numerico.
    Public Function Valor(ByVal Texto As String) As Decimal
        Dim Limpio As String = Replace(Replace(Trim(Texto), "$", ""), ",", "")
        If IsNumeric(Limpio) Then Return CDec(Limpio)
        Return 0
    End Function

    ' Fecha para mostrar: 0 la fecha, 1 fecha y hora.
    Public Function Pub_Muestra_Fecha(ByVal Fecha As Date, ByVal Formato As Integer) As String
        If Formato = 1 Then Return Format(Fecha, "yyyy/MM/dd HH:mm")
        Return Format(Fecha, "yyyy/MM/dd")
    End Function

    ' Ejecuta un conteo con los parametros dados (nombre, valor, nombre, valor ...).
    Private Function Cuenta(ByVal Sql As String, ByVal ParamArray Parametros() As Object) As Integer
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand(Sql, Cnn)
            For i As Integer = 0 To Parametros.Length - 1 Step 2
                Cmd.Parameters.AddWithValue(CStr(Parametros(i)), Parametros(i + 1))
            Next
            Return CInt(Cmd.ExecuteScalar())
        End Using
    End Function

    ' Carga en las variables globales los datos de la empresa.
    Public Sub DatosEmpresa(ByVal Id_Empresa As String)
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT Nombre, Domicilio, Ciudad, Estado, Pais, RFC, Telefono FROM Control.dbo.Empresas WHERE Id_Empresa = @Id_Empresa", Cnn)
                Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Id_Empresa))
                Using Dr As SqlDataReader = Cmd.ExecuteReader()
                    If Dr.Read() Then
                        GLb_NombreEmpresa = Trim(Dr("Nombre").ToString)
                        Glb_DomicilioEmpresa = Trim(Dr("Domicilio").ToString)
                        Glb_CiudadEdoPaisEmpresa = Trim(Dr("Ciudad").ToString) & ", " & Trim(Dr("Estado").ToString) & ", " & Trim(Dr("Pais").ToString)
                        Glb_Rfc_Empresa = Trim(Dr("RFC").ToString)
                        Glb_TelefonoEmpresa = Trim(Dr("Telefono").ToString)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Datos de la Empresa")
        End Try
    End Sub

    ' Llena el combo con las sucursales de la empresa (de los tipos dados, o todas si no se dan);
    ' con Todos pone "TODAS" primero. El texto mostrado es la clave de la sucursal.
    Public Sub pubRellenarCboSucursales(ByVal Cbo As ComboBox, ByVal Todos As Boolean, ByVal Tipos As String())
        Try
            Dim Sql As String = "SELECT R.Id_Sucursal, S.Nombre FROM Gob_Rel_DirEmpSuc R INNER JOIN Gob_Sucursales S ON R.Id_Sucursal = S.Id_Sucursal WHERE R.Id_Empresa = @Id_Empresa"
            Dim Tabla As New DataTable
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("", Cnn)
                Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
                If Tipos IsNot Nothing AndAlso Tipos.Length > 0 Then
                    Dim Lista As New List(Of String)
                    For i As Integer = 0 To Tipos.Length - 1
                        Lista.Add("@Tipo" & i)
                        Cmd.Parameters.AddWithValue("@Tipo" & i, Trim(Tipos(i)))
                    Next
                    Sql = Sql & " AND S.Cve_Tipo IN (" & String.Join(",", Lista) & ")"
                End If
                Cmd.CommandText = Sql & " ORDER BY R.Id_Sucursal"
                Tabla.Load(Cmd.ExecuteReader())
            End Using
            If Todos Then
                Dim Fila As DataRow = Tabla.NewRow()
                Fila("Id_Sucursal") = "TODAS"
                Fila("Nombre") = "TODAS"
                Tabla.Rows.InsertAt(Fila, 0)
            End If
            Cbo.DataSource = Tabla
            Cbo.DisplayMember = "Id_Sucursal"
            Cbo.ValueMember = "Id_Sucursal"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Sucursales")
        End Try
    End Sub

    ' Permiso con nombre que el grupo del usuario tiene concedido (Gob_Gruposdet, Tipo PERMISO).
    Public Function ChecaPermisoDeUsuario(ByVal Usuario As String, ByVal Permiso As String) As Boolean
        Try
            Return Cuenta("SELECT COUNT(*) FROM Gob_Usuarios U INNER JOIN Gob_Gruposdet G ON G.Grupo = U.Grupo WHERE U.Usuario = @Usuario AND G.Tipo = 'PERMISO' AND G.Elemento = @Permiso",
                          "@Usuario", Trim(Usuario), "@Permiso", Trim(Permiso)) > 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Permisos")
            Return False
        End Try
    End Function

    ' Permiso del usuario de la sesion.
    Public Function TienePermiso(ByVal Permiso As String) As Boolean
        Return ChecaPermisoDeUsuario(Glb_Usuario, Permiso)
    End Function

    ' Habilita los botones de la forma segun las acciones que el grupo del usuario tiene en ella
    ' (Gob_Gruposdet, Tipo FORMA); sin registro quedan deshabilitados.
    Public Sub EvaluarAcciones(ByVal Forma As String, ByVal BtnNuevo As Button, ByVal BtnModificar As Button, ByVal BtnConsultar As Button, ByVal BtnEliminar As Button)
        Dim Nuevo, Modificar, Consultar, Eliminar As Boolean
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT G.Nuevo, G.Modificar, G.Consultar, G.Eliminar FROM Gob_Usuarios U INNER JOIN Gob_Gruposdet G ON G.Grupo = U.Grupo WHERE U.Usuario = @Usuario AND G.Tipo = 'FORMA' AND G.Elemento = @Forma", Cnn)
            Cmd.Parameters.AddWithValue("@Usuario", Trim(Glb_Usuario))
            Cmd.Parameters.AddWithValue("@Forma", Trim(Forma))
            Using Dr As SqlDataReader = Cmd.ExecuteReader()
                If Dr.Read() Then
                    Nuevo = CBool(Dr("Nuevo"))
                    Modificar = CBool(Dr("Modificar"))
                    Consultar = CBool(Dr("Consultar"))
                    Eliminar = CBool(Dr("Eliminar"))
                End If
            End Using
        End Using
        BtnNuevo.Enabled = Nuevo
        BtnModificar.Enabled = Modificar
        BtnConsultar.Enabled = Consultar
        BtnEliminar.Enabled = Eliminar
    End Sub

    ' Cuantos proveedores de la empresa tienen esa clave.
    Public Function ExisteProveedor(ByVal Proveedor As String) As Integer
        Return Cuenta("SELECT COUNT(*) FROM Proveedores WHERE Id_Empresa = @Id_Empresa AND Proveedor = @Proveedor",
                      "@Id_Empresa", Trim(Glb_Id_Empresa), "@Proveedor", Trim(Proveedor))
    End Function

    ' Nombre del proveedor de la empresa (del tipo y estatus dados, si se dan), o "NO LOCALIZADO";
    ' deja su estatus y sus cuentas en Glb_EstatusProveedor, Glb_CtaPro1 y Glb_CtaPro_dd.
    Public Function TraeProveedor(ByVal Proveedor As String, ByVal Estatus As String, ByVal Tipo As String) As String
        TraeProveedor = "NO LOCALIZADO"
        Glb_EstatusProveedor = ""
        Glb_CtaPro1 = ""
        Glb_CtaPro_dd = ""
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Nombre, Estatus, CtaPro1, CtaPro_dd FROM Proveedores WHERE Id_Empresa = @Id_Empresa AND Proveedor = @Proveedor AND (@Tipo = '' OR Tipo = @Tipo) AND (@Estatus = '' OR Estatus = @Estatus)", Cnn)
            Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
            Cmd.Parameters.AddWithValue("@Proveedor", Trim(Proveedor))
            Cmd.Parameters.AddWithValue("@Tipo", Trim(Tipo))
            Cmd.Parameters.AddWithValue("@Estatus", Trim(Estatus))
            Using Dr As SqlDataReader = Cmd.ExecuteReader()
                If Dr.Read() Then
                    TraeProveedor = Trim(Dr("Nombre").ToString)
                    Glb_EstatusProveedor = Trim(Dr("Estatus").ToString)
                    Glb_CtaPro1 = Trim(Dr("CtaPro1").ToString)
                    Glb_CtaPro_dd = Trim(Dr("CtaPro_dd").ToString)
                End If
            End Using
        End Using
    End Function

    ' Cuantos articulos del catalogo tienen esa clave (con ese estatus, si se da); dentro de la
    ' transaccion dada, si se da.
    Public Function ExisteArticulo(ByVal Articulo As String, ByVal Estatus As String, ByVal Transaccion As SqlTransaction) As Integer
        Dim Sql As String = "SELECT COUNT(*) FROM alm.Articulos WHERE Articulo = @Articulo AND (@Estatus = '' OR Estatus = @Estatus)"
        If Transaccion Is Nothing Then Return Cuenta(Sql, "@Articulo", Trim(Articulo), "@Estatus", Trim(Estatus))
        Dim Cmd As New SqlCommand(Sql, Transaccion.Connection, Transaccion)
        Cmd.Parameters.AddWithValue("@Articulo", Trim(Articulo))
        Cmd.Parameters.AddWithValue("@Estatus", Trim(Estatus))
        Return CInt(Cmd.ExecuteScalar())
    End Function

    ' Descripcion del articulo (con ese estatus, si se da), o "NO LOCALIZADO".
    Public Function TraeArticulo(ByVal Articulo As String, ByVal Estatus As String) As String
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Nombre FROM alm.Articulos WHERE Articulo = @Articulo AND (@Estatus = '' OR Estatus = @Estatus)", Cnn)
            Cmd.Parameters.AddWithValue("@Articulo", Trim(Articulo))
            Cmd.Parameters.AddWithValue("@Estatus", Trim(Estatus))
            Dim Nombre As Object = Cmd.ExecuteScalar()
            If Nombre Is Nothing OrElse IsDBNull(Nombre) Then Return "NO LOCALIZADO"
            Return Trim(Nombre.ToString)
        End Using
    End Function

    ' Cuantos costos hay de ese proveedor y articulo en la empresa de la sesion.
    Public Function ExisteRelacionArticuloProveedor(ByVal Proveedor As String, ByVal Articulo As String) As Integer
        Return Cuenta("SELECT COUNT(*) FROM Costos WHERE Proveedor = @Proveedor AND Articulo = @Articulo AND Id_Empresa = @Id_Empresa",
                      "@Proveedor", Trim(Proveedor), "@Articulo", Trim(Articulo), "@Id_Empresa", Trim(Glb_Id_Empresa))
    End Function

End Module
