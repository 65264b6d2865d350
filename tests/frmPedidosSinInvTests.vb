Imports System.Reflection
Imports fenroLix

Public Class frmPedidosSinInvTests
    Implements IDisposable

    Private Const Proveedor As String = "9201"

    Public Sub New()
        Ayudas.Inicia()
        ' Limpia also runs before the inserts, so leftovers of an interrupted run do not collide.
        ' CtaPro1 is the credit account expected later in the posting.
        Limpia()
        Sql("INSERT INTO Proveedores (Id_Empresa, Proveedor, Id_Proveedor, Nombre, Tipo, CtaPro1) VALUES (@p0, @p1, @p1, 'GASTOS DE PRUEBA SA', 'PROVEEDOR', '2101-9201')", Glb_Id_Empresa, Proveedor)
        ' Un comprador cuyo Id de usuario (9201) no es su Id de empleado (9202).
        Sql("INSERT INTO Nom_Empleados (Id_Empleado, Nombre, App, Apm) VALUES (9202, 'COMPRADOR', 'DE', 'PRUEBA')")
        Sql("INSERT INTO Gob_Usuarios (Id, Usuario, Nombre, Id_Empleado) VALUES (9201, 'COMPRU', 'COMPRADOR DE PRUEBA', 9202)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Limpia()
    End Sub

    Private Sub Limpia()
        ' Order matters. Child tables, postings and authorization requests are found through
        ' subqueries on Pedidos, so they must go before Pedidos itself. The provider, prepay row,
        ' user and employee go last.
        For Each T As String In {"PedidoServicios", "pedidosimpuestos", "rel_pedidos_xml"}
            Sql("DELETE FROM " & T & " WHERE Pedido IN (SELECT Pedido FROM Pedidos WHERE Proveedor = @p0)", Proveedor)
        Next
        ' Both the posting (Poliza) and the cancellation posting (CPoliza) of each order are
        ' removed, details before headers.
        Sql("DELETE FROM CtbPolizasDet WHERE Poliza IN (SELECT Poliza FROM Pedidos WHERE Proveedor = @p0) OR Poliza IN (SELECT CPoliza FROM Pedidos WHERE Proveedor = @p0)", Proveedor)
        Sql("DELETE FROM CtbPolizas WHERE Poliza IN (SELECT Poliza FROM Pedidos WHERE Proveedor = @p0) OR Poliza IN (SELECT CPoliza FROM Pedidos WHERE Proveedor = @p0)", Proveedor)
        Sql("DELETE FROM Com_SolicitudesAutorizacion WHERE Movimiento IN (SELECT Pedido FROM Pedidos WHERE Proveedor = @p0)", Proveedor)
        Sql("DELETE FROM Pedidos WHERE Proveedor = @p0", Proveedor)
        Sql("DELETE FROM Proveedores WHERE Id_Empresa = @p0 AND Proveedor = @p1", Glb_Id_Empresa, Proveedor)
        Sql("DELETE FROM Prov.ProveedoresPrePago WHERE Proveedor = @p0", Proveedor)
        Sql("DELETE FROM Gob_Usuarios WHERE Id = 9201")
        Sql("DELETE FROM Nom_Empleados WHERE Id_Empleado = 9202")
    End Sub

    Friend Shared Function Ctl(Of T As Control)(ByVal F As Form, ByVal Nombre As String) As T
        ' This returns the first control with that name anywhere under F. An unknown name fails on
        ' the empty array, and a control of another type fails in CType.
        Return CType(F.Controls.Find(Nombre, True)(0), T)
    End Function

    Friend Shared Sub Pulsa(ByVal F As Form, ByVal Boton As String)
        Ctl(Of Button)(F, Boton).PerformClick()
    End Sub

    ' Un pedido en captura con dos renglones (1000 y 500, con IVA) y el IVA del 16 %, escrito como
    ' lo deja la forma; devuelve su numero.
    Friend Shared Function PedidoConRenglones(Optional ByVal Confirmo As String = "PENDIENTE") As String
        ' The first element of the returned array is taken as the order number. The order is
        ' created for the test provider in branch MATR with type SININVENT.
        Dim R As String() = PRO_SP_InsertaPedidosCompras({Glb_Id_Empresa, "MATR", "SININVENT", Pub_FechayHora_Str(Date.Today, 0), Proveedor, "000000", "0", "GENERAL", Glb_Id_Usuario, "", "ORDEN", "PEDIDO DE PRUEBA", "", "PESOS", "1", "0"})
        Dim Pedido As String = R(0)
        ' Each tuple is (renglon, cost, concept) held as Object, so L(1) * 1.16D is worked out at
        ' run time. The 1000 line gives CostoNeto 1160 and tax 160, and the 500 line gives 580 and
        ' 80.
        For Each L In {({1, 1000, "PAPELERIA"}), ({2, 500, "HONORARIOS"})}
            Sql("INSERT INTO PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto, ctactb_concepto, Id_Sucursal, Depto, Costo, CostoNeto, impuestos, retenciones, Aplica_Imp, Aplica_Ret) VALUES (@p0, @p1, @p2, @p3, '6100-001', 'MATR', 'ADMINISTRACION', @p4, @p5, @p6, 0, 'S', 'N')",
                Glb_Id_Empresa, Pedido, L(0), L(2), L(1), L(1) * 1.16D, L(1) * 0.16D)
        Next
        Sql("INSERT INTO pedidosimpuestos (Pedido, ctactb_Imp, Tipo_Imp, Concepto, Porc_Imp) VALUES (@p0, '1180-001', 'A', 'IVA ACREDITABLE 16%', 16)", Pedido)
        ' The header matches the lines: subtotal 1000 + 500 = 1500, tax 160 + 80 = 240, total
        ' 1740. Tests pass "SI" for an authorized order.
        Sql("UPDATE Pedidos SET Confirmo = @p1, Articulos = 2, Cantidad = 2, Subtotal = 1500, Impuestos = 240, Total = 1740 WHERE Pedido = @p0", Pedido, Confirmo)
        Return Pedido
    End Function

    ' Abre la forma, refresca y deja seleccionado el pedido en la lista.
    Friend Shared Function Abre(ByVal Pedido As String) As frmPedidosSinInv
        Dim F As New frmPedidosSinInv
        F.Show()
        Pulsa(F, "CmdRefrescar")
        ' If no row matches, the current cell stays where the refresh left it. The caller disposes
        ' the returned form.
        For Each R As DataGridViewRow In F.Grid.Rows
            If R.Cells("ColPedido").Value.ToString = Pedido Then F.Grid.CurrentCell = R.Cells("ColPedido")
        Next
        Return F
    End Function

    Private Function Pedido(ByVal Numero As String) As DataRow
        ' Rows(0) throws when no order has that number.
        Return Sql("SELECT * FROM Pedidos WHERE Pedido = @p0", Numero).Rows(0)
    End Function

    ' El filtro de comprador (empleado) halla los pedidos de su usuario; cada renglon con su color.
    <Fact>
    Public Sub RefrescarListaLosPedidosDelProveedorConTotales()
        Dim Numero As String = PedidoConRenglones()
        ' The buyer is stored as user 9201 while the filter picks employee 9202. The list can only
        ' find the order by going through that user's Id_Empleado.
        Sql("UPDATE Pedidos SET Id_Comprador = 9201 WHERE Pedido = @p0", Numero)
        Using F As frmPedidosSinInv = Abre(Numero)
            F.txtProveedor.Text = Proveedor
            F.CboCompradorConsulta.SelectedValue = 9202
            Pulsa(F, "CmdRefrescar")
            ' The grid has two rows, the order and then a totals row. The totals row is told apart
            ' by its LightCyan colour and carries 1740.
            Assert.Equal(2, F.Grid.Rows.Count)
            Dim R As DataGridViewRow = F.Grid.Rows(0)
            Assert.Equal(Numero, R.Cells("ColPedido").Value)
            ' Column 10 is read by index and holds the type given when the order was created.
            Assert.Equal("SININVENT", R.Cells(10).Value)
            Assert.Equal("Captura", R.Cells("ColEstatus").Value)
            Assert.Equal("GASTOS DE PRUEBA SA", R.Cells("ColNombreProveedor").Value)
            Assert.Equal(FormatNumber(1740, 2), F.Grid.Rows(1).Cells("ColTotal").Value)
            Assert.Equal(System.Drawing.Color.LightCyan, F.Grid.Rows(1).DefaultCellStyle.BackColor)
            Assert.Equal(System.Drawing.Color.LightGray, R.DefaultCellStyle.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub NuevoPedidoConRenglonesEImpuesto()
        Using F As New frmPedidosSinInv, D As New Dialogos()
            F.Show()
            Pulsa(F, "CmdNuevo")
            Assert.Equal("Captura", F.TxtEstatus.Text)
            ' Aceptar without a branch must stop at the branch-required message.
            Pulsa(F, "CmdAceptar")
            Assert.Contains("La Sucursal es obligatoria", D.Mensajes.Last)
            F.cboSuc.Text = "MATR"
            F.TxtCodProveedor.Text = Proveedor
            F.TxtConcepto.Text = "GASTOS DE OFICINA"
            Pulsa(F, "CmdAceptar")
            Assert.Contains("fue creado correctamente", D.Mensajes.Last)
            Dim Numero As String = F.TxtPedido.Text
            Assert.Equal("Captura", Pedido(Numero)("Estatus"))
            Assert.Equal("MATR", F.cboSucDet.Text)
            Assert.True(F.pnl_conceptos_general.Enabled)

            ' El renglon que se agrega tras quitar el primero no repite el numero de otro.
            F.CmbDepartamento.Text = "ADMINISTRACION"
            ' Lines get 1 (100) and 2 (1000). After the 1000 line, row 0 (the 100 line) is
            ' removed, so 500 must get 3 rather than reuse 2, leaving {2, 3}.
            For Each Importe As String In {"100", "1000", "500"}
                F.TxtCtactb_Concepto.Text = "6100-001"
                F.txtConceptoDetalle.Text = "PAPELERIA"
                F.txtImporte.Text = Importe
                F.chk_Apl_Imp.Checked = True
                Pulsa(F, "cmdAgregarDet")
                If Importe <> "1000" Then Continue For
                F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells(1)
                Pulsa(F, "cmdQuitarDet")
            Next
            Assert.Equal({2, 3}, CType(F.GridArti.DataSource, DataTable).Select().Select(Function(r) CInt(r("Renglon"))))
            F.txt_CtactbImpuesto.Text = "1180-001"
            F.txtConceptoImpuesto.Text = "IVA ACREDITABLE 16%"
            F.txt_PorcImp.Text = "16"
            F.rbtnImpuestos.Checked = True
            Pulsa(F, "btnAdd")
            ' Adding 16% tax over 1000 + 500 gives 1500 * 1.16 = 1740.
            Assert.Equal(FormatNumber(1740, 2), F.TxtTotal.Text)
            Pulsa(F, "CmdAceptar")
            Assert.Contains("ha sido modificado", D.Mensajes.Last)
            Assert.Equal(1740D, CDec(Pedido(Numero)("Total")))
            ' Only the two kept lines reach PedidoServicios, in line order.
            Assert.Equal({1000D, 500D}, Sql("SELECT Costo FROM PedidoServicios WHERE Pedido = @p0 ORDER BY Renglon", Numero).AsEnumerable().Select(Function(r) CDec(r(0))).ToArray())
            Assert.Equal(16D, CDec(Sql("SELECT Porc_Imp FROM pedidosimpuestos WHERE Pedido = @p0", Numero).Rows(0)(0)))
        End Using
    End Sub

    ' Un pedido autorizado pide al supervisor (aqui no lo da); uno pendiente se modifica sin el.
    <Fact>
    Public Sub ModificarGuardaRenglonesEImpuestos()
        Dim Autorizado As String = PedidoConRenglones("SI")
        Dim Numero As String = PedidoConRenglones()
        Using F As frmPedidosSinInv = Abre(Autorizado), D As New Dialogos()
            ' Every form opened while D is active is cancelled, so the supervisor prompt for the
            ' authorized order grants nothing.
            D.OtraForma = Sub(S) Pulsa(S, "CmdCancelar")
            Pulsa(F, "CmdModificar")
            ' The first message warns that the order is authorized, and the last reports the lack
            ' of permission. The list is cleared before the pending order is tried.
            Assert.Contains("Ya Fue Autorizado", D.Mensajes(0))
            Assert.Contains("No tienes permiso", D.Mensajes.Last)
            D.Mensajes.Clear()
            For Each R As DataGridViewRow In F.Grid.Rows
                If R.Cells("ColPedido").Value.ToString = Numero Then F.Grid.CurrentCell = R.Cells("ColPedido")
            Next
            Pulsa(F, "CmdModificar")
            ' A pending order opens for editing with no message, loading both lines and the tax
            ' row.
            Assert.Empty(D.Mensajes)
            Assert.Equal(Numero, F.TxtPedido.Text)
            Assert.Equal(2, F.GridArti.Rows.Count)
            Assert.Equal("1180-001", F.gridImpuestos.Rows(0).Cells("ColctactbImp").Value)
            ' Row 1 is the 500 line. With only 1000 left, the total becomes 1000 * 1.16 = 1160.
            F.GridArti.CurrentCell = F.GridArti.Rows(1).Cells(1)
            Pulsa(F, "cmdQuitarDet")
            F.TxtConcepto.Text = "SOLO PAPELERIA"
            Pulsa(F, "CmdAceptar")
            Assert.Contains("ha sido modificado", D.Mensajes.Last)
        End Using
        Dim P As DataRow = Pedido(Numero)
        Assert.Equal("SOLO PAPELERIA", P("Observ1"))
        Assert.Equal(1160D, CDec(P("Total")))
        Assert.Equal(1, Sql("SELECT Renglon FROM PedidoServicios WHERE Pedido = @p0", Numero).Rows.Count)
        Assert.Equal(1, Sql("SELECT Pedido FROM pedidosimpuestos WHERE Pedido = @p0", Numero).Rows.Count)
    End Sub

    <Fact>
    Public Sub ActualizarContabilizaElPedidoAutorizado()
        Dim Numero As String = PedidoConRenglones("SI")
        Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos()
            ' The order was created with Confirmo SI before posting.
            Pulsa(F, "CmdActualizar")
            Assert.Contains("se actualizo satisfactoriamente", D.Mensajes.Last)
        End Using
        Dim P As DataRow = Pedido(Numero)
        ' The status is compared exactly as stored, "Actualizad".
        Assert.Equal("Actualizad", P("Estatus"))
        Dim Partidas As DataTable = Sql("SELECT CtaCtb, Cargo, Abono FROM CtbPolizasDet WHERE Poliza = @p0 ORDER BY Renglon", P("Poliza"))
        ' Expected lines in order: two expense lines on 6100-001 (1000 and 500), 240 of tax on
        ' 1180-001, and 1740 on the provider's CtaPro1. Charges and credits each add up to 1740.
        Assert.Equal({"6100-001", "6100-001", "1180-001", "2101-9201"}, Partidas.AsEnumerable().Select(Function(r) r(0).ToString).ToArray())
        Assert.Equal(1740D, CDec(Partidas.Compute("SUM(Cargo)", "")))
        Assert.Equal(1740D, CDec(Partidas.Compute("SUM(Abono)", "")))
    End Sub

    <Fact>
    Public Sub CancelarBorraElCapturadoYAnulaElActualizado()
        Dim Capturado As String = PedidoConRenglones()
        Dim Actualizado As String = PedidoConRenglones("SI")
        ' Only the second order is posted beforehand, so the two cancels take different paths: the
        ' captured one is eliminated and the posted one cancelled.
        PRO_SP_ActualizaPedidosComprasSinInv(Glb_Id_Empresa, "MATR", Actualizado)
        For Each Numero As String In {Capturado, Actualizado}
            Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos()
                Pulsa(F, "CmdCancelar")
                Assert.Contains(If(Numero = Capturado, "Ha Sido Eliminado", "Ha Sido Cancelado"), D.Mensajes.Last)
            End Using
        Next
        Assert.Equal("Eliminado", Pedido(Capturado)("Estatus"))
        Dim P As DataRow = Pedido(Actualizado)
        Assert.Equal("CANCELADO", P("Estatus"))
        ' The cancellation posting, reached through CPoliza, must credit the full 1740.
        Assert.Equal(1740D, CDec(Sql("SELECT Abonos FROM CtbPolizas WHERE Poliza = @p0", P("CPoliza")).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ProveedorYConceptoDelPedido()
        Using F As New frmPedidosSinInv, D As New Dialogos()
            F.Show()
            Pulsa(F, "CmdNuevo")
            F.TxtCodProveedor.Text = Proveedor
            ' The handler is private and focus never moves here, so it is invoked through
            ' reflection with the form as sender.
            F.GetType().GetMethod("TxtCodProveedor_LostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            Assert.Equal("GASTOS DE PRUEBA SA", F.TxtNomProveedor.Text)
            F.TxtCodProveedor.Text = "abc"
            F.GetType().GetMethod("TxtCodProveedor_LostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
            ' A code with no matching provider clears the name.
            Assert.Equal("", F.TxtNomProveedor.Text)
            F.pnl_conceptos_general.Enabled = True
            F.CmbDepartamento.Text = "VIATICOS"
            ' Both Text and SelectedIndex are set so the selection handling runs. VIATICOS must
            ' tick chkSublibro.
            F.CmbDepartamento.SelectedIndex = F.CmbDepartamento.FindStringExact("VIATICOS")
            Assert.True(F.chkSublibro.Checked)
            ' Every selector opened afterwards is accepted with whatever row it has current, and
            ' the expected accounts come from that row.
            D.OtraForma = Sub(Sel) CType(Sel.Controls.Find("CmdAceptar", True)(0), Button).PerformClick()
            Pulsa(F, "BtnBuscarEmpleado")
            Assert.Equal("1107-0001", F.txtCtaCtbEmpleado.Text)
            Pulsa(F, "BtnBuscarConcepto")
            Assert.Equal("6200-001", F.TxtCtactb_Concepto.Text)
        End Using
    End Sub

    ' Espera (atendiendo la pantalla) a que se cumpla la condicion, a lo mas 20 s.
    Private Shared Sub Espera(ByVal Condicion As Func(Of Boolean))
        ' The condition is checked before each pause. DoEvents lets the form's pending messages
        ' and continuations run on this thread. After 20 s the loop just ends, and the caller's
        ' assertion reports the failure.
        Dim Limite As Date = Now.AddSeconds(20)
        Do Until Condicion() OrElse Now > Limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Sub Invoca(ByVal F As Form, ByVal Metodo As String, ParamArray Args() As Object)
        ' GetMethod returns Nothing for an unknown name, so a misspelt method fails with a null
        ' reference.
        F.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Args)
    End Sub

    Private Shared Function Cfdi(ByVal UUID As String) As String
        ' Each call writes a new uniquely named file under the temp cfdi folder, so no upload
        ' reuses a path.
        Dim Ruta As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "cfdi")).FullName, Guid.NewGuid().ToString() & ".xml")
        ' The XML carries total 1740, one concept of 1500 and the given UUID, which are the values
        ' the form reads back.
        IO.File.WriteAllText(Ruta, "<?xml version=""1.0"" encoding=""UTF-8""?><cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" Total=""1740.00"">" &
            "<cfdi:Conceptos><cfdi:Concepto Descripcion=""PAPELERIA Y ARTICULOS DE OFICINA"" Importe=""1500.00""/></cfdi:Conceptos>" &
            "<cfdi:Complemento><tfd:TimbreFiscalDigital UUID=""" & UUID & """/></cfdi:Complemento></cfdi:Comprobante>")
        Return Ruta
    End Function

    ' Abre el pedido para modificarlo (deja la forma en la accion 2).
    Private Shared Function Modifica(ByVal Numero As String) As frmPedidosSinInv
        Dim F As frmPedidosSinInv = Abre(Numero)
        Pulsa(F, "CmdModificar")
        Return F
    End Function

    <Fact>
    Public Sub XmlSeSubeSeAbreYSeElimina()
        Dim UUID As String = Guid.NewGuid().ToString().ToUpper()
        Dim Numero As String = PedidoConRenglones()
        Dim Otro As String = PedidoConRenglones()
        Using F As frmPedidosSinInv = Modifica(Numero), D As New Dialogos()
            F.TxtCodProveedor.Text = "200"
            ' Code 200 has no prepay row, so the payment group stays disabled. After the prepay
            ' row is inserted, setting the code again enables it, so the check is made on each
            ' change.
            Assert.False(F.gpb_pago.Enabled)
            Sql("INSERT INTO Prov.ProveedoresPrePago (Id_Empresa, Proveedor) VALUES (@p0, @p1)", Glb_Id_Empresa, Proveedor)
            F.TxtCodProveedor.Text = Proveedor
            Assert.True(F.gpb_pago.Enabled)
            ' CargarXML finishes asynchronously, so the test waits until the file name appears.
            Invoca(F, "CargarXML", Cfdi(UUID), "cfdi.xml", "XML")
            Espera(Function() F.txt_XML_Filename.Text <> "")
            ' The upload is renamed after the order and stored under PedSinInvt/XML. The order
            ' concept is taken from the XML's concept.
            Assert.Equal("XML_" & Numero & ".xml", F.txt_XML_Filename.Text)
            Assert.Equal("PAPELERIA Y ARTICULOS DE OFICINA", F.TxtConcepto.Text)
            Assert.Equal("PedSinInvt/XML/XML_" & Numero & ".xml", Sql("SELECT Ruta FROM rel_pedidos_xml WHERE Pedido = @p0 AND UUID = @p1", Numero, UUID).Rows(0)(0))
            ' .Result blocks until the download ends, and the stored content must still carry the
            ' UUID.
            Dim Blob As Byte() = New ABC_Blobs_2().GetBlobContentAsyncPedidosXML("PedSinInvt/XML/XML_" & Numero & ".xml").Result
            Assert.Contains(UUID, Text.Encoding.UTF8.GetString(Blob))

            ' The file the form opens is identified as the one new *.xml in the temp folder, found
            ' by comparing listings before and after.
            Dim Antes As String() = IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.xml")
            Pulsa(F, "Button2")
            Espera(Function() IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.xml").Length > Antes.Length)
            Dim Abierto As String = IO.Directory.GetFiles(IO.Path.GetTempPath(), "*.xml").Except(Antes).Single()
            Assert.Contains(UUID, IO.File.ReadAllText(Abierto))

            ' Deleting reports the UUID, clears the file name and removes the relation row.
            Pulsa(F, "btnEliminarXML")
            Assert.Contains(UUID, D.Mensajes.Last)
            Assert.Equal("", F.txt_XML_Filename.Text)
            Assert.Empty(Sql("SELECT Id FROM rel_pedidos_xml WHERE Pedido = @p0", Numero).Rows)
        End Using
        ' A hand-written relation row ties the UUID to the first order. Loading the same UUID into
        ' the second order must then be refused and create no row for it.
        Sql("INSERT INTO rel_pedidos_xml (Pedido, Ruta, NombreArchivo, TipoArchivo, UUID) VALUES (@p0, 'x', 'x', 'XML', @p1)", Numero, UUID)
        Using F As frmPedidosSinInv = Modifica(Otro), D As New Dialogos()
            Invoca(F, "CargarXML", Cfdi(UUID), "cfdi.xml", "XML")
            Espera(Function() D.Mensajes.Any(Function(m) m.Contains("ya esta relacionado con el pedido " & Numero)))
            Assert.Contains("ya esta relacionado con el pedido " & Numero, D.Mensajes.Last)
            Assert.Empty(Sql("SELECT Id FROM rel_pedidos_xml WHERE Pedido = @p0", Otro).Rows)
        End Using
    End Sub

    <Fact>
    Public Sub ImportarExcelReemplazaElDetalle()
        Dim Numero As String = PedidoConRenglones()
        Using F As frmPedidosSinInv = Modifica(Numero), D As New Dialogos()
            ' Importing must replace only the detail grid, so the index list keeps its count.
            Dim Lista As Integer = F.Grid.Rows.Count
            Invoca(F, "ImportExcellToDataGridView", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivos", "pedido.xlsx"))
            Assert.Empty(D.Mensajes)
            Assert.Equal(2, F.GridArti.Rows.Count)
            Assert.Equal(Lista, F.Grid.Rows.Count)
            ' The sheet's lines of 2000 and 3000 give (2000 + 3000) * 1.16 = 5800. Aceptar then
            ' saves them.
            Assert.Equal(FormatNumber(5800, 2), F.TxtTotal.Text)
            Pulsa(F, "CmdAceptar")
        End Using
        Assert.Equal({2000D, 3000D}, Sql("SELECT Costo FROM PedidoServicios WHERE Pedido = @p0 ORDER BY Renglon", Numero).AsEnumerable().Select(Function(r) CDec(r(0))).ToArray())
        Assert.Equal(5800D, CDec(Pedido(Numero)("Total")))
    End Sub

    <Fact>
    Public Sub ImprimirMuestraElPedidoYLoMarcaImpreso()
        Dim Numero As String = PedidoConRenglones("SI")
        PRO_SP_ActualizaPedidosComprasSinInv(Glb_Id_Empresa, "MATR", Numero)
        Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos()
            Pulsa(F, "CmdReporte")
            ' The viewer opened by CmdReporte is taken as the last FrmReporte still open.
            Dim Visor As FrmReporte = Application.OpenForms.OfType(Of FrmReporte)().Last()
            Dim Reporte = CType(Visor.Visor.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            ' The report data holds both lines in line order. Printing must also mark EstatusImp
            ' SI in the grid and in the table.
            Assert.Equal({"PAPELERIA", "HONORARIOS"}, Reporte.Datos.AsEnumerable().Select(Function(r) r("DetConcepto").ToString).ToArray())
            Assert.Equal("'EMPRESA DEMO SA DE CV'", Reporte.DataDefinition.FormulaFields("NombreEmpresa").Text)
            Assert.Equal("ADMINISTRADOR", Reporte.Datos.Rows(0)("Comprador"))
            Assert.Equal("SI", F.Grid.CurrentRow.Cells("ColEstatusImp").Value)
            Visor.Close()
        End Using
        Assert.Equal("SI", Pedido(Numero)("EstatusImp"))
    End Sub

    <Fact>
    Public Sub ExportacionMasivaEscribeUnPdfPorPedido()
        Dim Numero As String = PedidoConRenglones("SI")
        PRO_SP_ActualizaPedidosComprasSinInv(Glb_Id_Empresa, "MATR", Numero)
        Dim Carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "pdf_" & Numero)
        IO.Directory.CreateDirectory(Carpeta)
        ' D is built with MsgBoxResult.No. OtraForma answers the folder dialog by writing
        ' selectedPath on the private owner object it holds and returning OK, so the export lands
        ' in Carpeta.
        Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos(MsgBoxResult.No)
            D.OtraForma = Sub(Dlg)
                              Dim Dueno As Object = Dlg.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dlg)
                              Dueno.GetType().GetField("selectedPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Dueno, Carpeta)
                              Dlg.DialogResult = DialogResult.OK
                          End Sub
            Pulsa(F, "BtnGenerarOCMasivo")
            Assert.Contains("exportados exitosamente: 1", D.Mensajes.Last)
        End Using
        ' The file must be named Pedido_ plus the order number and contain a line concept readable
        ' as text.
        Dim Pdf As String = IO.File.ReadAllText(IO.Path.Combine(Carpeta, "Pedido_" & Numero & ".pdf"))
        Assert.Contains("HONORARIOS", Pdf)
        Assert.Equal("SI", Pedido(Numero)("EstatusImp"))
    End Sub

    <Fact>
    Public Sub SolicitudDeAutorizacionYPolizaDesdeLaLista()
        Dim Numero As String = PedidoConRenglones()
        Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos()
            ' The Enviar click is queued with BeginInvoke, so it runs after the request form has
            ' finished opening rather than inside the call that shows it.
            D.OtraForma = Sub(Sol) Sol.BeginInvoke(New Action(Sub() CType(Sol.Controls.Find("CmdEnviar", True)(0), Button).PerformClick()))
            ' The private cell handler gets the ColAutorizado column and the row of the current
            ' cell.
            Invoca(F, "Grid_CellContentClick", F.Grid, New DataGridViewCellEventArgs(F.Grid.Columns("ColAutorizado").Index, F.Grid.CurrentCell.RowIndex))
            Assert.Contains("ha sido enviada", D.Mensajes.Last)
        End Using
        Dim Solicitud As DataRow = Sql("SELECT * FROM Com_SolicitudesAutorizacion WHERE Movimiento = @p0", Numero).Rows(0)
        ' The request goes to CONTROL, and its Id is stored on the order as Id_Autorizacion.
        Assert.Equal("CONTROL", Solicitud("DeptoAutoriza"))
        Assert.Equal(CInt(Solicitud("Id")), CInt(Pedido(Numero)("Id_Autorizacion")))

        ' The order is then authorized and posted, so a click on ColPoliza opens the posting form.
        Sql("UPDATE Pedidos SET Confirmo = 'SI' WHERE Pedido = @p0", Numero)
        PRO_SP_ActualizaPedidosComprasSinInv(Glb_Id_Empresa, "MATR", Numero)
        ' Partidas starts at -1, so the assertion fails if the posting form never opens. The
        ' callback records the grid's row count and closes the form.
        Dim Partidas As Integer = -1
        Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos()
            D.OtraForma = Sub(Pol)
                              Partidas = CType(Pol.Controls.Find("DgvPartidas", True)(0), DataGridView).Rows.Count
                              Pol.Close()
                          End Sub
            Invoca(F, "Grid_CellContentClick", F.Grid, New DataGridViewCellEventArgs(F.Grid.Columns("ColPoliza").Index, F.Grid.CurrentCell.RowIndex))
        End Using
        ' Four lines are expected, the same posting checked in
        ' ActualizarContabilizaElPedidoAutorizado.
        Assert.Equal(4, Partidas)
    End Sub

    <Fact>
    Public Sub ConsultarCancelaYSalir()
        Dim Numero As String = PedidoConRenglones()
        Using F As frmPedidosSinInv = Abre(Numero), D As New Dialogos()
            ' Consulting loads the order on the detail tab with editing disabled. CmdCancela
            ' returns to the index tab and clears the number.
            Pulsa(F, "CmdConsultar")
            Assert.Equal(Numero, F.TxtPedido.Text)
            Assert.Equal(F.TabPedidos, F.SSTab.SelectedTab)
            Assert.False(F.pnl_conceptos_general.Enabled)
            Assert.False(F.TxtCodProveedor.Enabled)
            Pulsa(F, "CmdCancela")
            Assert.Equal(F.TabIndice, F.SSTab.SelectedTab)
            Assert.Equal("", F.TxtPedido.Text)
            ' CmdSalir disposes the form and must leave the shared AccionPedidosSinInv at 0.
            Pulsa(F, "CmdSalir")
            Assert.True(F.IsDisposed)
            Assert.Equal(0, AccionPedidosSinInv)
        End Using
    End Sub

End Class
