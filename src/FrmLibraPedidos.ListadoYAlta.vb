' Lists vehicle orders in a grid and prepares the detail panel for capturing a new order of the
' chosen type. Load binds the type and status combos once, fills the filter lists and sets the
' grid's columns for the current type. CargaPedido builds a filtered query and fills dgvGeneral.
' Crear checks that a vehicle is picked, then calls iniciar (which ends in ValidarTipoPedido) and
' reset, and loads suppliers and the last odometer reading. Cancelar switches the panels back. The
' order type is read from cmbTipoPedido.Text throughout, and dtDetallePedido is shared as the
' detail table behind GridArti.
Imports System.Data.SqlClient
Imports fenroLix.Conexiones
Imports System.Xml
Partial Public Class FrmLibraPedidos
    Inherits System.Windows.Forms.Form

    Private Sub FrmLibraPedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The modifications group is only ever made visible here, never hidden, so users without
        ' this permission see whatever visibility the designer set.
        If ChecaPermisoDeUsuario(Glb_Usuario, "CAMBIO_PEDIDO_COMBUSTIBLE") Then
            gbModificaciones.Visible = True
        End If

        ' The guard keeps a repeated Load from rebinding. Queries and Select Case blocks read the
        ' combo's Text, not the integer Key, so the display strings such as "COMBUSTIBLE" are the
        ' values that reach @Tipo.
        If cmbTipoPedido.Items.Count = 0 Then
            Dim varTiposPedidos = New Dictionary(Of Integer, String)
            varTiposPedidos.Add(1, "COMBUSTIBLE")
            varTiposPedidos.Add(2, "CONSUMOS")
            varTiposPedidos.Add(3, "GASTOS")
            varTiposPedidos.Add(4, "SERVICIOS")

            cmbTipoPedido.DataSource = New BindingSource(varTiposPedidos, Nothing)
            cmbTipoPedido.DisplayMember = "Value"
            cmbTipoPedido.ValueMember = "Key"
        End If

        ' The status text shown here is sent unchanged as @Estatus, so a row is listed only when
        ' its stored Estatus equals this text exactly.
        If cmbEstatusConsulta.Items.Count = 0 Then
            Dim varEstatus = New Dictionary(Of Integer, String)
            varEstatus.Add(1, "CAPTURA")
            varEstatus.Add(2, "ACTUALIZAD")
            varEstatus.Add(3, "CONFIRMADO")
            cmbEstatusConsulta.DataSource = New BindingSource(varEstatus, Nothing)
            cmbEstatusConsulta.DisplayMember = "Value"
            cmbEstatusConsulta.ValueMember = "Key"
        End If
        pubRellenarCboSucursales(cmblFiltroSucursal, True, Glb_TipoSucursales_Clientes)
        ACT_SP_LISTAR_VEHICULOS(cmbFiltroVehiculo)
        ' The supplier list depends on cmbTipoPedido.Text, so it must run after the type combo has
        ' been bound above.
        CargaProveedorcombustible(cmbFiltroProveedor, cmbTipoPedido.Text, True)
        CargaEmpleadosOrdenAlfabetico(cmbPrestamo, True, "", "")
        ' FormatearGrid also reads the type text, so it needs the bound combo too.
        FormatearGrid()
        PanelDetalle.Visible = False
        PanelConsulta.Dock = DockStyle.Fill
    End Sub
    Public Sub CargarInfo()
        Dim varTipoPedido As String
        varTipoPedido = cmbTipoPedido.Text

    End Sub
    ''' <summary>
    ''' Builds the SQL text step by step, adding a filter only when its combo holds a real choice.
    ''' When the user has the CARGA_COMBUSTIBLE_CONSEJO permission, the whole query built so far is
    ''' replaced.
    ''' </summary>
    Private Sub CargaPedido()
        Dim varVehiculo As String = ""
        Dim varProveedor As String = ""

        Dim Sql As String = " Select  A.*,COALESCE(A.NombreSolicitante,'') Responsable,D.descripcion Puesto, "
        Sql = Sql & "  (select nombre from ProveedorCombustible where id_empresa =A.Id_Empresa and A.Proveedor=Id_Proveedor )NomProveedor , "
        ' Referencia depends on the supplier and company pair. For example, Proveedor 3 in PLUSSM
        ' yields B.matricula and Proveedor 2135 in EAGLE yields B.vehiculosivale. Any pair not
        ' listed yields '0'. The literal 002857 is the number 2857.
        Sql = Sql & " (	select case  when A.Proveedor=1278 and A.Id_Empresa='EAGLE' then B.matricula " _
                        & " when A.Proveedor=3 and A.Id_Empresa='PLUSSM' then B.matricula " _
                        & " when A.Proveedor=2135 and A.Id_Empresa='EAGLE' then B.vehiculosivale  " _
                        & " when A.Proveedor=002857 and A.Id_Empresa='EAGLE' then B.vehiculoqr  " _
                        & " when A.Proveedor=4 and A.Id_Empresa='PLUSSM' then B.vehiculosivale " _
                        & " when A.Proveedor=12 and A.Id_Empresa='LINCOLN' then B.matricula " _
                        & " when A.Proveedor=94 and A.Id_Empresa='LINCOLN' then B.vehiculosivale " _
                        & " else '0'  End  )AS 'Referencia' "

        Sql = Sql & " From ActFijos_Pedidos A "
        ' These inner joins drop any order whose vehicle lacks an employee, lacks an active
        ' (Estatus=1) relation in the order's company, or lacks a puesto.
        Sql = Sql & " Inner Join ActFijos_Vehiculo B ON A.Id_Vehiculo=B.id_vehiculo "
        Sql = Sql & " Inner Join Nom_Empleados C ON C.Id_Empleado=B.Id_Empleado  "
        Sql = Sql & " Inner Join Nom_Rel_Emp_Emp r on   C.id_empleado=r.id_empleado  "
        Sql = Sql & " and  r.id_empresa = A.id_empresa and r.Estatus=1"
        Sql = Sql & " Join Nom_Puestos D ON D.Id_Puesto=C.Id_Puesto "
        Sql = Sql & " where A.Id_Empresa =@Empresa and A.Tipo =@Tipo and A.Estatus = @Estatus"

        Sql = Sql & " AND A.Fecha >= @FechaInicio  AND A.fecha <= @FechaFin"

        ' Any text other than SELECCIONAR filters by the vehicle id taken from SelectedValue.
        If cmbFiltroVehiculo.Text <> "SELECCIONAR" Then
            varVehiculo = cmbFiltroVehiculo.SelectedValue.ToString
            Sql = Sql & " AND A.Id_Vehiculo =@Vehiculo"
        ElseIf cmbFiltroVehiculo.Text = "NO AUTORIZADO" Then
            Sql = Sql & " AND A.Id_Vehiculo ='0'"
        End If

        ' A specific branch is matched by the combo's Text. Otherwise the rows are limited to
        ' branches that the user's groups list as SUCURSAL elements with cve_Tipo 1, in the user's
        ' default company.
        If cmblFiltroSucursal.Text <> "SELECCIONAR" And cmblFiltroSucursal.Text <> "TODAS" Then
            Sql = Sql & " And A.Id_Sucursal=@Sucursal"
        Else
            Sql = Sql & " And A.Id_Sucursal IN (SELECT c.id_sucursal FROM Gob_Usuarios a 
                        JOIN Gob_Gruposdet  b ON  b.Grupo= a.grupo 
                        JOIN 
						(Select R.Id_Empresa,S.id,R.Clave,S.id_sucursal,S.cve_Tipo  
						From Gob_Rel_DirEmpSuc R
						Inner Join Gob_Sucursales S on R.Id_Sucursal =S.id_sucursal) c ON  c.id_sucursal=b.Elemento AND a.Id_Empresa_Default=c.id_empresa
                        WHERE usuario=@Usuario AND b.Tipo='SUCURSAL'  AND c.cve_Tipo=1 )"
        End If

        ' The Len check makes an empty supplier combo skip the filter, just as SELECCIONAR does.
        If Len(cmbFiltroProveedor.Text) > 0 And cmbFiltroProveedor.Text <> "SELECCIONAR" Then
            varProveedor = cmbFiltroProveedor.SelectedValue.ToString
            Sql = Sql & " AND Proveedor=@Proveedor"
        End If

        ' With this permission the query is rebuilt from scratch. The employee and puesto joins
        ' and the vehicle, branch and supplier filters all disappear, Responsable comes from
        ' B.conductor, Puesto is empty, and only EsConsejo=1 vehicles appear. Without it,
        ' EsConsejo=0 is added to the full query.
        If ChecaPermisoDeUsuario(Glb_Usuario, "CARGA_COMBUSTIBLE_CONSEJO") Then
            Sql = "Select  A.*,B.conductor Responsable,'' Puesto,   (select nombre from ProveedorCombustible where id_empresa =A.Id_Empresa and A.Proveedor=Id_Proveedor )NomProveedor ,  (	select case  when A.Proveedor=1278 and A.Id_Empresa='EAGLE' then B.matricula  when A.Proveedor=3 and A.Id_Empresa='PLUSSM' then B.matricula  when A.Proveedor=2135 and A.Id_Empresa='EAGLE' then B.vehiculosivale   when A.Proveedor=002857 and A.Id_Empresa='EAGLE' then B.vehiculoqr   when A.Proveedor=4 and A.Id_Empresa='PLUSSM' then B.vehiculosivale  when A.Proveedor=12 and A.Id_Empresa='LINCOLN' then B.matricula  when A.Proveedor=94 and A.Id_Empresa='LINCOLN' then B.vehiculosivale  else '0'  End  )AS 'Referencia'  "

            Sql = Sql & " From ActFijos_Pedidos A  "
            Sql = Sql & "Join ActFijos_Vehiculo B On A.Id_Vehiculo=B.id_vehiculo  "
            Sql = Sql & " where A.Id_Empresa =@Empresa and A.Tipo =@Tipo and A.Estatus = @Estatus"

            Sql = Sql & " AND A.Fecha >= @FechaInicio  AND A.fecha <= @FechaFin"

            Sql &= " And B.EsConsejo = 1"
        Else
            Sql &= " And B.EsConsejo = 0"
        End If

        ' Every parameter is added whether or not the final SQL uses it. @Vehiculo and @Proveedor
        ' stay as empty strings when their filter was skipped.
        Dim Cmd As New SqlCommand(Sql, Glb_cnnServer)
        Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
        Cmd.Parameters.AddWithValue("@Tipo", cmbTipoPedido.Text)
        Cmd.Parameters.AddWithValue("@Estatus", cmbEstatusConsulta.Text)
        ' Both date bounds are inclusive (>= and <=). The helper is given mode 1 for the start and
        ' mode 2 for the end.
        Cmd.Parameters.AddWithValue("@FechaInicio", Pub_FechayHora_Str(dtFechaInicio.Value, 1))
        Cmd.Parameters.AddWithValue("@FechaFin", Pub_FechayHora_Str(dtFechaFin.Value, 2))
        Cmd.Parameters.AddWithValue("@Vehiculo", varVehiculo)
        Cmd.Parameters.AddWithValue("@Sucursal", cmblFiltroSucursal.Text)
        Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
        Cmd.Parameters.AddWithValue("@Proveedor", varProveedor)
        Dim dr As System.Data.SqlClient.SqlDataReader
        ' The reader is opened before the Try, so if ExecuteReader fails the cursor and the grid
        ' are left untouched.
        dr = Cmd.ExecuteReader
        Cursor = Cursors.WaitCursor
        ' Clearing the grid first makes each query replace the listing rather than add to it.
        dgvGeneral.Rows.Clear()
        Try
            If dr.HasRows Then
                Do While dr.Read
                    ' Each new row is then addressed as the last row, RowCount - 1, while its
                    ' cells are filled.
                    dgvGeneral.Rows.Add()
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("Colid_vehiculo").Value = Trim(dr("id_vehiculo"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColResponsable").Value = Trim(dr("Responsable"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColCantSolicitada").Value = Trim(dr("CantidadSolicitada"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColSucursal").Value = Trim(dr("id_sucursal"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColReferencia").Value = Trim(dr("Referencia"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColEstatus").Value = Trim(dr("Estatus"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColPuesto").Value = Trim(dr("Puesto"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColTipoPedido").Value = Trim(dr("Tipo"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColPedido").Value = Trim(dr("Pedido"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColFecha").Value = Pub_Muestra_Fecha(CDate(Trim(dr("Fecha"))), 0)
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColProveedor").Value = Trim(dr("NomProveedor"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColConcepto").Value = Trim(dr("Concepto"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColLTS").Value = Trim(dr("CantidadReal"))
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColKM").Value = Trim(dr("Kilometraje"))

                    ' Money columns are converted to Double and formatted with "C", so the
                    ' currency symbol and separators follow the current culture.
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColSubTotal").Value = CDbl(Trim(dr("Subtotal"))).ToString("C")
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColImpuestos").Value = CDbl(Trim(dr("Iva"))).ToString("C")
                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColRetencion").Value = CDbl(Trim(dr("Retenciones"))).ToString("C")

                    dgvGeneral.Rows(dgvGeneral.RowCount - 1).Cells("ColTotal").Value = CDbl(Trim(dr("Total"))).ToString("C")

                    ' A row whose CantidadReal converts to 0 is painted with the error colours.
                    ' For example, an order with 40 requested and 0 real is highlighted.
                    If CDbl(Trim(dr("CantidadReal"))) = 0 Then
                        dgvGeneral.Rows(dgvGeneral.Rows.Count - 1).DefaultCellStyle.BackColor = bgError
                        dgvGeneral.Rows(dgvGeneral.Rows.Count - 1).DefaultCellStyle.ForeColor = fcError
                    End If

                Loop
            End If
        Finally
            ' The Finally restores the cursor and closes the reader even if a conversion throws
            ' partway through the loop, so the shared connection is not left holding an open
            ' reader.
            Cursor = Cursors.Default
            dr.Close()
        End Try
        dr = Nothing
    End Sub
    ''' <summary>
    ''' Hides every type-specific column, then shows only those for the current type. For example,
    ''' GASTOS shows Proveedor, KM and Concepto but not LTS. Any other text leaves all six hidden.
    ''' </summary>
    Public Sub FormatearGrid()
        Dim varTipoPedido As String
        varTipoPedido = ""
        varTipoPedido = cmbTipoPedido.Text

        dgvGeneral.Columns("ColProveedor").Visible = False
        dgvGeneral.Columns("ColTipoServicio").Visible = False
        dgvGeneral.Columns("ColKM").Visible = False
        dgvGeneral.Columns("ColConcepto").Visible = False
        dgvGeneral.Columns("ColNumArt").Visible = False
        dgvGeneral.Columns("ColLTS").Visible = False

        Select Case varTipoPedido
            Case "COMBUSTIBLE"
                dgvGeneral.Columns("ColProveedor").Visible = True
                dgvGeneral.Columns("ColKM").Visible = True
                dgvGeneral.Columns("ColLTS").Visible = True
            Case "CONSUMOS"
                dgvGeneral.Columns("ColConcepto").Visible = True
                dgvGeneral.Columns("ColNumArt").Visible = True
            Case "GASTOS"
                dgvGeneral.Columns("ColProveedor").Visible = True
                dgvGeneral.Columns("ColKM").Visible = True
                dgvGeneral.Columns("ColConcepto").Visible = True
            Case "SERVICIOS"
                dgvGeneral.Columns("ColProveedor").Visible = True
                dgvGeneral.Columns("ColTipoServicio").Visible = True
                dgvGeneral.Columns("ColKM").Visible = True
        End Select
    End Sub
    Private Sub reset()
        txtVehiculoOdometro.Text = "0"
        TxtConcepto.Text = ""
        txtCantSolicitada.Text = "0"
    End Sub
    ''' <summary>
    ''' Locks the filter panel while an order is being captured, loads both tax-rate combos and
    ''' zeroes the ticket fields.
    ''' </summary>
    Private Sub iniciar()
        PanelFiltro.Enabled = False


        pubRellenarCboCatalogos(CboTasaImpArt, "TASA_IVA", False)
        pubRellenarCboCatalogos(CboTasaImpArtR, "TASA_IVA", False)

        txtCantidad.Text = "0"
        txtImporte.Text = "0"
        TxtIva.Text = "0"
        txtTotalTicket.Text = "0"

        TxtComprobanteTicket.Text = ""
        imgTicket.Image = Nothing

        ' The columns are created only once. Calling Columns.Add again with an existing name would
        ' throw a DataTable duplicate-name error.
        If dtDetallePedido.Columns.Count = 0 Then
            CrearDtDetalleArticulos()
        End If
        ' The article code and search are re-enabled here, and ValidarTipoPedido then disables
        ' them again for COMBUSTIBLE, GASTOS and SERVICIOS.
        TxtCodigoArticulo.Enabled = True
        BtnBuscarArticulo.Enabled = True
        ValidarTipoPedido()
    End Sub
    Private Sub ValidarTipoPedido()
        ' The query panel is hidden and the detail panel shown for every order type.
        PanelConsulta.Visible = False
        SSTAB.Enabled = True
        Dim varTipoPedido As String
        varTipoPedido = cmbTipoPedido.Text


        ' For COMBUSTIBLE the article is fixed to code 15101514 and locked. gpConceptos is shown
        ' and then hidden again later in the case, so it ends up hidden. CONSUMOS and GASTOS
        ' disable gbdatosPedido, but Crear re-enables it after calling iniciar.
        Select Case varTipoPedido
            Case "COMBUSTIBLE"
                lblCantSolicitada.Text = "Litros solicitados"
                gpConceptos.Visible = True
                TxtCodigoArticulo.Text = "15101514"
                TxtNombreArticulo.Text = "COMBUSTIBLE"
                TxtCodigoArticulo.Enabled = False
                BtnBuscarArticulo.Enabled = False
                PanelDetalle.Visible = True
                Panelgrid.Visible = False
                gpConceptos.Visible = False
                lblCantidadLts.Text = "Litros "
            Case "CONSUMOS"
                gpConceptos.Visible = True
                gbdatosPedido.Enabled = False
                gpConceptos.Visible = True
                Panelgrid.Visible = True
                PanelDetalle.Visible = True
                lblCantidadLts.Text = "Cantidad "

            Case "GASTOS"
                gpConceptos.Visible = True
                gpConceptos.Visible = True
                TxtCodigoArticulo.Enabled = False
                BtnBuscarArticulo.Enabled = False
                TxtNombreArticulo.Enabled = True
                gbdatosPedido.Enabled = False
                gpConceptos.Visible = True
                Panelgrid.Visible = True
                PanelDetalle.Visible = True
                lblCantidadLts.Text = "Cantidad "
            Case "SERVICIOS"
                TxtCodigoArticulo.Enabled = False
                BtnBuscarArticulo.Enabled = False
                TxtNombreArticulo.Enabled = True
                gbdatosPedido.Enabled = True
                gpConceptos.Visible = True
                PanelDetalle.Visible = True
                lblCantidadLts.Text = "Cantidad "

        End Select
    End Sub

    ''' <summary>
    ''' Returns False when no usable vehicle is selected or a runtime error occurs, and True once
    ''' the detail panel is ready for capture.
    ''' </summary>
    Public Function Crear() As Boolean
        ' Any runtime error below jumps to Errores, which reports it and returns False.
        On Error GoTo Errores
        Label4.Visible = False
        txtCantReal.Visible = False
        ' Both the placeholder and NO AUTORIZADO are rejected, because the odometer lookup below
        ' needs a real vehicle id.
        If cmbFiltroVehiculo.Text = "SELECCIONAR" Or cmbFiltroVehiculo.Text = "NO AUTORIZADO" Then
            MsgBox("Debe Seleccionar un responsable para el pedido ", MsgBoxStyle.Critical, "Responsable no Valido")
            Crear = False
            Cursor = Cursors.Default
            Exit Function
        End If
        ' iniciar must run first because it creates the dtDetallePedido columns that are cleared
        ' and bound below. reset then overwrites the entry fields.
        iniciar()
        reset()


        dtDetallePedido.Rows.Clear()
        GridArti.DataSource = dtDetallePedido
        ' Totals are recalculated over the now-empty detail table.
        TotalesDetalle()

        gbdatosPedido.Enabled = True
        ' These clear the "0" values that iniciar just set.
        txtCantidad.Text = ""
        txtImporte.Text = ""

        CargaProveedorcombustible(cmbCombustibleProveedor, cmbTipoPedido.Text, True)

        ' The previous odometer reading is looked up from the selected vehicle's id.
        txtOdometroAnterior.Text = pubRegresaOdometro_vehiculo(cmbFiltroVehiculo.SelectedValue.ToString)
        Return True

' Reached only through On Error, because Return True exits before this label.
Errores:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error ( Carga Valores ) " & Err.Number)
        Return False

    End Function

    ''' <summary>
    ''' Defines the detail table's schema. Amounts are Double, the iva and ret columns are Integer,
    ''' and the ticket image is kept as a byte array.
    ''' </summary>
    Public Sub CrearDtDetalleArticulos()

        dtDetallePedido.Columns.Add("renglon", GetType(Integer))
        dtDetallePedido.Columns.Add("articulo", GetType(String))
        dtDetallePedido.Columns.Add("Fecha", GetType(Date))
        dtDetallePedido.Columns.Add("concepto", GetType(String))
        dtDetallePedido.Columns.Add("cantidad", GetType(Double))
        dtDetallePedido.Columns.Add("Subtotal", GetType(Double))
        dtDetallePedido.Columns.Add("impuestos", GetType(Double))
        dtDetallePedido.Columns.Add("retenciones", GetType(Double))
        dtDetallePedido.Columns.Add("Total", GetType(Double))
        dtDetallePedido.Columns.Add("iva", GetType(Integer))
        dtDetallePedido.Columns.Add("ret", GetType(Integer))
        dtDetallePedido.Columns.Add("Xml", GetType(String))
        dtDetallePedido.Columns.Add("Ticket", GetType(Byte()))
        dtDetallePedido.Columns.Add("FolioTicket", GetType(Integer))

    End Sub
    ''' <summary>
    ''' Restores the query view and unlocks the filters. It does not clear dtDetallePedido or the
    ''' entry fields, so the next Crear call resets them.
    ''' </summary>
    Public Sub Cancelar()
        PanelConsulta.Visible = True
        PanelDetalle.Visible = False
        PanelFiltro.Enabled = True
    End Sub

End Class
