Imports fenroLix

''' <summary>
''' Tests for the fuel-request modification form, run against the database. Each test rebuilds order
''' TM1 through Abre. Dispose deletes every row the tests insert, so a rerun starts from the same
''' state.
''' </summary>
Public Class FrmModificarSolicitudcombustibleTests
    Implements IDisposable

    ''' <summary>
    ''' Runs after each test. The modification table is cleared as well as the order table, because
    ''' a successful Modificar writes its reason rows there, and ModificarDesdeLaListaDePedidos
    ''' asserts an exact count of them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido = 'TM1'")
        Sql("DELETE FROM ActFijos_PedidosModificacion WHERE Pedido = 'TM1'")
        Sql("DELETE FROM ActFijos_Vehiculo WHERE id_vehiculo = 9311")
        Sql("DELETE FROM ProveedorCombustible WHERE Id_Proveedor IN (9301, 9302)")
    End Sub

    ' Solicitud TM1 del proveedor 9301 y la forma abierta como la abre FrmLibraPedidos (Modificar).
    Private Function Abre() As FrmModificarSolicitudcombustible
        ' The deletes before the inserts make Abre repeatable even when an earlier run stopped
        ' before Dispose.
        Inicia()
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido = 'TM1'")
        Sql("DELETE FROM ActFijos_PedidosModificacion WHERE Pedido = 'TM1'")
        Sql("DELETE FROM ProveedorCombustible WHERE Id_Proveedor IN (9301, 9302)")
        ' Two providers are needed so the modify test can switch the combo from GAS UNO (9301) to
        ' GAS DOS (9302) and see Proveedor change in the row.
        Sql("INSERT INTO ProveedorCombustible (id_empresa, Id_Proveedor, nombre, Tipo) VALUES ('1', 9301, 'GAS UNO', 'COMBUSTIBLE'), ('1', 9302, 'GAS DOS', 'COMBUSTIBLE')")
        ' The order starts with vehicle 0 and status ACTUALIZAD. ModificarDesdeLaListaDePedidos
        ' later attaches vehicle 9311 and today's date before filtering the list.
        Sql("INSERT INTO ActFijos_Pedidos (Pedido, Id_Empresa, Tipo, Estatus, Fecha, Id_Vehiculo, Proveedor, Concepto, Kilometraje, CantidadSolicitada, CantidadReal) VALUES ('TM1', '1', 'COMBUSTIBLE', 'ACTUALIZAD', '2031-03-01', 0, 9301, 'CARGA', 1000, 30, 30)")
        ' The labels and text boxes are filled before Show. The load that Show triggers then has
        ' lblProveedor to pick the combo entry, which the first test checks.
        Dim F As New FrmModificarSolicitudcombustible
        F.lblTipoPedido.Text = "COMBUSTIBLE"
        F.txtSolicitud.Text = "TM1"
        F.lblProveedor.Text = "GAS UNO"
        F.txtOdometro.Text = "1000"
        F.txtLitros.Text = "30"
        F.TxtConcepto.Text = "CARGA"
        F.DpFecha.Value = New Date(2031, 3, 1)
        F.Show()
        Return F
    End Function

    <Fact>
    Public Sub AbrirSeleccionaElProveedorDelPedido()
        Dim F As FrmModificarSolicitudcombustible = Abre()
        Assert.Equal("GAS UNO", F.cmbProveedor.Text)
        ' Cancel is expected to close and dispose the form, not just hide it.
        F.btnCancelar.PerformClick()
        Assert.True(F.IsDisposed)
    End Sub

    ' Cada campo vacio (o litros que no son numero) se rechaza con su mensaje; completo, la
    ' solicitud cambia y la razon queda.
    <Fact>
    Public Sub ModificarValidaYGuardaLaCorreccion()
        ' Every click is judged only by the last captured message, so the validation order
        ' matters: reason first, then provider, then liters.
        Dim F As FrmModificarSolicitudcombustible = Abre()
        Using D As New Dialogos()
            F.txtRazon.Text = ""
            F.btnModificarpedido.PerformClick()
            Assert.Contains("alguna razon", D.Mensajes.Last())
            ' Index 0 counts as no provider chosen, as the "alguna Proveedor" message shows.
            F.cmbProveedor.SelectedIndex = 0
            F.btnModificarpedido.PerformClick()
            Assert.Contains("alguna Proveedor", D.Mensajes.Last())
            VOficina.SeleccionarValorconTexto(F.cmbProveedor, "GAS DOS")
            ' With a reason and a provider already set, "abc" fails only the liters check.
            F.txtLitros.Text = "abc"
            F.btnModificarpedido.PerformClick()
            Assert.Contains("Cantidad en litros", D.Mensajes.Last())
            F.txtLitros.Text = "45"
            F.txtOdometro.Text = "1250"
            F.TxtConcepto.Text = "CARGA CORREGIDA"
            F.DpFecha.Value = New Date(2031, 3, 2)
            F.txtRazon.Text = "LITROS MAL CAPTURADOS"
            F.btnModificarpedido.PerformClick()
        End Using
        ' The row should now show liters 30 → 45, kilometers 1000 → 1250, date 1 → 2 March 2031,
        ' and provider 9301 → 9302.
        Dim P As DataRow = Sql("SELECT Proveedor, CantidadSolicitada, Kilometraje, Fecha, Concepto FROM ActFijos_Pedidos WHERE Pedido = 'TM1'").Rows(0)
        Assert.Equal(9302, CInt(P("Proveedor")))
        Assert.Equal(45, CDbl(P("CantidadSolicitada")))
        Assert.Equal(1250, CDbl(P("Kilometraje")))
        Assert.Equal(New Date(2031, 3, 2), CDate(P("Fecha")))
        Assert.Equal("CARGA CORREGIDA", P("Concepto"))
        ' Opcion = 1 is the reason row from the Solicitud path. The Comprobacion path in the next
        ' test is expected to write an Opcion = 2 row.
        Assert.Equal("LITROS MAL CAPTURADOS", Sql("SELECT Razon FROM ActFijos_PedidosModificacion WHERE Pedido = 'TM1' AND Opcion = 1").Rows(0)(0))
        F.Close()
    End Sub

    ' Desde la lista de pedidos (vehiculo del consejo 9311): Modificar con Solicitud abre esta forma con
    ' el pedido; con Comprobacion el pedido regresa a captura y queda la correccion.
    <Fact>
    Public Sub ModificarDesdeLaListaDePedidos()
        ' Abre is used here only to reset the provider and order rows; its form is closed at once.
        Abre().Close()
        Sql("DELETE FROM ActFijos_Vehiculo WHERE id_vehiculo = 9311")
        Sql("INSERT INTO ActFijos_Vehiculo (id_vehiculo, Id_Empresa, Id_Sucursal, conductor, EsConsejo) VALUES (9311, '1', 'MATR', 'GERENTE', 1)")
        Sql("UPDATE ActFijos_Pedidos SET Id_Vehiculo = 9311, Fecha = @p0 WHERE Pedido = 'TM1'", Date.Today)
        Dim Abierta As String = ""
        Using D As New Dialogos()
            ' The lambda receives the form the list opens. It records the order and provider
            ' shown, then cancels, so no modal form is left open.
            D.OtraForma = Sub(Fm)
                              Dim M As FrmModificarSolicitudcombustible = CType(Fm, FrmModificarSolicitudcombustible)
                              Abierta = M.txtSolicitud.Text & " " & M.cmbProveedor.Text
                              M.btnCancelar.PerformClick()
                          End Sub
            Dim Host As New frmLibraPedidosPorEmpleado
            Host.Show()
            ' The host puts FrmLibraPedidos as the first control of PanelBody.
            Dim F As FrmLibraPedidos = CType(Host.PanelBody.Controls(0), FrmLibraPedidos)
            F.cmbEstatusConsulta.Text = "ACTUALIZAD"
            F.btnFiltrarPedido.PerformClick()
            ' Modificar acts on the grid's current cell, so the loop moves it to TM1's row.
            For Each R As DataGridViewRow In F.dgvGeneral.Rows
                If R.Cells("ColPedido").Value.ToString = "TM1" Then F.dgvGeneral.CurrentCell = R.Cells("ColPedido")
            Next
            F.btnModificarpedido.PerformClick()
            Assert.Equal("TM1 GAS UNO", Abierta)
            ' With Comprobacion checked, the same button does not open the form. Instead the order
            ' goes back to CAPTURA, as asserted below.
            F.rbComprobacion.Checked = True
            F.btnModificarpedido.PerformClick()
            Host.Close()
        End Using
        Assert.Equal("CAPTURA", Sql("SELECT Estatus FROM ActFijos_Pedidos WHERE Pedido = 'TM1'").Rows(0)(0))
        Assert.Equal(1, Sql("SELECT * FROM ActFijos_PedidosModificacion WHERE Pedido = 'TM1' AND Opcion = 2").Rows.Count)
    End Sub

End Class
