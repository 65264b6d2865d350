Imports System.Reflection
Imports fenroLix

''' <summary>
''' Each test builds its own provider through Datos with a distinct id from 9101 to 9109, so tests
''' never see each other's rows, and Dispose clears that whole range after every test.
''' </summary>
Public Class FrmLibraConciliaCombustibleTests
    Implements IDisposable

    ' Al terminar cada prueba borra sus proveedores 9101-9109, sus pedidos y movimientos.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Detail rows are removed before their pedido headers, and portal movements before the
        ' provider, so no child row is left pointing at a removed parent; the 'TC91%' pattern
        ' matches the keys "TC9101" to "TC9109" that Datos builds.
        Sql("DELETE FROM ActFijos_Pedidosdet WHERE Pedido LIKE 'TC91%'")
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido LIKE 'TC91%'")
        Sql("DELETE FROM ActFijos_PortalCombustible WHERE Id_Proveedor BETWEEN 9101 AND 9109")
        Sql("DELETE FROM ProveedorCombustible WHERE Id_Proveedor BETWEEN 9101 AND 9109")
    End Sub

    ''' <summary>
    ''' Datos stamps every row with this one day, and Abre sets both ends of the filter range to it.
    ''' </summary>
    Private Shared ReadOnly Dia As New Date(2031, 1, 10)

    ' Proveedor de combustible Prov con un pedido (una partida por cada litros de Pedidos, folio de
    ' ticket 1, 2 ...) y un movimiento del portal por cada litros de Portal (folio Prov*10+1 ...), del dia Dia.
    Private Sub Datos(ByVal Prov As Integer, ByVal Pedidos() As Double, ByVal Portal() As Double)
        Inicia()
        ' The pedido key is "TC" plus the provider id, so 9104 gives "TC9104"; FolioPedido
        ' rebuilds the same key.
        Dim Pedido As String = "TC" & Prov
        ' This provider's old rows are cleared first, so a run that stopped before Dispose cannot
        ' leave duplicates; the order is again detail before header.
        Sql("DELETE FROM ActFijos_Pedidosdet WHERE Pedido = @p0", Pedido)
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido = @p0", Pedido)
        Sql("DELETE FROM ActFijos_PortalCombustible WHERE Id_Proveedor = @p0", Prov)
        Sql("DELETE FROM ProveedorCombustible WHERE Id_Proveedor = @p0", Prov)
        Sql("INSERT INTO ProveedorCombustible (id_empresa, Id_Proveedor, nombre, Tipo) VALUES ('1', @p0, @p1, 'COMBUSTIBLE')", Prov, "GASOLINERA " & Prov)
        Sql("INSERT INTO ActFijos_Pedidos (Pedido, Id_Empresa, Tipo, Estatus, Fecha, Id_Vehiculo, Proveedor, Concepto, Kilometraje, CantidadSolicitada, CantidadReal) VALUES (@p0, '1', 'COMBUSTIBLE', 'CAPTURA', @p1, 0, @p2, 'CARGA', 0, 0, 0)", Pedido, Dia, Prov)
        For i As Integer = 0 To Pedidos.Length - 1
            ' @p1 fills both Renglon and FolioTicket, so partida i+1 has ticket folio i+1 and
            ' FolioPedido(Prov, 1) reads the first partida; Subtotal is litres times 20.
            Sql("INSERT INTO ActFijos_Pedidosdet (Pedido, Renglon, FolioTicket, Cantidad, Subtotal, fechaCarga) VALUES (@p0, @p1, @p1, @p2, @p3, @p4)", Pedido, i + 1, Pedidos(i), Pedidos(i) * 20, Dia)
        Next
        For i As Integer = 0 To Portal.Length - 1
            ' Folio is Prov*10+i+1 and Movimiento is "MOV" plus it, so for 9104 the movements are
            ' 91041 ("MOV91041") and 91042; Total is litres*20+100, so 52.5 litres gives 1150 and
            ' 40 litres gives 900.
            Sql("INSERT INTO ActFijos_PortalCombustible (Id_Empresa, Folio, Movimiento, Fecha, Id_Proveedor, Litros, Total) VALUES ('1', @p0, @p1, @p2, @p3, @p4, @p5)", Prov * 10 + i + 1, "MOV" & (Prov * 10 + i + 1), Dia, Prov, Portal(i), Portal(i) * 20 + 100)
        Next
    End Sub

    ' La forma abierta con el proveedor Prov y el dia Dia en los filtros, ya refrescada.
    Private Function Abre(ByVal Prov As Integer) As FrmLibraConciliaCombustible
        Dim F As New FrmLibraConciliaCombustible
        ' Show raises the form's Load, so the provider combo is filled before it is searched by
        ' display text.
        F.Show()
        VOficina.SeleccionarValorconTexto(F.cmbProveedor, "GASOLINERA " & Prov)
        F.dtFechaInicio.Value = Dia
        F.dtFechaFin.Value = Dia
        F.CmdRefrescar.PerformClick()
        Return F
    End Function

    ' Doble clic en el renglon Renglon de la rejilla (GridPedidos o GridPortal).
    Private Sub Marca(ByVal F As FrmLibraConciliaCombustible, ByVal Rejilla As DataGridView, ByVal Renglon As Integer)
        ' The current cell and the event args point at the same row and column 1, so the handler
        ' sees one consistent selection whichever of the two it reads.
        Rejilla.CurrentCell = Rejilla.Rows(Renglon).Cells(1)
        ' The private handler is found by name, the grid's Name plus "_CellDoubleClick", so this
        ' works only while each grid's Name matches its handler; if none matches, GetMethod
        ' returns Nothing and Invoke throws.
        F.GetType().GetMethod(Rejilla.Name & "_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Rejilla, New DataGridViewCellEventArgs(1, Renglon)})
    End Sub

    Private Function FolioPedido(ByVal Prov As Integer, ByVal FolioTicket As Integer) As Object
        ' Folio_conc is DBNull while the partida is pending; the tests either check it with
        ' IsDBNull or compare it with the portal side's folio.
        Return Sql("SELECT Folio_conc FROM ActFijos_Pedidosdet WHERE Pedido = @p0 AND FolioTicket = @p1", "TC" & Prov, FolioTicket).Rows(0)(0)
    End Function

    Private Function FolioPortal(ByVal Folio As Integer) As Object
        ' A portal folio such as 91042 is unique per provider and row because of how Datos numbers
        ' it, so the folio alone identifies the movement.
        Return Sql("SELECT Folio_conc FROM ActFijos_PortalCombustible WHERE Folio = @p0", Folio).Rows(0)(0)
    End Function

    ' Sin renglones, conciliar no hace nada y refrescar no deja lectores (ni sus conexiones) abiertos.
    <Fact>
    Public Sub AbrirLlenaProveedoresYConciliarSinSeleccionNoFalla()
        ' Empty arrays still insert the provider and a pedido header, so the provider appears in
        ' the combo while both grids load nothing.
        Datos(9101, {}, {})
        Using D As New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9101)
            ' Index 0 is the SELECCIONAR placeholder, so a real provider must sit at an index
            ' above 0.
            Assert.Equal(0, F.cmbProveedor.FindStringExact("SELECCIONAR"))
            Assert.True(F.cmbProveedor.FindStringExact("GASOLINERA 9101") > 0)
            Assert.Equal("0", F.Txt_LtsPedidos.Text)
            F.Cmd_Conciliar.PerformClick()
            Assert.Empty(D.Mensajes)
            Dim Antes As Integer = Abiertas()
            For i As Integer = 1 To 3
                F.CmdRefrescar.PerformClick()
            Next
            ' The count may grow by at most two over three refreshes; leaving one behind per
            ' refresh, three in all, fails the test.
            Assert.True(Abiertas() < Antes + 3)
            F.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RefrescarCargaPendientesYTotales()
        ' Two partidas of 40 and 12.5 litres are set against one 52.5-litre movement.
        Datos(9102, {40, 12.5}, {52.5})
        Using D As New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9102)
            Assert.Empty(D.Mensajes)
            Assert.Equal(2, F.GridPedidos.Rows.Count)
            Assert.Equal(1, F.GridPortal.Rows.Count)
            Assert.Equal("MOV91021", F.GridPortal.Rows(0).Cells("Col_Registroc").Value)
            ' 40 + 12.5 = 52.5 litres on the pedido side; the portal total is 52.5*20+100 = 1150.
            Assert.Equal("52.5", F.lblTotalLtsPedidos.Text)
            Assert.Equal("1150", F.lblTotalPortal.Text)
            Assert.Equal("2", F.lblNumRegPedidos.Text)
            F.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DobleClicMarcaYDesmarca()
        Datos(9103, {40}, {40})
        Using New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9103)
            Marca(F, F.GridPedidos, 0)
            Marca(F, F.GridPortal, 0)
            ' After one row is marked on each side, Txt_LtsPedidos holds the marked 40 litres and
            ' Txt_TotalPortal the movement's total, 40*20+100 = 900.
            Assert.Equal("SI", F.GridPedidos.Rows(0).Cells("Col_ConciliarP").Value)
            Assert.Equal("40", F.Txt_LtsPedidos.Text)
            Assert.Equal("900", F.Txt_TotalPortal.Text)
            ' A second double click on the same row toggles it off: the mark becomes an empty
            ' string and the litres return to 0.
            Marca(F, F.GridPedidos, 0)
            Assert.Equal("", F.GridPedidos.Rows(0).Cells("Col_ConciliarP").Value)
            Assert.Equal("0", F.Txt_LtsPedidos.Text)
            F.Close()
        End Using
    End Sub

    ' Litros distintos se rechazan; iguales reciben un folio comun, salen de pendientes y se ven
    ' bajo ese folio en los conciliados.
    <Fact>
    Public Sub ConciliarSoloConLitrosIguales()
        ' One 40-litre partida is set against movements of 35 litres (folio 91041) and 40 litres
        ' (folio 91042).
        Datos(9104, {40}, {35, 40})
        Using D As New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9104)
            Marca(F, F.GridPedidos, 0)
            Marca(F, F.GridPortal, 0)
            F.Cmd_Conciliar.PerformClick()
            Assert.Contains("no coincide", D.Mensajes.Last())
            ' The rejected pairing of 40 with 35 writes nothing, so the partida keeps a null
            ' folio.
            Assert.True(IsDBNull(FolioPedido(9104, 1)))
            ' The marks survive the rejection: this double click unmarks the 35-litre row and the
            ' next one marks the 40-litre row.
            Marca(F, F.GridPortal, 0)
            Marca(F, F.GridPortal, 1)
            F.Cmd_Conciliar.PerformClick()
            Dim Folio As Object = FolioPedido(9104, 1)
            Assert.Equal(Folio, FolioPortal(91042))
            Assert.True(IsDBNull(FolioPortal(91041)))
            ' The reconciled partida leaves the pending grid, which is now empty, while the
            ' 35-litre movement stays listed.
            Assert.Equal(0, F.GridPedidos.Rows.Count)
            Assert.Equal(1, F.GridPortal.Rows.Count)
            Assert.Equal("0", F.Txt_LtsPedidos.Text)
            F.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FolioMuestraLosConciliadosDeEseFolio()
        ' There are two matching pairs, 30/30 and 20/20, but only the first pair is conciliated.
        Datos(9105, {30, 20}, {30, 20})
        Using New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9105)
            Marca(F, F.GridPedidos, 0)
            Marca(F, F.GridPortal, 0)
            F.Cmd_Conciliar.PerformClick()
            Dim Folio As Object = FolioPedido(9105, 1)
            ' With chkMovconciliados on and the folio typed in, refresh lists the rows under that
            ' folio instead of pending ones: one pedido row keyed "TC9105" and one 30-litre
            ' movement, without the 20/20 pair.
            F.chkMovconciliados.Checked = True
            F.txtFolioCon.Text = CStr(Folio)
            F.CmdRefrescar.PerformClick()
            Assert.Equal(1, F.GridPedidos.Rows.Count)
            Assert.Equal("TC9105", F.GridPedidos.Rows(0).Cells("Col_RegistroP").Value)
            Assert.Equal(1, F.GridPortal.Rows.Count)
            Assert.Equal("30", F.lblTotalLtsPortal.Text)
            F.Close()
        End Using
    End Sub

    ' Con CONCILIACION_FORZADA = SI un lado puede ir vacio (movimiento sin litros); sin ella no.
    <Fact>
    Public Sub ForzadaPermiteUnLadoVacio()
        ' With no partidas and one 0-litre movement, the pedido side of any selection is empty.
        Datos(9106, {}, {0})
        Using D As New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9106)
            Marca(F, F.GridPortal, 0)
            F.Cmd_Conciliar.PerformClick()
            Assert.Contains("ningún registro en Pedidos", D.Mensajes.Last())
            Try
                ' The parameter change takes effect on the next click without reopening the form;
                ' Finally puts back NO even if the click throws, because Parametros lies outside
                ' this provider's rows and Dispose never resets it.
                Sql("UPDATE Parametros SET Valor = 'SI' WHERE Parametro = 'CONCILIACION_FORZADA'")
                F.Cmd_Conciliar.PerformClick()
            Finally
                Sql("UPDATE Parametros SET Valor = 'NO' WHERE Parametro = 'CONCILIACION_FORZADA'")
            End Try
            ' The check runs after the reset and reads what the forced conciliation stored.
            Assert.False(IsDBNull(FolioPortal(91061)))
            F.Close()
        End Using
    End Sub

    ' Un renglon que ya tiene folio se rechaza y nada de la seleccion queda conciliado.
    <Fact>
    Public Sub ConciliarRechazaRenglonYaConciliado()
        Datos(9107, {25}, {25})
        Using D As New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9107)
            Marca(F, F.GridPedidos, 0)
            Marca(F, F.GridPortal, 0)
            ' The folio is written to the table after the rows were marked, so the grid still
            ' shows the movement as pending; the rejection shows the stored value is checked at
            ' conciliation time.
            Sql("UPDATE ActFijos_PortalCombustible SET Folio_conc = -1 WHERE Folio = 91071")
            F.Cmd_Conciliar.PerformClick()
            Assert.Contains("ya esta conciliado", D.Mensajes.Last())
            Assert.True(IsDBNull(FolioPedido(9107, 1)))
            ' After the rejection the marked pedido litres also return to 0.
            Assert.Equal("0", F.Txt_LtsPedidos.Text)
            F.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticaConciliaElParDelMismoProveedorYLitros()
        ' 33.3 litres appears on both sides and 10 only on the pedido side, so partida 1 and
        ' movement 91081 form the only pair.
        Datos(9108, {33.3, 10}, {33.3})
        Using D As New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9108)
            F.btnconautomatica.PerformClick()
            Assert.False(IsDBNull(FolioPedido(9108, 1)))
            Assert.Equal(FolioPedido(9108, 1), FolioPortal(91081))
            Assert.True(IsDBNull(FolioPedido(9108, 2)))
            Assert.Equal(1, F.GridPedidos.Rows.Count)
            Assert.Contains("Se conciliaron", D.Mensajes.Last())
            F.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SeleccionarVehiculoLimpiaYSalirCierra()
        Datos(9109, {15}, {15})
        Using New Dialogos()
            Dim F As FrmLibraConciliaCombustible = Abre(9109)
            ' Activating vehicle selection empties both grids and resets the litre total to "0".
            F.btnActivaVehiculo.PerformClick()
            Assert.Equal(0, F.GridPedidos.Rows.Count)
            Assert.Equal(0, F.GridPortal.Rows.Count)
            Assert.Equal("0", F.lblTotalLtsPedidos.Text)
            F.CmdSalir.PerformClick()
            ' Salir must close and dispose the form, not only hide it.
            Assert.True(F.IsDisposed)
        End Using
    End Sub

End Class
