Imports fenroLix

''' <summary>
''' Each test calls Datos itself, and Dispose removes the TR pedidos, both vehicles and the employee
''' afterwards.
''' </summary>
Public Class FrmLibraReporteRendimientoTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido LIKE 'TR%'")
        Sql("DELETE FROM ActFijos_Vehiculo WHERE id_vehiculo IN (9201, 9202)")
        Sql("DELETE FROM Nom_Empleados WHERE Id_Empleado = 9201")
    End Sub

    ' Vehiculo 9201 del empleado 9201 con tres cargas: 10,000 km (sin anterior), 10,400 km con 40 L
    ' y 10,700 km con 25 L; y un vehiculo 9202 con una carga.
    Private Sub Datos()
        Inicia()
        ' Old rows are deleted first, so a run that stopped before Dispose leaves no duplicates.
        Sql("DELETE FROM ActFijos_Pedidos WHERE Pedido LIKE 'TR%'")
        Sql("DELETE FROM ActFijos_Vehiculo WHERE id_vehiculo IN (9201, 9202)")
        Sql("DELETE FROM Nom_Empleados WHERE Id_Empleado = 9201")
        Sql("INSERT INTO Nom_Empleados (Id_Empleado, Nombre, App, Apm) VALUES (9201, 'RAUL', 'RENDON', 'RIOS')")
        ' Vehicle 9202 belongs to employee 1, so choosing RAUL ties only to 9201.
        Sql("INSERT INTO ActFijos_Vehiculo (id_vehiculo, Id_Empresa, Id_Empleado, matricula, conductor) VALUES (9201, '1', 9201, 'RND-9201', 'RAUL RENDON'), (9202, '1', 1, 'RND-9202', 'OTRO')")
        ' Each entry holds pedido, vehicle, date, km and litres; the insert takes them in a
        ' different order, and the litres fill both the requested and the real amount.
        Dim Cargas = {New Object() {"TR1", 9201, New Date(2031, 2, 1), 10000, 30}, New Object() {"TR2", 9201, New Date(2031, 2, 8), 10400, 40},
                      New Object() {"TR3", 9201, New Date(2031, 2, 15), 10700, 25}, New Object() {"TR4", 9202, New Date(2031, 2, 9), 500, 10}}
        For Each C In Cargas
            Sql("INSERT INTO ActFijos_Pedidos (Pedido, Id_Empresa, Tipo, Estatus, Fecha, Id_Vehiculo, Proveedor, Concepto, Kilometraje, CantidadSolicitada, CantidadReal) VALUES (@p0, '1', 'COMBUSTIBLE', 'CAPTURA', @p1, @p2, 0, 'CARGA', @p3, @p4, @p4)", C(0), C(2), C(1), C(3), C(4))
        Next
    End Sub

    Private Function Abre() As FrmLibraReporteRendimiento
        Dim F As New FrmLibraReporteRendimiento
        F.Show()
        ' The range leaves out TR1, so TR1 only provides the earlier reading for TR2, while TR2,
        ' TR3 and TR4 fall inside.
        F.dtFechaInicio.Value = New Date(2031, 2, 5)
        F.dtFechaFin.Value = New Date(2031, 2, 28)
        Return F
    End Function

    ' Elegir al empleado con el raton (Mono da MouseDown, no MouseClick, en la lista) selecciona su vehiculo.
    <Fact>
    Public Sub AbrirLlenaVehiculosYEmpleadoEligeSuVehiculo()
        Datos()
        Dim F As FrmLibraReporteRendimiento = Abre()
        ' Index 0 is the SELECCIONAR placeholder, and vehicles are listed by matricula.
        Assert.Equal("SELECCIONAR", F.cmbVehiculo.Text)
        Assert.True(F.cmbVehiculo.FindStringExact("RND-9201") > 0)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.cmbEmpleado, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        VOficina.SeleccionarValorconTexto(F.cmbEmpleado, "RAUL RENDON RIOS")
        Assert.Equal("RND-9201", F.cmbVehiculo.Text)
        F.Close()
    End Sub

    ' Distancia desde la lectura anterior del vehiculo (aun fuera del rango) y km por litro.
    <Fact>
    Public Sub MostrarCalculaDistanciaYRendimiento()
        Datos()
        Using D As New Dialogos()
            Dim F As FrmLibraReporteRendimiento = Abre()
            VOficina.SeleccionarValorconTexto(F.cmbVehiculo, "RND-9201")
            F.btnMostrar.PerformClick()
            ' TR1 is outside the range, so only TR2 and TR3 are listed, yet TR2 still gets TR1's
            ' 10,000 km as its previous reading.
            Assert.Equal(2, F.dgvReporte.Rows.Count)
            Dim R As DataGridViewRow = F.dgvReporte.Rows(0)
            Assert.Equal("TR2", R.Cells("ColPedido").Value)
            Assert.Equal(CDbl(10000).ToString("N2") & " Km", R.Cells("ColkmAnterior").Value)
            ' TR2: 10,400 − 10,000 = 400 km over 40 L gives 10 km/L; TR3: 10,700 − 10,400 = 300 km
            ' over 25 L gives 12. The expected strings use the same N2 format, so they follow the
            ' current culture.
            Assert.Equal(CDbl(400).ToString("N2") & " Km", R.Cells("ColDistancia").Value)
            ' Val reads the leading number of the cell text, so any unit written after it is
            ' ignored.
            Assert.Equal(10, Val(R.Cells("ColRendimiento").Value))
            Assert.Equal(CDbl(300).ToString("N2") & " Km", F.dgvReporte.Rows(1).Cells("ColDistancia").Value)
            Assert.Equal(12, Val(F.dgvReporte.Rows(1).Cells("ColRendimiento").Value))
            ' The vehicle column is hidden while a single vehicle is chosen.
            Assert.False(F.CoVehiculo.Visible)
            ' With SELECCIONAR the report is not limited to one vehicle, so TR4 from vehicle 9202
            ' appears.
            VOficina.SeleccionarValorconTexto(F.cmbVehiculo, "SELECCIONAR")
            F.btnMostrar.PerformClick()
            Assert.Contains(F.dgvReporte.Rows.Cast(Of DataGridViewRow), Function(X) CStr(X.Cells("ColPedido").Value) = "TR4")
            Assert.Empty(D.Mensajes)
            F.dtFechaInicio.Value = New Date(2031, 3, 1)
            F.dtFechaFin.Value = New Date(2031, 3, 2)
            F.btnMostrar.PerformClick()
            ' Single also shows that no message was raised earlier in the test.
            Assert.Equal("No se encontraron Registros para mostrar", D.Mensajes.Single())
            F.btnSalir.PerformClick()
            ' Salir must dispose the form, not only hide it.
            Assert.True(F.IsDisposed)
        End Using
    End Sub

End Class
