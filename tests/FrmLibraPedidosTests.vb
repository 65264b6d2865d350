Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports fenroLix

' Pedidos de combustible y gastos: frmLibraPedidosPorEmpleado con su FrmLibraPedidos embebida.
' Datos: vehiculo 9401 de JUAN PEREZ LOPEZ y 9402 del consejo (DIRECTOR); proveedores 9401 GAS
' PRUEBA y 9402 SI VALE (combustible) y 9403 PAPELERIA (gastos); empleada 9402 ANA RUIZ para
' prestamos; usuario PEDPRU (sucursal MATR, permiso CONFIRMAR_GAS_PRA_OTROS, sin el del consejo).
Public Class FrmLibraPedidosTests
    Implements IDisposable

    ''' <summary>
    ''' The tests open this host form; the FrmLibraPedidos under test is not created directly but
    ''' taken from the host's panel by Abre.
    ''' </summary>
    Private Host As frmLibraPedidosPorEmpleado
    ''' <summary>
    ''' Set only by Abre; Clic, Muestra and Fila all use it, so Abre must run first.
    ''' </summary>
    Private F As FrmLibraPedidos
    ''' <summary>
    ''' Created with each test instance and disposed in Dispose; tests read its Mensajes list, and
    ''' one test sets its OtraForma callback.
    ''' </summary>
    Private ReadOnly D As New Dialogos()

    ''' <summary>
    ''' Runs before each test: it removes the rows these tests create, with details first through a
    ''' subquery on the two vehicles and then their pedidos, and reseeds the fixture described
    ''' above, so each test starts from the same state.
    ''' </summary>
    Public Sub New()
        Inicia()
        Sql("DELETE FROM ActFijos_Pedidosdet WHERE Pedido IN (SELECT Pedido FROM ActFijos_Pedidos WHERE Id_Vehiculo IN (9401, 9402))")
        Sql("DELETE FROM ActFijos_Pedidos WHERE Id_Vehiculo IN (9401, 9402)")
        Sql("DELETE FROM ActFijos_Vehiculo WHERE id_vehiculo IN (9401, 9402)")
        Sql("DELETE FROM ProveedorCombustible WHERE Id_Proveedor BETWEEN 9401 AND 9403")
        Sql("DELETE FROM Proveedores WHERE Id_Proveedor BETWEEN 9401 AND 9403")
        Sql("DELETE FROM Nom_Empleados WHERE Id_Empleado IN (9401, 9402)")
        Sql("DELETE FROM Nom_Rel_Emp_Emp WHERE id_empleado IN (9401, 9402)")
        Sql("DELETE FROM Nom_Puestos WHERE Id_Puesto = 9401")
        Sql("DELETE FROM Gob_Usuarios WHERE Usuario = 'PEDPRU'")
        Sql("DELETE FROM Gob_Gruposdet WHERE Grupo = 'PEDPRU'")
        Sql("DELETE FROM alm.Articulos WHERE Articulo = 'ART-PED'")
        ' JUAN (9401) drives vehicle 9401 and is the user's employee; ANA has an empty second
        ' surname and is expected in the loan combo as "ANA RUIZ"; both hold puesto 9401, CHOFER.
        Sql("INSERT INTO Nom_Empleados (Id_Empleado, Nombre, App, Apm, Id_Puesto) VALUES (9401, 'JUAN', 'PEREZ', 'LOPEZ', 9401), (9402, 'ANA', 'RUIZ', '', 9401)")
        Sql("INSERT INTO Nom_Rel_Emp_Emp (id_empleado, id_empresa, Estatus) VALUES (9401, '1', 1), (9402, '1', 1)")
        Sql("INSERT INTO Nom_Puestos (Id_Puesto, descripcion) VALUES (9401, 'CHOFER')")
        Sql("INSERT INTO ActFijos_Vehiculo (id_vehiculo, Id_Empresa, Id_Sucursal, Id_Empleado, matricula, EsConsejo) VALUES (9401, '1', 'MATR', 9401, 'ABC123', 0)")
        ' Vehicle 9402 has no employee, only a conductor text, and is flagged EsConsejo; it is
        ' expected to be hidden without the consejo permission and listed with DIRECTOR as
        ' responsible when that permission is present.
        Sql("INSERT INTO ActFijos_Vehiculo (id_vehiculo, Id_Empresa, Id_Sucursal, conductor, EsConsejo) VALUES (9402, '1', 'MATR', 'DIRECTOR', 1)")
        ' Two combustible providers and one GASTOS provider, so switching the pedido type changes
        ' which names the provider filter lists.
        Sql("INSERT INTO ProveedorCombustible (Id_Empresa, Id_Proveedor, nombre, Tipo) VALUES ('1', 9401, 'GAS PRUEBA', 'COMBUSTIBLE'), ('1', 9402, 'SI VALE', 'COMBUSTIBLE'), ('1', 9403, 'PAPELERIA', 'GASTOS')")
        Sql("INSERT INTO Proveedores (Id_Empresa, Proveedor, Id_Proveedor, Nombre) VALUES ('1', 9401, 9401, 'GAS PRUEBA'), ('1', 9402, 9402, 'SI VALE'), ('1', 9403, 9403, 'PAPELERIA')")
        Sql("INSERT INTO Gob_Usuarios (Id, Usuario, Nombre, Grupo, Id_Empresa_Default, TipoPerfil, Id_Empleado, TipoSucursales) VALUES (9401, 'PEDPRU', 'PRUEBA', 'PEDPRU', '1', 'INCLUYENTE', 9401, '1')")
        ' The group grants sucursal MATR and the permission that the double-click confirm relies
        ' on; there is no FORMA row, and the first part of the combo test expects Editar enabled
        ' in that state.
        Sql("INSERT INTO Gob_Gruposdet (Grupo, Tipo, Elemento) VALUES ('PEDPRU', 'SUCURSAL', 'MATR'), ('PEDPRU', 'PERMISO', 'CONFIRMAR_GAS_PRA_OTROS')")
        ' Glb_Usuario is global, so Dispose must restore it or later tests in the same process
        ' would run as PEDPRU.
        Glb_Usuario = "PEDPRU"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Host is Nothing when a test never opened the form; Dispose follows Close so the form's
        ' controls are released too.
        If Host IsNot Nothing Then Host.Close() : Host.Dispose()
        D.Dispose()
        ' Both globals return to the admin values on every run, although only one test changes
        ' Glb_TipoPerfil; the table rows stay behind until the next constructor deletes them.
        Glb_Usuario = "ADMIN"
        Glb_TipoPerfil = "ADMINISTRADOR"
    End Sub

    ' Abre la forma como el arranque y toma la FrmLibraPedidos que embebe.
    Private Sub Abre()
        Host = New frmLibraPedidosPorEmpleado
        Host.Show()
        ' The host is expected to embed the form as the first control of PanelBody once shown;
        ' CType throws if anything else is there.
        F = CType(Host.PanelBody.Controls(0), FrmLibraPedidos)
    End Sub

    ' Pedido de la lista (vehiculo 9401 salvo que se diga), de hoy.
    Private Sub Pedido(ByVal Clave As String, ByVal Proveedor As Integer, ByVal Real As Double, Optional ByVal Vehiculo As Integer = 9401, Optional ByVal Km As Integer = 1000)
        ' Every call gets COMBUSTIBLE, CAPTURA, today, sucursal MATR, 40 litres requested and
        ' concept CARGA; a Real of 0 is what the list test expects to be highlighted, and the
        ' default Km 1000 is what the create test reads as the previous odometer.
        Sql("INSERT INTO ActFijos_Pedidos (Id_Empresa, Pedido, Tipo, Estatus, Fecha, Id_Vehiculo, Id_Sucursal, Proveedor, NombreSolicitante, CantidadSolicitada, CantidadReal, Concepto, Kilometraje) " &
            "VALUES ('1', @p0, 'COMBUSTIBLE', 'CAPTURA', @p1, @p2, 'MATR', @p3, 'JUAN PEREZ LOPEZ', 40, @p4, 'CARGA', @p5)", Clave, Date.Today, Vehiculo, Proveedor, Real, Km)
    End Sub

    Private Sub Clic(ByVal Nombre As String)
        ' Find searches all nested containers and the first match is clicked; when nothing
        ' matches, the empty array makes the (0) index throw.
        CType(F.Controls.Find(Nombre, True)(0), Button).PerformClick()
    End Sub

    ' Lanza el evento del control (OnClick, OnLeave ...) como lo haria el usuario.
    Private Shared Sub Evento(ByVal C As Control, ByVal Metodo As String)
        ' Invokes the protected On* method declared on Control with EventArgs.Empty, so it fits
        ' methods with a single EventArgs parameter and works on any control, not only buttons
        ' that have PerformClick.
        GetType(Control).GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {EventArgs.Empty})
    End Sub

    Private Sub Muestra()
        ' Filtering is what loads dgvGeneral; until it runs the list is empty, which the delete
        ' test relies on.
        F.btnFiltrarPedido.PerformClick()
    End Sub

    ' Selecciona en la lista el pedido dado.
    Private Function Fila(ByVal Clave As String) As DataGridViewRow
        For Each R As DataGridViewRow In F.dgvGeneral.Rows
            If R.Cells("ColPedido").Value.ToString = Clave Then
                ' Setting CurrentCell selects the pedido, and Editar, Consultar, Eliminar and
                ' Finalizar act on that current row, so the tests call Fila right before them.
                F.dgvGeneral.CurrentCell = R.Cells("ColPedido")
                Return R
            End If
        Next
        ' Nothing means the pedido is not listed, which the filter tests assert directly.
        Return Nothing
    End Function

    Private Function Textos(ByVal Cbo As ComboBox) As List(Of String)
        ' GetItemText returns each item as the combo displays it, so the tests compare shown text
        ' and not the underlying items.
        Return Enumerable.Range(0, Cbo.Items.Count).Select(Function(i) Cbo.GetItemText(Cbo.Items(i))).ToList()
    End Function

    <Fact>
    Public Sub AbrirLlenaLosCombosYElPerfilIncluyenteLimitaLosBotones()
        Abre()
        ' The order matters: index 2 of this list is GASTOS, which the type-change test sets by
        ' index.
        Assert.Equal({"COMBUSTIBLE", "CONSUMOS", "GASTOS", "SERVICIOS"}, Textos(F.cmbTipoPedido))
        Assert.Equal({"CAPTURA", "ACTUALIZAD", "CONFIRMADO"}, Textos(F.cmbEstatusConsulta))
        Assert.Equal("TODAS", F.cmblFiltroSucursal.Text)
        Assert.Contains("MATR", Textos(F.cmblFiltroSucursal))
        ' The first two vehicle entries are placeholders; real vehicles show as id plus the
        ' employee's full name.
        Assert.Equal({"SELECCIONAR", "NO AUTORIZADO"}, Textos(F.cmbFiltroVehiculo).Take(2))
        Assert.Contains("9401 JUAN PEREZ LOPEZ", Textos(F.cmbFiltroVehiculo))
        Assert.Contains("GAS PRUEBA", Textos(F.cmbFiltroProveedor))
        ' PAPELERIA is a GASTOS provider, so it is left out under the initial pedido type.
        Assert.DoesNotContain("PAPELERIA", Textos(F.cmbFiltroProveedor))
        Assert.Contains("ANA RUIZ", Textos(F.cmbPrestamo))
        Assert.True(Host.btnVehiculoEditar.Enabled)
        Host.Close()

        ' The flags pair Nuevo with Crear, Modificar with Editar, Consultar with Consultar and
        ' Eliminar with Eliminar; the row takes effect when the form is opened again.
        Sql("INSERT INTO Gob_Gruposdet (Grupo, Tipo, Elemento, Nuevo, Modificar, Consultar, Eliminar) VALUES ('PEDPRU', 'FORMA', 'frmLibraPedidosPorEmpleado', 1, 0, 1, 0)")
        ' The value is lower case with a trailing space, yet the buttons are still expected to
        ' follow the FORMA flags, so the profile must be recognised regardless of case and
        ' padding.
        Glb_TipoPerfil = "incluyente "
        Abre()
        Assert.True(Host.BtnCrear.Enabled)
        Assert.False(Host.btnVehiculoEditar.Enabled)
        Assert.True(Host.BtnConsultar.Enabled)
        Assert.False(Host.BtnFlotaEliminar.Enabled)
    End Sub

    <Fact>
    Public Sub MostrarListaLosPedidosYPintaLosQueNoTienenCantidadReal()
        ' TP1 has no real amount, TP2 has 30 litres, and TP3 belongs to the consejo vehicle 9402.
        Pedido("TP1", 9401, 0)
        Pedido("TP2", 9401, 30)
        Pedido("TP3", 9401, 30, 9402)
        Abre()
        Muestra()
        Assert.NotNull(Fila("TP1"))
        ' CHOFER is reached through vehicle 9401's employee and that employee's puesto.
        Assert.Equal("CHOFER", Fila("TP2").Cells("ColPuesto").Value)
        Assert.Null(Fila("TP3"))
        ' Only the pedido whose CantidadReal is 0 gets this background colour.
        Assert.Equal(Color.FromArgb(248, 215, 218), Fila("TP1").DefaultCellStyle.BackColor)
        Assert.NotEqual(Color.FromArgb(248, 215, 218), Fila("TP2").DefaultCellStyle.BackColor)

        ' Con CARGA_COMBUSTIBLE_CONSEJO solo los vehiculos del consejo, con su conductor.
        Sql("INSERT INTO Gob_Gruposdet (Grupo, Tipo, Elemento) VALUES ('PEDPRU', 'PERMISO', 'CARGA_COMBUSTIBLE_CONSEJO')")
        Muestra()
        Assert.Null(Fila("TP1"))
        ' Vehicle 9402 has no employee, so its responsible column shows the conductor text.
        Assert.Equal("DIRECTOR", Fila("TP3").Cells("ColResponsable").Value)
    End Sub

    <Fact>
    Public Sub CrearYGuardarUnaSolicitudValidaCadaCampo()
        Pedido("TP1", 9401, 30)
        Abre()
        ' The vehicle is chosen before Crear, and Crear fills the previous odometer from TP1's
        ' 1000 km.
        VOficina.SeleccionarValorconTexto(F.cmbFiltroVehiculo, "9401 JUAN PEREZ LOPEZ")
        Host.BtnCrear.PerformClick()
        Assert.True(Host.btnvehiculoGuardar.Visible)
        Assert.Equal("1000", F.txtOdometroAnterior.Text)
        ' The saves below fail in a fixed order: empty odometer, concepto, cantidad solicitada,
        ' proveedor, then an odometer below the previous reading; each step fixes one field to
        ' reach the next message.
        F.txtVehiculoOdometro.Text = ""
        Host.btnvehiculoGuardar.PerformClick()
        Assert.Contains("odometro", D.Mensajes.Last())
        F.txtVehiculoOdometro.Text = "900"
        F.TxtConcepto.Text = ""
        Host.btnvehiculoGuardar.PerformClick()
        Assert.Contains("concepto", D.Mensajes.Last())
        F.TxtConcepto.Text = "CARGA SEMANAL"
        Host.btnvehiculoGuardar.PerformClick()
        Assert.Contains("cantidad solicitada", D.Mensajes.Last())
        F.txtCantSolicitada.Text = "40"
        Host.btnvehiculoGuardar.PerformClick()
        Assert.Contains("Proveedor", D.Mensajes.Last())
        VOficina.SeleccionarValorconTexto(F.cmbCombustibleProveedor, "GAS PRUEBA")
        Host.btnvehiculoGuardar.PerformClick()
        Assert.Contains("odómetro actual", D.Mensajes.Last())
        ' 900 is below the previous 1000, and after five rejections no pedido besides TP1 exists
        ' for the vehicle.
        Assert.Empty(Sql("SELECT * FROM ActFijos_Pedidos WHERE Id_Vehiculo = 9401 AND Pedido <> 'TP1'").Rows)
        F.txtVehiculoOdometro.Text = "1200"
        Host.btnvehiculoGuardar.PerformClick()
        ' The form chooses the new key, so the row is found by excluding TP1; solicitant name and
        ' sucursal come from the vehicle and its employee, not from typed fields.
        Dim P As DataRow = Sql("SELECT * FROM ActFijos_Pedidos WHERE Id_Vehiculo = 9401 AND Pedido <> 'TP1'").Rows(0)
        Assert.Equal("CAPTURA", P("Estatus"))
        Assert.Equal(1200, CDbl(P("Kilometraje")))
        Assert.Equal(40, CDbl(P("CantidadSolicitada")))
        Assert.Equal(9401, CInt(P("Proveedor")))
        Assert.Equal("JUAN PEREZ LOPEZ", P("NombreSolicitante"))
        Assert.Equal("MATR", P("Id_Sucursal"))
        Assert.NotNull(Fila(P("Pedido").ToString))
        ' The form returns to browse mode with the new pedido listed and Crear visible again.
        Assert.True(Host.BtnCrear.Visible)
    End Sub

    <Fact>
    Public Sub PrestamoHabilitaElEmpleadoYSeGuardaConLaSolicitud()
        Abre()
        VOficina.SeleccionarValorconTexto(F.cmbFiltroVehiculo, "9401 JUAN PEREZ LOPEZ")
        Host.BtnCrear.PerformClick()
        ' The loan combo stays disabled until Prestamo is checked.
        Assert.False(F.cmbPrestamo.Enabled)
        F.chkPrestamo.Checked = True
        Assert.True(F.cmbPrestamo.Enabled)
        VOficina.SeleccionarValorconTexto(F.cmbPrestamo, "ANA RUIZ")
        F.txtVehiculoOdometro.Text = "500"
        F.TxtConcepto.Text = "VIAJE"
        F.txtCantSolicitada.Text = "20"
        VOficina.SeleccionarValorconTexto(F.cmbCombustibleProveedor, "GAS PRUEBA")
        ' No earlier pedido exists for the vehicle in this test, so 500 km is accepted as the
        ' first reading.
        Host.btnvehiculoGuardar.PerformClick()
        Dim P As DataRow = Sql("SELECT * FROM ActFijos_Pedidos WHERE Id_Vehiculo = 9401").Rows(0)
        ' With a loan the borrower replaces the driver: her id goes to Id_EmpleadoPrestamo and her
        ' name to NombreSolicitante.
        Assert.Equal(9402, CInt(P("Id_EmpleadoPrestamo")))
        Assert.Equal("ANA RUIZ", P("NombreSolicitante"))
    End Sub

    ' SI VALE abre la pestana XML: se registra un CFDI, se guarda y vuelve en el siguiente Editar.
    <Fact>
    Public Sub EditarRegistraUnCfdiYLoGuarda()
        ' Provider 9402 is SI VALE, which makes Editar open the XML tab.
        Pedido("TP1", 9402, 0)
        Dim Ruta As String = Path.Combine(Path.GetTempPath(), "cfdi_ped.xml")
        ' Worked numbers: SubTotal 862.07 plus TotalImpuestosTrasladados 137.93 gives Total
        ' 1000.00, and the single concepto carries 40 units at a rate of 0.160000.
        File.WriteAllText(Ruta, "<?xml version=""1.0"" encoding=""utf-8""?><cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" SubTotal=""862.07"" Total=""1000.00"">" &
            "<cfdi:Conceptos><cfdi:Concepto ClaveProdServ=""15101514"" Cantidad=""40"" Descripcion=""MAGNA""><cfdi:Impuestos><cfdi:Traslados><cfdi:Traslado Impuesto=""002"" TasaOCuota=""0.160000"" TipoFactor=""Tasa""/></cfdi:Traslados></cfdi:Impuestos></cfdi:Concepto></cfdi:Conceptos>" &
            "<cfdi:Impuestos TotalImpuestosTrasladados=""137.93""><cfdi:Traslados><cfdi:Traslado Impuesto=""002"" TasaOCuota=""0.160000"" TipoFactor=""Tasa""/></cfdi:Traslados></cfdi:Impuestos></cfdi:Comprobante>")
        Abre()
        Muestra()
        Fila("TP1")
        Host.btnVehiculoEditar.PerformClick()
        Assert.Same(F.TabXML, F.SSTAB.SelectedTab)
        F.txtComprobante.Text = Ruta
        Clic("BtnRegistroComporbacion")
        ' The total comes from the Total attribute and the real quantity from the concepto's
        ' Cantidad, both shown with two decimals.
        Assert.Equal("1,000.00", F.TxtTotal.Text)
        Assert.Equal("40.00", F.txtCantReal.Text)
        Host.btnvehiculoGuardar.PerformClick()
        Assert.True(Host.BtnCrear.Visible)
        ' This local D hides the Dialogos field for the rest of the method.
        Dim D As DataRow = Sql("SELECT * FROM ActFijos_Pedidosdet WHERE Pedido = 'TP1'").Rows(0)
        ' Stored mapping: Articulo from ClaveProdServ, Importe from SubTotal, Subtotal from Total,
        ' impuesto from the tax total, Iva as the rate times 100 (0.16 gives 16), and Xml holding
        ' the document text.
        Assert.Equal("15101514", D("Articulo"))
        Assert.Equal(862.07, CDbl(D("Importe")))
        Assert.Equal(1000, CDbl(D("Subtotal")))
        Assert.Equal(137.93, CDbl(D("impuesto")))
        Assert.Equal(16, CInt(D("Iva")))
        Assert.Contains("MAGNA", D("Xml").ToString)
        ' The header's CantidadReal takes the 40 read from the XML.
        Assert.Equal(40, CDbl(Sql("SELECT CantidadReal FROM ActFijos_Pedidos WHERE Pedido = 'TP1'").Rows(0)(0)))

        ' Reopening shows the saved detail row with its Ver link, so the XML is loaded back from
        ' the table.
        Fila("TP1")
        Host.btnVehiculoEditar.PerformClick()
        Assert.Equal(1, F.GridArti.Rows.Count)
        Assert.Equal("Ver", F.GridArti.Rows(0).Cells("ColVerXML").Value)
    End Sub

    ' Otro proveedor abre la pestana Ticket: se agregan dos tickets con imagen, se quita el primero
    ' y se agrega otro; se guardan numerados 1, 2.
    <Fact>
    Public Sub EditarAgregaYQuitaTicketsYLosGuarda()
        Pedido("TP1", 9401, 0)
        Abre()
        Muestra()
        Fila("TP1")
        Host.btnVehiculoEditar.PerformClick()
        ' Provider 9401 is not SI VALE, so Editar opens the Ticket tab instead.
        Assert.Same(F.TabTicket, F.SSTAB.SelectedTab)
        For Each Folio As String In {"77", "78", "79"}
            ' Each ticket gets a fresh image, 25 litres and a total of 500 before Agregar.
            F.imgTicket.Image = New Bitmap(4, 4)
            F.txtCantidad.Text = "25"
            F.txtTotalTicket.Text = "500"
            F.TxtFolioTicket.Text = Folio
            Clic("cmdAgregarDet")
            ' Checks run only after the second ticket: two rows give 1000, removing row 0 (folio
            ' 77) leaves 500, and folio 79 then brings the total back to 1000.
            If Folio <> "78" Then Continue For
            Assert.Equal("1,000.00", F.TxtTotal.Text)
            F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells("ColArticulo")
            Clic("cmdQuitarDet")
            Assert.Equal("500.00", F.TxtTotal.Text)
        Next
        Host.btnvehiculoGuardar.PerformClick()
        Dim D As DataTable = Sql("SELECT * FROM ActFijos_Pedidosdet WHERE Pedido = 'TP1' ORDER BY Renglon")
        ' After the removal, Renglon is renumbered from 1 while folios 78 and 79 keep their
        ' values; the image is stored as bytes.
        Assert.Equal({1, 2}, D.Rows.Cast(Of DataRow).Select(Function(R) CInt(R("Renglon"))))
        Assert.Equal({78, 79}, D.Rows.Cast(Of DataRow).Select(Function(R) CInt(R("FolioTicket"))))
        Assert.NotEmpty(CType(D.Rows(0)("Ticket"), Byte()))
        Dim P As DataRow = Sql("SELECT CantidadReal, Total FROM ActFijos_Pedidos WHERE Pedido = 'TP1'").Rows(0)
        ' The header sums the remaining tickets: 2 × 25 = 50 litres and 2 × 500 = 1000.
        Assert.Equal(50, CDbl(P("CantidadReal")))
        Assert.Equal(1000, CDbl(P("Total")))
    End Sub

    ' Un guardado que falla no se da por bueno: la forma sigue en Editar.
    <Fact>
    Public Sub GuardarFallidoSeQuedaEnEdicion()
        Pedido("TP1", 9401, 0)
        Abre()
        Muestra()
        Fila("TP1")
        Host.btnVehiculoEditar.PerformClick()
        ' Deleting the pedido after Editar opened it makes the save fail.
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido = 'TP1'")
        Host.btnvehiculoGuardar.PerformClick()
        Assert.Contains("no existe", D.Mensajes.Last())
        ' The save button and detail panel stay visible, so what was typed is kept for another
        ' try.
        Assert.True(Host.btnvehiculoGuardar.Visible)
        Assert.True(F.PanelDetalle.Visible)
    End Sub

    ' Consultar muestra el pedido sin editar; Ver XML y Ver Ticket escriben lo guardado.
    <Fact>
    Public Sub ConsultarMuestraElPedidoYAbreSuXmlYSuTicket()
        Pedido("TP1", 9401, 25)
        Dim Imagen As Byte() = {1, 2, 3}
        ' One detail row with XML text, a small image and a Subtotal of 500, which Consultar is
        ' expected to show as the total.
        Sql("INSERT INTO ActFijos_Pedidosdet (Pedido, Renglon, Articulo, Descripcion, Cantidad, Importe, impuesto, Subtotal, Xml, Ticket, FolioTicket, fechaCarga) " &
            "VALUES ('TP1', 1, '15101514', 'MAGNA', 25, 431, 69, 500, '<cfdi/>', @p0, 77, @p1)", Imagen, Date.Today)
        Abre()
        Muestra()
        Fila("TP1")
        Host.BtnConsultar.PerformClick()
        ' Consultar disables the data group, so nothing can be edited.
        Assert.False(F.gbdatosPedido.Enabled)
        Assert.Equal("500.00", F.TxtTotal.Text)
        ' Both files are expected under the Personal special folder, joined with a backslash.
        Dim Docs As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Dim Abrir As MethodInfo = GetType(FrmLibraPedidos).GetMethod("GridArti_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells("ColVerXML")
        ' The handler is private and reached by reflection; the column index in the event args
        ' decides what is written, the XML text or the ticket bytes.
        Abrir.Invoke(F, {F.GridArti, New DataGridViewCellEventArgs(F.GridArti.CurrentCell.ColumnIndex, 0)})
        Assert.Equal("<cfdi/>", File.ReadAllText(Docs & "\XML.XML"))
        F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells("ColVerTicket")
        Abrir.Invoke(F, {F.GridArti, New DataGridViewCellEventArgs(F.GridArti.CurrentCell.ColumnIndex, 0)})
        ' The ticket file must hold exactly the stored bytes.
        Assert.Equal(Imagen, File.ReadAllBytes(Docs & "\Ticket.JPG"))
    End Sub

    ' Con la lista vacia Eliminar y Finalizar no hacen nada. Eliminar borra; Finalizar Solicitud
    ' pasa a ACTUALIZAD; doble clic (con permiso) confirma.
    <Fact>
    Public Sub EliminarFinalizarYConfirmar()
        Pedido("TP1", 9401, 0)
        Pedido("TP2", 9401, 0)
        Pedido("TP3", 9401, 0)
        Abre()
        ' Before Muestra the list has no rows, so both buttons must do nothing and show no
        ' message.
        Host.BtnFlotaEliminar.PerformClick()
        F.BtnFinalizarSolicitud.PerformClick()
        Assert.Empty(D.Mensajes)
        Muestra()
        Fila("TP1")
        Host.BtnFlotaEliminar.PerformClick()
        Assert.Empty(Sql("SELECT * FROM ActFijos_Pedidos WHERE Pedido = 'TP1'").Rows)
        Assert.Null(Fila("TP1"))
        Fila("TP2")
        F.BtnFinalizarSolicitud.PerformClick()
        Fila("TP3")
        ' OnCellDoubleClick is protected on DataGridView, so reflection raises the grid's
        ' CellDoubleClick for the current row, the one Fila just selected.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.dgvGeneral, {New DataGridViewCellEventArgs(0, F.dgvGeneral.CurrentCell.RowIndex)})
        Assert.Equal("ACTUALIZAD", Sql("SELECT Estatus FROM ActFijos_Pedidos WHERE Pedido = 'TP2'").Rows(0)(0))
        Assert.Equal("CONFIRMADO", Sql("SELECT Estatus FROM ActFijos_Pedidos WHERE Pedido = 'TP3'").Rows(0)(0))
    End Sub

    ' La lupa abre el selector; al salir de la clave se llenan existencia, pedida, costo y rangos.
    <Fact>
    Public Sub BuscarArticuloLlenaSusDatosYRevisaElCostoMaximo()
        ' Stock is 50 with 12 already ordered, the average cost is 100 and the maximum cost is 0.
        Sql("INSERT INTO alm.Articulos (Articulo, Nombre, Existencia, CantidadPedida, CostoPromedio, CostoMinimo, CostoMaximo) VALUES ('ART-PED', 'ACEITE MOTOR', 50, 12, 100, 80, 0)")
        Abre()
        ' The callback receives the selector form, selects the ART-PED row and accepts, as a user
        ' would.
        D.OtraForma = Sub(Sel)
                          Dim S As frmSelArticulo = CType(Sel, frmSelArticulo)
                          For Each R As DataGridViewRow In S.DgvArticulos.Rows
                              If R.Cells("Articulo").Value.ToString = "ART-PED" Then S.DgvArticulos.CurrentCell = R.Cells("Articulo")
                          Next
                          S.CmdAceptar.PerformClick()
                      End Sub
        ' The search control is found by name as a plain Control, and OnClick exists on every
        ' Control, so Evento is used instead of PerformClick.
        Evento(F.Controls.Find("BtnBuscarArticulo", True)(0), "OnClick")
        Assert.Equal("ART-PED", F.TxtCodigoArticulo.Text)
        Assert.Equal("ACEITE MOTOR", F.TxtNombreArticulo.Text)
        ' Available quantity is stock minus ordered, 50 − 12 = 38, and the importe takes the
        ' average cost of 100.
        Assert.Equal("38", F.txtDisponible.Text)
        Assert.Equal("100", F.txtImporte.Text)
        ' For this article the last message must mention the maximum cost.
        Assert.Contains("Costo Maximo", D.Mensajes.Last())
        F.TxtNombreArticulo.Text = ""
        ' Leaving the code box looks the article up again by its code and refills the cleared
        ' name.
        Evento(F.TxtCodigoArticulo, "OnLeave")
        Assert.Equal("ACEITE MOTOR", F.TxtNombreArticulo.Text)
    End Sub

    <Fact>
    Public Sub CambiarElTipoCargaSusProveedoresYColumnas()
        Abre()
        ' Index 2 is GASTOS, so the provider list reloads with GASTOS providers and the grid shows
        ' concepts instead of litres.
        F.cmbTipoPedido.SelectedIndex = 2
        Assert.Contains("PAPELERIA", Textos(F.cmbFiltroProveedor))
        Assert.DoesNotContain("GAS PRUEBA", Textos(F.cmbFiltroProveedor))
        Assert.True(F.dgvGeneral.Columns("ColConcepto").Visible)
        Assert.False(F.dgvGeneral.Columns("ColLTS").Visible)
    End Sub

End Class
