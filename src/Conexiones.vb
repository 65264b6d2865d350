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

    ' ---------------- Pedidos de combustible y gastos (ActFijos_Pedidos) ----------------

    ' Llena un combo con (valor, texto) de la consulta; Primeros van al inicio con valor 0.
    Private Sub LlenaComboPedidos(ByVal Cbo As ComboBox, ByVal Sql As String, ByVal Primeros As String(), ByVal ParamArray Parametros() As Object)
        Dim Dt As New DataTable
        Dt.Columns.Add("Valor", GetType(Object))
        Dt.Columns.Add("Texto", GetType(String))
        For Each P As String In Primeros
            Dt.Rows.Add(0, P)
        Next
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand(Sql, Cnn)
                For i As Integer = 0 To Parametros.Length - 2 Step 2
                    Cmd.Parameters.AddWithValue(CStr(Parametros(i)), Parametros(i + 1))
                Next
                Using Dr As SqlDataReader = Cmd.ExecuteReader()
                    Do While Dr.Read()
                        Dt.Rows.Add(Dr(0), Trim(Dr(1).ToString))
                    Loop
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Carga " & Cbo.Name & " )")
        End Try
        Cbo.DataSource = Nothing
        Cbo.DisplayMember = "Texto"
        Cbo.ValueMember = "Valor"
        Cbo.DataSource = Dt
    End Sub

    ' Proveedores de la empresa para el tipo de pedido (COMBUSTIBLE, CONSUMOS, GASTOS, SERVICIOS).
    Public Sub CargaProveedorcombustible(ByVal Cbo As ComboBox, ByVal TipoPedido As String, ByVal Seleccionar As Boolean)
        LlenaComboPedidos(Cbo, "SELECT Id_Proveedor, nombre FROM ProveedorCombustible WHERE Id_Empresa = @Empresa AND Tipo = @Tipo ORDER BY nombre",
                          If(Seleccionar, {"SELECCIONAR"}, New String() {}), "@Empresa", Glb_Id_Empresa, "@Tipo", If(TipoPedido, ""))
    End Sub

    ' Vehiculos de la empresa: el texto empieza con la clave de 4 digitos y sigue el responsable.
    Public Sub ACT_SP_LISTAR_VEHICULOS(ByVal Cbo As ComboBox)
        LlenaComboPedidos(Cbo, "SELECT B.id_vehiculo, CONCAT(RIGHT(CONCAT('000', B.id_vehiculo), 4), ' ', COALESCE(C.Nombre, B.conductor, '')) FROM ActFijos_Vehiculo B LEFT JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.Id_Empresa = @Empresa ORDER BY B.id_vehiculo",
                          {"SELECCIONAR", "NO AUTORIZADO"}, "@Empresa", Glb_Id_Empresa)
    End Sub

    ' Empleados activos de la empresa por nombre; Filtro1 y Filtro2 vacios: todos.
    Public Sub CargaEmpleadosOrdenAlfabetico(ByVal Cbo As ComboBox, ByVal Seleccionar As Boolean, ByVal Filtro1 As String, ByVal Filtro2 As String)
        LlenaComboPedidos(Cbo, "SELECT C.Id_Empleado, C.Nombre FROM Nom_Empleados C INNER JOIN Nom_Rel_Emp_Emp r ON r.id_empleado = C.Id_Empleado AND r.id_empresa = @Empresa AND r.Estatus = 1 ORDER BY C.Nombre",
                          If(Seleccionar, {"SELECCIONAR"}, New String() {}), "@Empresa", Glb_Id_Empresa)
    End Sub

    ' Catalogo generico (p. ej. TASA_IVA): texto y valor son la clave.
    Public Sub pubRellenarCboCatalogos(ByVal Cbo As ComboBox, ByVal Catalogo As String, ByVal Todas As Boolean)
        LlenaComboPedidos(Cbo, "SELECT Clave, Clave FROM Gob_Catalogos WHERE Catalogo = @Catalogo ORDER BY Orden",
                          If(Todas, {"TODAS"}, New String() {}), "@Catalogo", Catalogo)
    End Sub

    ' Ultimo odometro registrado en los pedidos del vehiculo ("0" si no tiene).
    Public Function pubRegresaOdometro_vehiculo(ByVal Id_Vehiculo As String) As String
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT COALESCE(MAX(Kilometraje), 0) FROM ActFijos_Pedidos WHERE Id_Vehiculo = @Vehiculo", Cnn)
                Cmd.Parameters.AddWithValue("@Vehiculo", Id_Vehiculo)
                Return CDbl(Cmd.ExecuteScalar()).ToString
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( pubRegresaOdometro_vehiculo )")
            Return "0"
        End Try
    End Function

    ' Imagen del PictureBox como JPG para la base; DBNull si no hay imagen.
    Public Function DameFoto(ByVal Pic As PictureBox) As Object
        If Pic Is Nothing OrElse Pic.Image Is Nothing Then Return DBNull.Value
        Using Ms As New IO.MemoryStream
            Pic.Image.Save(Ms, Imaging.ImageFormat.Jpeg)
            Return Ms.ToArray()
        End Using
    End Function

    ' Siguiente numero de pedido (tabla de folios), dentro de la transaccion dada.
    Private Function SiguientePedido(ByVal Cnn As SqlConnection, ByVal Tr As SqlTransaction) As String
        Dim Cmd As New SqlCommand("UPDATE ActFijos_Folios SET Folio = Folio + 1 WHERE Clave = 'PEDIDOS'", Cnn, Tr)
        Cmd.ExecuteNonQuery()
        Cmd.CommandText = "SELECT Folio FROM ActFijos_Folios WHERE Clave = 'PEDIDOS'"
        Return CStr(Cmd.ExecuteScalar())
    End Function

    ' Alta de la solicitud (solo encabezado, estatus CAPTURA): sucursal y solicitante salen del
    ' vehiculo, o del empleado del prestamo cuando lo hay.
    Public Function PRO_SP_Pedidos_Solicitud(ByVal Pedido As String, ByVal Id_Vehiculo As String, ByVal Tipo As String, ByVal Fecha As String, ByVal Proveedor As Object,
                                             ByVal Concepto As String, ByVal Odometro As String, ByVal Usuario As String, ByVal CantSolicitada As String, ByVal Id_Empleado As Integer) As Boolean
        Dim Cnn As SqlConnection = Glb_cnnServer()
        Dim Tr As SqlTransaction = Cnn.BeginTransaction()
        Try
            If Pedido = "" Then Pedido = SiguientePedido(Cnn, Tr)
            Dim Cmd As New SqlCommand("INSERT INTO ActFijos_Pedidos (Id_Empresa, Pedido, Tipo, Estatus, Fecha, Id_Vehiculo, Id_Sucursal, Proveedor, NombreSolicitante, CantidadSolicitada, CantidadReal, Concepto, Kilometraje, Subtotal, Iva, Retenciones, Total, Usuario, Id_EmpleadoPrestamo) " &
                                      "SELECT @Empresa, @Pedido, @Tipo, 'CAPTURA', @Fecha, B.id_vehiculo, B.Id_Sucursal, @Proveedor, COALESCE((SELECT Nombre FROM Nom_Empleados WHERE Id_Empleado = @Empleado), C.Nombre, B.conductor), @Cantidad, 0, @Concepto, @Odometro, 0, 0, 0, 0, @Usuario, @Empleado " &
                                      "FROM ActFijos_Vehiculo B LEFT JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.id_vehiculo = @Vehiculo", Cnn, Tr)
            Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.Parameters.AddWithValue("@Tipo", Tipo)
            Cmd.Parameters.AddWithValue("@Fecha", Fecha)
            Cmd.Parameters.AddWithValue("@Proveedor", CInt(Proveedor))
            Cmd.Parameters.AddWithValue("@Empleado", Id_Empleado)
            Cmd.Parameters.AddWithValue("@Cantidad", CDbl(CantSolicitada))
            Cmd.Parameters.AddWithValue("@Concepto", Concepto)
            Cmd.Parameters.AddWithValue("@Odometro", CDbl(Odometro))
            Cmd.Parameters.AddWithValue("@Usuario", Usuario)
            Cmd.Parameters.AddWithValue("@Vehiculo", Id_Vehiculo)
            If Cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("El vehiculo " & Id_Vehiculo & " no existe.")
            Tr.Commit()
            Return True
        Catch ex As Exception
            Tr.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_Pedidos_Solicitud )")
            Return False
        Finally
            Cnn.Close()
        End Try
    End Function

    ' Altas (1), bajas (2) y cambios (3) del pedido; 1 y 3 escriben sus renglones desde Detalle
    ' (renglon, articulo, Fecha, concepto, cantidad, Subtotal, impuestos, retenciones, Total, iva,
    ' ret, Xml, Ticket, FolioTicket).
    Public Function PRO_SP_ABC_Pedidos(ByVal Sucursal As String, ByVal Id_Vehiculo As String, ByVal Pedido As String, ByVal Tipo As String, ByVal Fecha As String, ByVal Proveedor As Object,
                                       ByVal Concepto As String, ByVal Subtotal As Double, ByVal Impuestos As Double, ByVal Retenciones As Double, ByVal Total As Double, ByVal Odometro As Double,
                                       ByVal Usuario As String, ByVal Detalle As DataTable, ByVal ABC As String, ByVal CantSolicitada As Double, ByVal CantReal As Double, ByVal Id_Empleado As Integer) As Boolean
        Dim Cnn As SqlConnection = Glb_cnnServer()
        Dim Tr As SqlTransaction = Cnn.BeginTransaction()
        Try
            Dim Cmd As New SqlCommand("", Cnn, Tr)
            Select Case ABC
                Case "1"
                    Pedido = SiguientePedido(Cnn, Tr)
                    Cmd.CommandText = "INSERT INTO ActFijos_Pedidos (Id_Empresa, Pedido, Tipo, Estatus, Fecha, Id_Vehiculo, Id_Sucursal, Proveedor, NombreSolicitante, CantidadSolicitada, CantidadReal, Concepto, Kilometraje, Subtotal, Iva, Retenciones, Total, Usuario, Id_EmpleadoPrestamo) " &
                                      "SELECT @Empresa, @Pedido, @Tipo, 'CAPTURA', @Fecha, B.id_vehiculo, @Sucursal, @Proveedor, COALESCE((SELECT Nombre FROM Nom_Empleados WHERE Id_Empleado = @Empleado), C.Nombre, B.conductor), @Solicitada, @Real, @Concepto, @Odometro, @Subtotal, @Impuestos, @Retenciones, @Total, @Usuario, @Empleado " &
                                      "FROM ActFijos_Vehiculo B LEFT JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.id_vehiculo = @Vehiculo"
                Case "2"
                    Cmd.CommandText = "DELETE FROM ActFijos_Pedidosdet WHERE Pedido = @Pedido"
                    Cmd.Parameters.AddWithValue("@Pedido", Pedido)
                    Cmd.ExecuteNonQuery()
                    Cmd.CommandText = "DELETE FROM ActFijos_Pedidos WHERE Pedido = @Pedido AND Id_Empresa = @Empresa"
                    Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                    Cmd.ExecuteNonQuery()
                    Tr.Commit()
                    Return True
                Case "3"
                    Cmd.CommandText = "UPDATE ActFijos_Pedidos SET Fecha = @Fecha, Proveedor = @Proveedor, Concepto = @Concepto, Kilometraje = @Odometro, Subtotal = @Subtotal, Iva = @Impuestos, Retenciones = @Retenciones, Total = @Total, " &
                                      "CantidadSolicitada = @Solicitada, CantidadReal = @Real, Usuario = @Usuario, Id_EmpleadoPrestamo = CASE WHEN @Empleado = 0 THEN Id_EmpleadoPrestamo ELSE @Empleado END WHERE Pedido = @Pedido AND Id_Empresa = @Empresa"
                Case Else
                    Throw New Exception("Accion no valida: " & ABC)
            End Select
            Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.Parameters.AddWithValue("@Sucursal", If(Sucursal, ""))
            Cmd.Parameters.AddWithValue("@Vehiculo", If(Id_Vehiculo, ""))
            Cmd.Parameters.AddWithValue("@Tipo", If(Tipo, ""))
            Cmd.Parameters.AddWithValue("@Fecha", Fecha)
            Cmd.Parameters.AddWithValue("@Proveedor", CInt(Proveedor))
            Cmd.Parameters.AddWithValue("@Concepto", If(Concepto, ""))
            Cmd.Parameters.AddWithValue("@Subtotal", Subtotal)
            Cmd.Parameters.AddWithValue("@Impuestos", Impuestos)
            Cmd.Parameters.AddWithValue("@Retenciones", Retenciones)
            Cmd.Parameters.AddWithValue("@Total", Total)
            Cmd.Parameters.AddWithValue("@Odometro", Odometro)
            Cmd.Parameters.AddWithValue("@Usuario", Usuario)
            Cmd.Parameters.AddWithValue("@Solicitada", CantSolicitada)
            Cmd.Parameters.AddWithValue("@Real", CantReal)
            Cmd.Parameters.AddWithValue("@Empleado", Id_Empleado)
            If Cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("El pedido " & Pedido & " no existe.")

            Cmd = New SqlCommand("DELETE FROM ActFijos_Pedidosdet WHERE Pedido = @Pedido", Cnn, Tr)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.ExecuteNonQuery()
            For Each R As DataRow In Detalle.Rows
                If R.RowState = DataRowState.Deleted Then Continue For
                Cmd = New SqlCommand("INSERT INTO ActFijos_Pedidosdet (Pedido, Renglon, Articulo, Descripcion, Cantidad, Importe, impuesto, retencion, Subtotal, Xml, Ticket, Iva, ret, FolioTicket, fechaCarga) " &
                                     "VALUES (@Pedido, @Renglon, @Articulo, @Descripcion, @Cantidad, @Importe, @Impuesto, @Retencion, @Subtotal, @Xml, @Ticket, @Iva, @Ret, @Folio, @Fecha)", Cnn, Tr)
                Cmd.Parameters.AddWithValue("@Pedido", Pedido)
                Cmd.Parameters.AddWithValue("@Renglon", R("renglon"))
                Cmd.Parameters.AddWithValue("@Articulo", R("articulo"))
                Cmd.Parameters.AddWithValue("@Descripcion", R("concepto"))
                Cmd.Parameters.AddWithValue("@Cantidad", R("cantidad"))
                Cmd.Parameters.AddWithValue("@Importe", R("Subtotal"))
                Cmd.Parameters.AddWithValue("@Impuesto", R("impuestos"))
                Cmd.Parameters.AddWithValue("@Retencion", R("retenciones"))
                Cmd.Parameters.AddWithValue("@Subtotal", R("Total"))
                Cmd.Parameters.AddWithValue("@Xml", R("Xml"))
                Cmd.Parameters.Add("@Ticket", SqlDbType.VarBinary, -1).Value = R("Ticket")
                Cmd.Parameters.AddWithValue("@Iva", R("iva"))
                Cmd.Parameters.AddWithValue("@Ret", R("ret"))
                Cmd.Parameters.AddWithValue("@Folio", R("FolioTicket"))
                Cmd.Parameters.AddWithValue("@Fecha", R("Fecha"))
                Cmd.ExecuteNonQuery()
            Next
            Tr.Commit()
            Return True
        Catch ex As Exception
            Tr.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_ABC_Pedidos )")
            Return False
        Finally
            Cnn.Close()
        End Try
    End Function

    ' Cambia a CONFIRMADO el pedido.
    Public Sub ACT_Confirmar_Pedidos(ByVal Pedido As String)
        EjecutaPedido("UPDATE ActFijos_Pedidos SET Estatus = 'CONFIRMADO' WHERE Pedido = @Pedido AND Id_Empresa = @Empresa", Pedido, "ACT_Confirmar_Pedidos")
    End Sub

    ' Termina la solicitud en captura: pasa a ACTUALIZAD y ya no se edita.
    Public Sub ACT_SP_Finaliza_Solicitud(ByVal Pedido As String)
        EjecutaPedido("UPDATE ActFijos_Pedidos SET Estatus = 'ACTUALIZAD' WHERE Pedido = @Pedido AND Id_Empresa = @Empresa AND Estatus = 'CAPTURA'", Pedido, "ACT_SP_Finaliza_Solicitud")
    End Sub

    Private Sub EjecutaPedido(ByVal Sql As String, ByVal Pedido As String, ByVal Rutina As String)
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand(Sql, Cnn)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( " & Rutina & " )")
        End Try
    End Sub

    ' Clave de la sucursal (Gob_Rel_DirEmpSuc) de la empresa actual; "" si no existe.
    Public Function pubTraerClaveSucursal(ByVal Id_Sucursal As String) As String
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT Clave FROM Gob_Rel_DirEmpSuc WHERE Id_Empresa = @Empresa AND Id_Sucursal = @Sucursal", Cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Cmd.Parameters.AddWithValue("@Sucursal", If(Id_Sucursal, ""))
                Return If(Cmd.ExecuteScalar(), "").ToString.Trim
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( pubTraerClaveSucursal )")
            Return ""
        End Try
    End Function

End Module
