' Builds a printable workshop-order report and opens the article dialog for adding or changing
' lines of the current purchase order. GeneraReportePedidoTaller reads one order joined with its
' reception, machine, client, company, branch and detail data. It copies each row into the shared
' table dtTempPedidosTaller as trimmed, formatted text, then binds that table to a Crystal report
' shown in a new FrmReporte window. The two button handlers set the shared flag
' AccionArticulosPedidoSDet (1 add, 2 modify) and copy this form's header values into
' FrmPedArticulos. They then show it modally and reload the grid through RellenaGridArti.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the order produced rows and the report window was shown. It returns
    ''' False when the query finds nothing or any step raises an error.
    ''' </summary>
    Private Function GeneraReportePedidoTaller(ByVal Pedido1 As String) As Boolean
        ' Any runtime error jumps to Err_p, which resets the cursor, closes the reader, returns
        ' False and shows the error text.
        On Error GoTo Err_p

        Dim Sql As String = ""

        ' Only Autoriza is wrapped in coalesce; the other name subqueries can yield DBNull, which
        ' ToString turns into an empty string below. DirCliente joins columns with +, so under SQL
        ' Server's default null handling a single NULL address part makes the whole address NULL.
        Sql = Sql & " Select  R.movimiento,R.Folio,R.Id_Maquinaria,R.Folio,R.FechaRecepcion, R.Concepto,R.Comentarios," & _
             " C.id_cliente,C.nombre as Cliente, ST.Id_Sucursal as Taller,SP.Id_Sucursal as Almacen ,E.Id_Empresa,  " & _
         " M2.marca,T.TipoMaquinaria,m3.modelo,M.serie,U.nombre as Recibio, P.Pedido,P.Tipo,p.fecha as fechapedido," & _
         " pd.Articulo,a.nombre as Descripcion,Pd.Pedida as cantidad,Pd.recibida as Entregada ,Pd.Pendiente," & _
         " devuelta, pd.Costo,pd.PrecioVenta ,pd.ImporteCosto,pd.ImportePrecioVenta,pd.ImpIvaCosto,pd.ImpivaPrecioVenta," & _
         " p.TotalCosto,p.TotalPrecioVenta,C.RFC as RFC_Cli, " & _
         " C.direccion + ' ' + C.entrecalles + ' ' + C.colonia + ' ' + " & _
         " C.ciudad + ' ' + C.edo + ' ' + C.pais + '      CP ' + C.cpostal  as DirCliente,  " & _
         " (Select Nombre From nombresusuarioweb where id=P.solicita )as Solicita ," & _
         " coalesce((Select Nombre From nombresusuarioweb where id=ta.autoriza ),'')as Autoriza ," & _
         " (Select Em.Nombre + ' ' +  Em.App + ' ' + Em.Apm  From ACTFEmpleados Em Where  R.id_empleado=Em.Id_Empleado) as Mecanico," & _
         " M.Es_Propia"

        ' Every join except the last is inner, so an order appears only when its reception,
        ' machine, client, brand, model, type, company, both branches and articles all exist.
        ' Sucursales is joined twice, once for the workshop and once for the supplier, each
        ' restricted to the reception's company. The left join keeps orders that have no
        ' authorization record.
        Sql = Sql & " From RecepcionMaquinaria R   " & _
                    " inner join NombresUsuarioWeb U on r.id_usuario_Recibio=u.id   " & _
                    " inner join Maquinaria M on M.Id_Maquinaria = R.Id_Maquinaria   " & _
                    " inner join Clientes C on M.id_cliente=C.Id_cliente    " & _
                    " inner join Marcas M2 on M.id_marca=M2.Id_marca   " & _
                    " inner join ModeloMaquinaria  M3 on M.Id_Modelo =M3.Id_modelo  " & _
                    " inner join TipoMaquinaria T on T.Id_TipoMaquinaria = M3.Id_TipoMaquinaria  " & _
                    " inner join Control.dbo.Empresas  E on E.Id = R.Id_Empresa   " & _
                    " inner join Sucursales  ST on ST.Id  = R.Id_sucursal_Taller and ST.Id_Empresa=E.Id_empresa  " & _
                    " inner join Sucursales  SP on SP.Id = R.Id_sucursal_Proveedor  and SP.Id_Empresa=E.Id_empresa " & _
                    " inner join PedidosTaller  P on r.Movimiento  = P.Movimiento " & _
                    " inner join PedidosTallerdet  Pd on P.pedido   = pd.pedido   " & _
                    " inner join alm.Articulos A  on Pd.Articulo=A.Articulo     " & _
                    " left join  AutorizacionesTaller  Ta on Ta.id_autorizacion =p.CodigoAutorizacion"

        ' The order number is passed as a parameter rather than concatenated into the SQL text.
        Sql = Sql & " where P.pedido = @Pedido"
        ' Sorting by Renglon keeps detail lines in their entry order within each reception folio.
        Sql = Sql & " Order By R.folio,Pd.Renglon"


        GeneraReportePedidoTaller = False

        ' Glb_cnnServer must already be open, since ExecuteReader fails on a closed connection.
        Dim cmd As New SqlCommand(Sql, Glb_cnnServer)
        cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido1))

        Dim rdr As SqlDataReader = cmd.ExecuteReader()

        Me.Cursor = Cursors.WaitCursor

        ' Runs before the loop, which stamps the company name, city, address, RFC and phone from
        ' the Glb_ fields onto every row.
        Call DatosEmpresa(Trim(Glb_Id_Empresa))

        ' Clearing first stops lines from an earlier report from mixing into this one.
        dtTempPedidosTaller.Rows.Clear()

        ' With no rows, no report is opened, the function keeps False, and the cursor is restored
        ' below.
        If rdr.HasRows Then
            While rdr.Read() 'Recorre todos los registros de la consulta
                rowTemp = dtTempPedidosTaller.NewRow
                rowTemp("Id_Empresa") = Trim(rdr("id_Empresa"))
                rowTemp("Taller") = Trim(rdr("Taller"))
                rowTemp("Almacen") = Trim(rdr("Almacen"))
                rowTemp("Movimiento") = Trim(rdr("Movimiento"))
                rowTemp("Folio") = Trim(rdr("Folio"))
                ' Dates are stored as text; a reception on March 5 of a year becomes yyyy/03/05.
                rowTemp("FechaRecepcion") = Format(rdr("FechaRecepcion"), "yyyy/MM/dd")
                rowTemp("Id_Maquinaria") = rdr("Id_Maquinaria")
                rowTemp("TipoMaquinaria") = Trim(rdr("TipoMaquinaria"))
                rowTemp("Marca") = Trim(rdr("Marca"))
                rowTemp("Modelo") = Trim(rdr("Modelo"))
                rowTemp("Serie") = Trim(rdr("Serie"))
                rowTemp("Id_Cliente") = Trim(rdr("Id_Cliente"))
                rowTemp("Cliente") = Trim(rdr("Cliente").ToString.ToUpper)
                rowTemp("DirCliente") = Trim(rdr("DirCliente").ToString.ToUpper)
                rowTemp("RFC_Cli") = Trim(rdr("RFC_Cli"))
                rowTemp("Concepto") = Trim(rdr("Concepto"))
                rowTemp("Pedido") = Trim(rdr("Pedido"))
                rowTemp("FechaPedido") = Format(rdr("FechaPedido"), "yyyy/MM/dd")
                rowTemp("Articulo") = Trim(rdr("Articulo"))
                rowTemp("Descripcion") = Trim(rdr("Descripcion"))
                ' Quantities become text with two decimals, so 3 turns into "3.00" and 1234.5 into
                ' "1,234.50" where the regional settings group with commas.
                rowTemp("Cantidad") = FormatNumber(rdr("Cantidad"), 2)
                rowTemp("Entregada") = FormatNumber(rdr("Entregada"), 2)
                rowTemp("Pendiente") = FormatNumber(rdr("Pendiente"), 2)
                rowTemp("Devuelta") = FormatNumber(rdr("Devuelta"), 2)
                rowTemp("NombreEmpresa") = Trim(GLb_NombreEmpresa.ToUpper)
                rowTemp("CiudadEmpresa") = Trim(Glb_CiudadEdoPaisEmpresa.ToUpper)
                rowTemp("DireccionEmpresa") = Trim(Glb_DomicilioEmpresa.ToUpper)
                rowTemp("RFCEmpresa") = Trim(Glb_Rfc_Empresa.ToUpper)
                rowTemp("TelefonoEmpresa") = Trim(Glb_TelefonoEmpresa)
                rowTemp("Solicita") = Trim(rdr("Solicita").ToString.ToUpper)
                rowTemp("Autorizo") = Trim(rdr("Autoriza").ToString.ToUpper)
                rowTemp("Mecanico") = Trim(rdr("Mecanico").ToString.ToUpper)
                rowTemp("EsPropia") = rdr("Es_Propia")
                rowTemp("TipoPedido") = rdr("Tipo")

                ' The comparison trims and upper-cases Tipo, so " taller " also selects sale
                ' prices. Any other type, or an empty one, prints cost, cost VAT and cost amount
                ' instead.
                If rdr("Tipo").ToString.Trim.ToUpper = "TALLER" Then
                    rowTemp("Precio") = FormatNumber(rdr("Precioventa"), 2)
                    rowTemp("Impuesto") = FormatNumber(rdr("ImpIvaPrecioVenta"), 2)
                    rowTemp("Importe") = FormatNumber(rdr("ImportePrecioVenta"), 2)
                Else
                    rowTemp("Precio") = FormatNumber(rdr("Costo"), 2)
                    rowTemp("Impuesto") = FormatNumber(rdr("ImpIvaCosto"), 2)
                    rowTemp("Importe") = FormatNumber(rdr("ImporteCosto"), 2)
                End If
                ' Every row gets the same fixed text, including its single quotes.
                rowTemp("Autorizacion") = "'Autorizacion ORDEN'"
                dtTempPedidosTaller.Rows.Add(rowTemp)

            End While

            Dim Frm As New FrmReporte()

            ' The report file depends on Glb_Prefijo_Reporte; a prefix "X" loads
            ' rptPedidosTallerAlmacen_X.rpt from the GlbRutaAccesoReportes folder.
            NombreReporteCrystal = "rptPedidosTallerAlmacen_" & Glb_Prefijo_Reporte & ".rpt"

            Call Reporte.Load(GlbRutaAccesoReportes & "\" & NombreReporteCrystal)
            ' The report reads the rows just filled, so it must be bound after the loop ends.
            Call Reporte.SetDataSource(dtTempPedidosTaller)

            Frm.Visor.ReportSource = Reporte

            Frm.WindowState = FormWindowState.Maximized

            ' Show is not modal, so the function returns True while the viewer stays open.
            Frm.Show()

            GeneraReportePedidoTaller = True

        End If

        Me.Cursor = Cursors.Default

        ' Closes the reader on the normal path so the shared connection can run another command.
        rdr.Close()

        rdr = Nothing

        Exit Function
Err_p:
        Me.Cursor = Cursors.Default
        If rdr IsNot Nothing Then rdr.Close()
        rdr = Nothing
        GeneraReportePedidoTaller = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( GeneraReportePedidosTaller)")
    End Function

    Private Sub CmdAgregaArticulos_Click(sender As Object, e As EventArgs) Handles CmdAgregaArticulos.Click

        ' The flag is set before the supplier check, so it reads 1 even when the handler exits
        ' early.
        AccionArticulosPedidoSDet = 1

        ' Without a selected supplier the dialog would receive no supplier code, so the handler
        ' stops here.
        If cboProveedor.SelectedValue = Nothing Then
            MsgBox("El Proveedor del Pedido no esta especificado correctamente", vbOKOnly, "Atencion")
            Exit Sub
        End If

        ' The dialog receives branch, spending concept, order number, supplier code and name,
        ' document type, department and concept from this form's controls.
        FrmPedArticulos.TxtSucursal.Text = Trim(CmbSucursal.Text)
        FrmPedArticulos.TxtLimite.Text = Trim(CmbConceptoGastos.Text)

        FrmPedArticulos.TxtPedido.Text = Trim(TxtPedido.Text)

        FrmPedArticulos.TxtProveedor.Text = cboProveedor.SelectedValue
        FrmPedArticulos.TxtNomProveedor.Text = Trim(cboProveedor.Text)

        FrmPedArticulos.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        FrmPedArticulos.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        FrmPedArticulos.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        FrmPedArticulos.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        ' Lines added from here are always flagged as intercompany and written to the PedidosDet
        ' table.
        FrmPedArticulos.chkInterCias.Checked = True

        FrmPedArticulos.CmbTablaPedido.Text = "PedidosDet"

        FrmPedArticulos.TxtTitulo.Text = "Agregar Articulos al Pedido de Compra (" & Trim(TxtPedido.Text) & ")"

        ' ShowDialog blocks until the article dialog closes, so the grid reload below sees
        ' whatever it saved.
        FrmPedArticulos.ShowDialog()

        FrmPedArticulos = Nothing
        RellenaGridArti()

    End Sub

    Private Sub CmdModificaArticulos_Click(sender As Object, e As EventArgs) Handles CmdModificaArticulos.Click

        ' OrElse stops at the first failing test, so CurrentCell is read only when rows exist.
        ' Convert.ToString turns an empty cell into "", which then fails the length test.
        If GridArti.Rows.Count < 1 OrElse GridArti.CurrentCell Is Nothing OrElse Len(Trim(Convert.ToString(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value))) = 0 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If

        If cboProveedor.SelectedValue = Nothing Then
            MsgBox("El Proveedor del Pedido no esta especificado correctamente", vbOKOnly, "Atencion")
            Exit Sub
        End If

        ' Unlike the add handler, the flag is set only after both checks pass.
        AccionArticulosPedidoSDet = 2

        ' The selected row's article code tells the dialog which line to edit.
        FrmPedArticulos.TxtArticulo.Text = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value.ToString)

        FrmPedArticulos.TxtSucursal.Text = Trim(CmbSucursal.Text)
        FrmPedArticulos.TxtLimite.Text = Trim(CmbConceptoGastos.Text)

        FrmPedArticulos.TxtPedido.Text = Trim(TxtPedido.Text)

        FrmPedArticulos.TxtProveedor.Text = cboProveedor.SelectedValue
        FrmPedArticulos.TxtNomProveedor.Text = Trim(cboProveedor.Text)

        FrmPedArticulos.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        FrmPedArticulos.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        FrmPedArticulos.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        FrmPedArticulos.TxtObservacion1.Text = Trim(TxtConcepto.Text)

        FrmPedArticulos.chkInterCias.Checked = True

        FrmPedArticulos.CmbTablaPedido.Text = "PedidosDet"

        FrmPedArticulos.TxtTitulo.Text = "Modificar Articulos Pedido de Compras (" & Trim(TxtPedido.Text) & ")"

        FrmPedArticulos.ShowDialog()

        FrmPedArticulos = Nothing
        ' Reloads the grid so the modified line appears.
        RellenaGridArti()

    End Sub
End Class
