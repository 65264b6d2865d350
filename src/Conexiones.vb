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

    ' ---- Pedidos de compra (comunes a FrmPedComp_InterCias y frmPedidosSinInv) ----

    ' Cuantas empresas tienen esa clave (0 = no existe).
    Public Function ExisteEmpresa(ByVal Empresa As String) As Integer
        Return CuentaRegistros("SELECT COUNT(*) FROM Control.dbo.Empresas WHERE Id_Empresa = @p0", Empresa)
    End Function

    ' Cuantas sucursales de la empresa tienen esa clave.
    Public Function ExisteSucursal(ByVal Empresa As String, ByVal Sucursal As String) As Integer
        Return CuentaRegistros("SELECT COUNT(*) FROM Gob_Sucursales WHERE Id_Empresa = @p0 AND Id_Sucursal = @p1", Empresa, Sucursal)
    End Function

    ' Cuantos departamentos de compra tienen ese nombre.
    Public Function ExisteDeptoCompra(ByVal Depto As String) As Integer
        Return CuentaRegistros("SELECT COUNT(*) FROM DeptosCompra WHERE Depto = @p0", Depto)
    End Function

    Private Function CuentaRegistros(ByVal Sql As String, ByVal ParamArray Valores() As String) As Integer
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand(Sql, cnn)
                For i As Integer = 0 To Valores.Length - 1
                    Cmd.Parameters.AddWithValue("@p" & i, Trim(Valores(i)))
                Next
                Return CInt(Cmd.ExecuteScalar())
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( CuentaRegistros )")
            Return 0
        End Try
    End Function

    ' Selecciona todo el texto de la caja al recibir el foco.
    Public Sub pubResalta(ByVal Txt As TextBox)
        Txt.SelectionStart = 0
        Txt.SelectionLength = Len(Txt.Text)
    End Sub

    ' Alta del encabezado del pedido. Valores por posicion: 0 empresa, 1 sucursal, 2 tipo, 3 fecha,
    ' 4 proveedor, 5 cliente, 6 solicita, 7 depto, 8 comprador, 9 concepto gasto, 10 formato,
    ' 11 observ1, 12 observ2, 13 moneda, 14 tipo de cambio, 15 crea articulo, 16 servicio taller,
    ' 17 cotizacion, 18 pedimento, 19 guia, 20 referencia, 21 tipo articulo, 22 moneda factura.
    ' Devuelve (0) pedido, (1) folio, (2) estatus ("0" = bien), (3) mensaje.
    Public Function PRO_SP_InsertaPedidosCompras(ByVal Valores() As String) As String()
        Dim V(22) As String
        For i As Integer = 0 To 22
            V(i) = If(i < Valores.Length AndAlso Valores(i) IsNot Nothing, Trim(Valores(i)), "")
        Next
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = cnn.BeginTransaction()
            Try
                Dim Cmd As New SqlCommand("SELECT COALESCE(MAX(AutoNumSuc),0)+1 FROM Pedidos WHERE Id_Sucursal = @Sucursal", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Sucursal", V(1))
                Dim Folio As Integer = CInt(Cmd.ExecuteScalar())
                Dim Pedido As String = V(1) & Format(Folio, "000000")
                Cmd = New SqlCommand("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Id_Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Observ2, Moneda, TCambio1, Es_Articulo, ServicioTaller, Cotizacion, Pedimento, GUIA, Referencia, Tipo_Articulo, Moneda_Factura, Pedido, AutoNumSuc, Estatus, EstatusImp, Confirmo, Id_Autorizacion, CentroGastos, Fum, Id_Usuario) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @Pedido, @Folio, 'Captura', 'NO', 'PENDIENTE', 0, @p1, @Fum, @Usuario)", cnn, Tr)
                For i As Integer = 0 To 22
                    Cmd.Parameters.AddWithValue("@p" & i, V(i))
                Next
                Cmd.Parameters("@p14").Value = Val(V(14))
                Cmd.Parameters("@p15").Value = Val(V(15))
                Cmd.Parameters.AddWithValue("@Pedido", Pedido)
                Cmd.Parameters.AddWithValue("@Folio", Folio)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                Return New String() {Pedido, CStr(Folio), "0", ""}
            Catch ex As Exception
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_InsertaPedidosCompras )")
                Return New String() {"", "", "1", ex.Message}
            End Try
        End Using
    End Function

    ' Baja de un pedido en captura: queda con estatus Eliminado (los listados lo excluyen).
    ' Devuelve (0) estatus ("0" = bien), (1) mensaje.
    Public Function PRO_SP_EliminaPedidosCompras(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As String()
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("UPDATE Pedidos SET Estatus = 'Eliminado', Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Id_Sucursal = @Sucursal AND Pedido = @Pedido AND Estatus = 'Captura'", cnn)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(Sucursal))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                If Cmd.ExecuteNonQuery() = 0 Then Return New String() {"1", "El pedido " & Pedido & " no esta en captura"}
            End Using
            Return New String() {"0", ""}
        Catch ex As Exception
            Return New String() {"1", ex.Message}
        End Try
    End Function

    ' Cancela un pedido que ya no esta en captura. Si el pedido tiene poliza se genera la poliza de
    ' cancelacion (las mismas partidas con cargos y abonos invertidos) y se guarda en CPoliza.
    ' Deja en EstatusPedidoNew el estatus nuevo. Devuelve (0) estatus ("0" = bien), (1) mensaje.
    Public Function PRO_SP_CancelaPedidosCompras(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As String()
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = cnn.BeginTransaction()
            Try
                Dim Cmd As New SqlCommand("SELECT Estatus, Poliza FROM Pedidos WHERE Id_Empresa = @Empresa AND Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Dim Estatus As String = "", Poliza As String = ""
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    If Not dr.Read() Then Return New String() {"1", "El pedido " & Pedido & " no existe"}
                    Estatus = UCase(Trim(dr("Estatus").ToString))
                    Poliza = Trim(dr("Poliza").ToString)
                End Using
                If Estatus = "CANCELADO" OrElse Estatus = "ELIMINADO" Then Return New String() {"1", "El pedido " & Pedido & " ya esta " & Estatus}
                Dim CPoliza As String = ""
                If Poliza <> "" Then CPoliza = CopiaPoliza(cnn, Tr, Empresa, Poliza, True, "CANCELACION PEDIDO " & Pedido)
                Cmd = New SqlCommand("UPDATE Pedidos SET Estatus = 'CANCELADO', CPoliza = @CPoliza, Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@CPoliza", CPoliza)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                EstatusPedidoNew = "CANCELADO"
                Return New String() {"0", ""}
            Catch ex As Exception
                Tr.Rollback()
                Return New String() {"1", ex.Message}
            End Try
        End Using
    End Function

    ' Copia una poliza a una nueva (invertida: cargos por abonos) y devuelve el numero nuevo.
    Private Function CopiaPoliza(ByVal cnn As SqlConnection, ByVal Tr As SqlTransaction, ByVal Empresa As String, ByVal Poliza As String, ByVal Invertida As Boolean, ByVal Concepto As String) As String
        Dim Partidas As New DataTable
        Dim Cmd As New SqlCommand("SELECT CtaCtb, Concepto, Cargo, Abono FROM CtbPolizasDet WHERE Id_Empresa = @Empresa AND Poliza = @Poliza ORDER BY Renglon", cnn, Tr)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Cmd.Parameters.AddWithValue("@Poliza", Poliza)
        Using dr As SqlDataReader = Cmd.ExecuteReader()
            Partidas.Load(dr)
        End Using
        If Invertida Then
            For Each R As DataRow In Partidas.Rows
                Dim Cargo As Object = R("Cargo")
                R("Cargo") = R("Abono")
                R("Abono") = Cargo
            Next
        End If
        Return InsertaPoliza(cnn, Tr, Empresa, Concepto, Partidas)
    End Function

    ' Alta de una poliza contable (encabezado y partidas CtaCtb, Concepto, Cargo, Abono) con el
    ' siguiente numero de la empresa; devuelve el numero.
    Private Function InsertaPoliza(ByVal cnn As SqlConnection, ByVal Tr As SqlTransaction, ByVal Empresa As String, ByVal Concepto As String, ByVal Partidas As DataTable) As String
        Dim Cmd As New SqlCommand("SELECT COALESCE(MAX(Folio),0)+1 FROM CtbPolizas WHERE Id_Empresa = @Empresa", cnn, Tr)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Dim Folio As Integer = CInt(Cmd.ExecuteScalar())
        Dim Poliza As String = "D" & Format(Folio, "000000")
        Cmd = New SqlCommand("INSERT INTO CtbPolizas (Id_Empresa, Poliza, Folio, Fecha, Tipo, Concepto, Cargos, Abonos, Id_Usuario) VALUES (@Empresa, @Poliza, @Folio, @Fecha, 'DIARIO', @Concepto, @Cargos, @Abonos, @Usuario)", cnn, Tr)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Cmd.Parameters.AddWithValue("@Poliza", Poliza)
        Cmd.Parameters.AddWithValue("@Folio", Folio)
        Cmd.Parameters.AddWithValue("@Fecha", Now)
        Cmd.Parameters.AddWithValue("@Concepto", Concepto)
        Cmd.Parameters.AddWithValue("@Cargos", If(Partidas.Rows.Count = 0, 0, Partidas.Compute("SUM(Cargo)", "")))
        Cmd.Parameters.AddWithValue("@Abonos", If(Partidas.Rows.Count = 0, 0, Partidas.Compute("SUM(Abono)", "")))
        Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
        Cmd.ExecuteNonQuery()
        Dim Renglon As Integer = 0
        For Each R As DataRow In Partidas.Rows
            Renglon += 1
            Cmd = New SqlCommand("INSERT INTO CtbPolizasDet (Id_Empresa, Poliza, Renglon, CtaCtb, Concepto, Cargo, Abono) VALUES (@Empresa, @Poliza, @Renglon, @CtaCtb, @Concepto, @Cargo, @Abono)", cnn, Tr)
            Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
            Cmd.Parameters.AddWithValue("@Poliza", Poliza)
            Cmd.Parameters.AddWithValue("@Renglon", Renglon)
            Cmd.Parameters.AddWithValue("@CtaCtb", R("CtaCtb"))
            Cmd.Parameters.AddWithValue("@Concepto", R("Concepto"))
            Cmd.Parameters.AddWithValue("@Cargo", R("Cargo"))
            Cmd.Parameters.AddWithValue("@Abono", R("Abono"))
            Cmd.ExecuteNonQuery()
        Next
        Return Poliza
    End Function

    ' ---- Pedidos sin inventario (frmPedidosSinInv) ----

    ' Departamentos de compra para el tipo de pedido, con TODOS al principio si se pide.
    Public Sub CargaDeptosPedidos_SinInventariar(ByVal Cbo As ComboBox, ByVal IncluirTodos As Boolean, ByVal TipoPedido As String)
        Try
            Dim Tabla As New DataTable
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT Depto FROM DeptosCompra WHERE TipoPedido = @Tipo ORDER BY Depto", cnn)
                Cmd.Parameters.AddWithValue("@Tipo", Trim(TipoPedido))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    Tabla.Load(dr)
                End Using
            End Using
            If IncluirTodos Then
                Dim R As DataRow = Tabla.NewRow
                R("Depto") = "TODOS"
                Tabla.Rows.InsertAt(R, 0)
            End If
            Cbo.DataSource = Tabla
            Cbo.DisplayMember = "Depto"
            Cbo.ValueMember = "Depto"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( CargaDeptosPedidos_SinInventariar )")
        End Try
    End Sub

    ' Si el departamento carga sus gastos al sublibro de un empleado. Deja en Glb_Ctactb_Gastos la
    ' cuenta de gastos del departamento (con ella se puede elegir concepto sin empleado).
    Public Function UsarSublibroEmpleado(ByVal Depto As String) As Boolean
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT UsaSublibroEmpleado, Ctactb_Gastos FROM DeptosCompra WHERE Depto = @Depto", cnn)
                Cmd.Parameters.AddWithValue("@Depto", Trim(Depto))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    If Not dr.Read() Then Return False
                    Glb_Ctactb_Gastos = Trim(dr("Ctactb_Gastos").ToString)
                    Return CBool(dr("UsaSublibroEmpleado"))
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( UsarSublibroEmpleado )")
            Return False
        End Try
    End Function

    ' Actualiza (contabiliza) un pedido sin inventario en captura y autorizado: genera su poliza
    ' (cargo a la cuenta de cada renglon, o a la del sublibro del empleado, cargo a cada impuesto
    ' trasladado, abono a cada retencion y al proveedor por el total) y lo deja Actualizad.
    Public Function PRO_SP_ActualizaPedidosComprasSinInv(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As Boolean
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = cnn.BeginTransaction()
            Try
                Dim Cmd As New SqlCommand("SELECT P.Estatus, P.Confirmo, P.Total, P.Proveedor, PR.CtaCtb FROM Pedidos P INNER JOIN Proveedores PR ON P.Proveedor = PR.Proveedor AND P.Id_Empresa = PR.Id_Empresa WHERE P.Id_Empresa = @Empresa AND P.Id_Sucursal = @Sucursal AND P.Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(Sucursal))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Dim Total As Decimal, CtaProveedor As String = ""
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    If Not dr.Read() Then Throw New Exception("El pedido " & Pedido & " no existe")
                    If UCase(Trim(dr("Estatus").ToString)) <> "CAPTURA" Then Throw New Exception("El pedido " & Pedido & " no esta en captura")
                    If UCase(Trim(dr("Confirmo").ToString)) <> "SI" Then Throw New Exception("El pedido " & Pedido & " no esta autorizado")
                    Total = CDec(dr("Total"))
                    CtaProveedor = Trim(dr("CtaCtb").ToString)
                End Using
                Dim Lineas As New DataTable
                Cmd = New SqlCommand("SELECT ctactb_concepto, Sublibro, ctactb_Sublibro, Concepto, Costo, Aplica_Imp, Aplica_Ret FROM PedidoServicios WHERE Id_Empresa = @Empresa AND Pedido = @Pedido ORDER BY Renglon", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    Lineas.Load(dr)
                End Using
                If Lineas.Rows.Count = 0 Then Throw New Exception("El pedido " & Pedido & " no tiene renglones")
                Dim Partidas As New DataTable
                Partidas.Columns.Add("CtaCtb") : Partidas.Columns.Add("Concepto")
                Partidas.Columns.Add("Cargo", GetType(Decimal)) : Partidas.Columns.Add("Abono", GetType(Decimal))
                Dim BaseImp As Decimal = 0, BaseRet As Decimal = 0
                For Each L As DataRow In Lineas.Rows
                    Partidas.Rows.Add(If(Trim(L("Sublibro").ToString) <> "", L("ctactb_Sublibro"), L("ctactb_concepto")), L("Concepto"), CDec(L("Costo")), 0D)
                    If Trim(L("Aplica_Imp").ToString) = "S" Then BaseImp += CDec(L("Costo"))
                    If Trim(L("Aplica_Ret").ToString) = "S" Then BaseRet += CDec(L("Costo"))
                Next
                Cmd = New SqlCommand("SELECT ctactb_Imp, Concepto, Tipo_Imp, Porc_Imp FROM pedidosimpuestos WHERE Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    While dr.Read()
                        If Trim(dr("Tipo_Imp").ToString) = "R" Then
                            Partidas.Rows.Add(dr("ctactb_Imp"), dr("Concepto"), 0D, Math.Round(BaseRet * CDec(dr("Porc_Imp")) / 100, 2))
                        Else
                            Partidas.Rows.Add(dr("ctactb_Imp"), dr("Concepto"), Math.Round(BaseImp * CDec(dr("Porc_Imp")) / 100, 2), 0D)
                        End If
                    End While
                End Using
                Partidas.Rows.Add(CtaProveedor, "PROVEEDOR", 0, Total)
                Dim Poliza As String = InsertaPoliza(cnn, Tr, Empresa, "PEDIDO SIN INVENTARIO " & Pedido, Partidas)
                Cmd = New SqlCommand("UPDATE Pedidos SET Estatus = 'Actualizad', Formato = 'ORDEN', Poliza = @Poliza, Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Poliza", Poliza)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                Return True
            Catch ex As Exception
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_ActualizaPedidosComprasSinInv )")
                Return False
            End Try
        End Using
    End Function

    ' Muestra el aviso de espera (destino de un hilo: corre su propio ciclo de mensajes).
    Public Sub MostrarBoxLoading()
        Application.Run(New Form With {.Text = "Cargando...", .Size = New Size(240, 60), .StartPosition = FormStartPosition.CenterScreen, .ControlBox = False, .TopMost = True})
    End Sub

End Module
