Imports System.IO
Imports System.Reflection
Imports fenroLix

' Pedidos de compra inter compañias: abrir, listar y buscar; ciclo del pedido; facturas,
' renglones, autorizacion e impresion.
Public Class FrmPedComp_InterCiasTests

    Public Sub New()
        Ayudas.Inicia()
    End Sub

    ' Abre la forma como el arranque y la muestra (Load); devuelve los mensajes que salieron.
    Private Function Abre(ByRef F As FrmPedComp_InterCias) As List(Of String)
        Using D As New Dialogos()
            F = New FrmPedComp_InterCias()
            F.Show()
            Application.DoEvents()
            Return D.Mensajes
        End Using
    End Function

    ' Oprime un boton privado de la forma (los de la barra y de la busqueda son Private).
    Private Sub Clic(ByVal F As Form, ByVal Boton As String)
        CType(F.GetType().GetProperty(Boton, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub Abrir_LlenaCombosYMuestraSoloElIndice()
        Dim F As FrmPedComp_InterCias = Nothing
        Dim Mensajes = Abre(F)
        Assert.Empty(Mensajes)
        Assert.True(F.cboProveedor.Items.Count > 0)
        Assert.Equal("TODAS", F.CboSucursalConsulta.Text)
        Assert.Equal(1, F.SSTab.TabPages.Count)
        Assert.Equal("TabIndice", F.SSTab.TabPages(0).Name)
        F.Dispose()
    End Sub

    ' Refrescar lista los pedidos inter compañias de la empresa, acotados por los filtros.
    <Fact>
    Public Sub Refrescar_ListaLosPedidosInterCiasSegunFiltros()
        Sql("DELETE FROM Pedidos WHERE Pedido IN ('ICT001', 'ICT002', 'ICT003')")
        Sql("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Pedido, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Estatus, CentroGastos, Intercia, Fum, Id_Usuario) VALUES " &
            "('1','MATRIZ','ICT001','UNICO',NOW(),'300','C00001','1','TALLER','1','X','PEDIDO','A','Captura','MATRIZ',1,NOW(),'ADMIN')," &
            "('1','MATRIZ','ICT002','RESURTIDO',NOW(),'300','000000','1','TALLER','1','X','ORDEN','B','Actualizad','MATRIZ',1,NOW(),'ADMIN')," &
            "('1','MATRIZ','ICT003','UNICO',NOW(),'300','C00001','1','TALLER','1','X','PEDIDO','C','Captura','MATRIZ',0,NOW(),'ADMIN')")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Dim Pedidos = Function() F.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("ColPedido").Value)).Where(Function(P) P.StartsWith("ICT")).OrderBy(Function(P) P).ToArray()
        Using D As New Dialogos()
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT001", "ICT002"}, Pedidos())
            F.CboEstatusConsulta.Text = "ACTUALIZAD"
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT002"}, Pedidos())
            F.CboEstatusConsulta.Text = "TODOS"
            F.txt_Id_ClienteConsulta.Text = "C00001"
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT001"}, Pedidos())
            F.txt_Id_ClienteConsulta.Text = ""
            F.CboFiltrar.Text = "PEDIDO"
            F.TxtFiltro.Text = "ICT002"
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT002"}, Pedidos())
            Assert.Empty(D.Mensajes)
        End Using
        F.Dispose()
    End Sub

#Region "Facturas, renglones, logistica, autorizacion, impresion y reportes (intercias9)"

    ' Un pedido Actualizad de hoy con dos renglones (sus numeros empiezan con IC9T).
    Private Function PedidoDePrueba(ByVal Pedido As String) As String
        For Each T As String In {"Pedidos", "PedidosDet", "PedidosRelFact", "Com_SolicitudesAutorizacion"}
            Sql("DELETE FROM " & T & If(T = "Com_SolicitudesAutorizacion", " WHERE Movimiento = @p0", " WHERE Pedido = @p0"), Pedido)
        Next
        Sql("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Pedido, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Estatus, EstatusImp, Confirmo, CentroGastos, LimiteCompras, Intercia, Articulos, Cantidad, Subtotal, Impuestos, Total, Costo, ImpIva, Fum, Id_Usuario) " &
            "VALUES ('1','MATRIZ',@p0,'UNICO',CURDATE(),'300','C00001','1','TALLER','1','X','ORDEN','PRUEBA','Actualizad','NO','PENDIENTE','','GENERAL',1,2,6,900,144,1044,900,144,NOW(),'ADMIN')", Pedido)
        Sql("INSERT INTO PedidosDet (Id_Empresa, Id_Sucursal, Id_Sucursal1, Pedido, Renglon, Articulo, RecPed, Pedida, CantPendiente, Costo, ImpIva, CostoNeto) VALUES " &
            "('1','MATRIZ','MATRIZ',@p0,1,'ART-001','X',4,4,100,16,100), ('1','MATRIZ','MATRIZ',@p0,2,'ART-002','X',2,2,250,40,250)", Pedido)
        Return Pedido
    End Function

    ' Lista el pedido (Refrescar con su numero) y deja la celda actual en su renglon, columna Columna.
    Private Sub Lista(ByVal F As FrmPedComp_InterCias, ByVal Pedido As String, Optional ByVal Columna As String = "ColPedido")
        F.CboFiltrar.Text = "PEDIDO"
        F.TxtFiltro.Text = Pedido
        Clic(F, "CmdRefrescar")
        Dim R As DataGridViewRow = F.Grid.Rows.Cast(Of DataGridViewRow).First(Function(X) CStr(X.Cells("ColPedido").Value) = Pedido)
        F.Grid.CurrentCell = R.Cells(Columna)
    End Sub

    ' Llama el manejador privado de la forma (clic en una celda de Rejilla).
    Private Sub ClicCelda(ByVal F As Form, ByVal Manejador As String, ByVal Rejilla As DataGridView)
        F.GetType().GetMethod(Manejador, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Rejilla, New DataGridViewCellEventArgs(Rejilla.CurrentCell.ColumnIndex, Rejilla.CurrentCell.RowIndex)})
    End Sub

    ' El visor abierto cuyo titulo o reporte contiene Texto: las filas que muestra.
    Private Function Visor(ByVal Texto As String) As DataTable
        Dim V = Application.OpenForms.OfType(Of FrmReporte).Last(Function(X) X.Text.Contains(Texto))
        Return CType(V.Visor.Grid.DataSource, DataTable)
    End Function

    ' Dos facturas relacionadas y una quitada: la que queda conserva su fecha; los totales siguen.
    <Fact>
    Public Sub Facturas_RelacionaDosYQuitaUna()
        Dim Pedido = PedidoDePrueba("IC9T01")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Lista(F, Pedido)
            Clic(F, "CmdConsultar")
            F.SSTab.SelectedTab = F.TabReferencias
            For Each Fac In {"FA-1", "FA-2"}
                F.txt_Factura.Text = Fac
                F.txtSubtotalFact.Text = If(Fac = "FA-1", "500", "300")
                F.TotalesFactura()
                Clic(F, "btnAgregaFact")
            Next
            Assert.Equal("928.00", F.txtTotalesFacturas.Text)
            F.GridFacturas.CurrentCell = F.GridFacturas.Rows(0).Cells(1)
            Clic(F, "btnElminaFact")
            Assert.Empty(D.Mensajes)
        End Using
        Assert.Equal(1, F.GridFacturas.Rows.Count)
        Assert.Equal("FA-2", CStr(F.GridFacturas.Rows(0).Cells("ColFactura").Value))
        Assert.False(IsDBNull(F.GridFacturas.Rows(0).Cells("ColFechaFact").Value))
        Assert.Equal("348.00", F.txtTotalesFacturas.Text)
        Dim Fila = Sql("SELECT Factura, Iva, Total_Factura FROM PedidosRelFact WHERE Pedido = @p0", Pedido).Rows
        Assert.Equal(1, Fila.Count)
        Assert.Equal(348D, CDec(Fila(0)("Total_Factura")))
        F.Dispose()
    End Sub

    ' El boton de estatus de un renglon cambia su estatus y cantidad del pedido en pantalla.
    <Fact>
    Public Sub EstatusDelRenglon_CambiaEstatusYCantidad()
        Dim Pedido = PedidoDePrueba("IC9T02")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            D.OtraForma = Sub(Dlg)
                              Dim C = CType(Dlg, frmCambiaEstatusPedArt)
                              Assert.Equal(Pedido, C.TxtPedido.Text)
                              C.cboEstatusArticulo.Text = "FALTA PRODUCTO"
                              C.TxtCantidadNueva.Text = "3"
                              C.CmdAceptar.PerformClick()
                          End Sub
            Lista(F, Pedido)
            Clic(F, "CmdConsultar")
            F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells("ColEstatusMercancia")
            ClicCelda(F, "GridArti_CellContentClick", F.GridArti)
            Assert.Empty(D.Mensajes)
        End Using
        Assert.Equal("FALTA PRODUCTO", CStr(F.GridArti.Rows(0).Cells("ColEstatusMercancia").Value))
        Dim R = Sql("SELECT EstatusMercancia, Pedida FROM PedidosDet WHERE Pedido = @p0 AND Renglon = 1", Pedido).Rows(0)
        Assert.Equal(3D, CDec(R("Pedida")))
        Assert.Equal(800D, CDec(Sql("SELECT Subtotal FROM Pedidos WHERE Pedido = @p0", Pedido).Rows(0)(0)))
        F.Dispose()
    End Sub

    ' Logistica muestra los registros del pedido; Ver detalle lo abre solo para consulta.
    <Fact>
    Public Sub Logistica_MuestraLosRegistrosDelPedido()
        Dim Pedido = PedidoDePrueba("IC9T03")
        Sql("DELETE FROM Prov.LogisticaPedidos WHERE Pedido = @p0", Pedido)
        Sql("INSERT INTO Prov.LogisticaPedidos (Pedido, Fecha, Estatus, Comentarios) VALUES (@p0, NOW(), 'EN TRANSITO', 'SALIO DE PLANTA')", Pedido)
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Dim Registros As Integer = -1
        Using D As New Dialogos()
            D.OtraForma = Sub(Dlg)
                              Registros = CType(Dlg, frmInfoLogisticaPedidoPoveedor).DgvLogistica.Rows.Count
                              Dlg.Close()
                          End Sub
            Lista(F, Pedido)
            Clic(F, "CmdConsultar")
            F.SSTab.SelectedTab = F.TabArticulos
            Clic(F, "btnInfoLogistica")
            Clic(F, "btnInfoLogisticaDet")
            Assert.Empty(D.Mensajes)
        End Using
        Assert.Equal(1, Registros)
        Assert.Equal(8, CInt(AccionPedidos))
        Assert.Equal(Pedido, F.TxtPedido.Text)
        F.Dispose()
    End Sub

    ' La columna Autorizado de un pedido PENDIENTE envia la solicitud de autorizacion.
    <Fact>
    Public Sub Autorizacion_EnviaLaSolicitud()
        Dim Pedido = PedidoDePrueba("IC9T04")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            ' El clic fuera del reloj de Dialogos: el aviso que sale despues lo cierra el reloj.
            D.OtraForma = Sub(Dlg) Dlg.BeginInvoke(New Action(AddressOf CType(Dlg, FrmComSolicitaAutorizacion).CmdEnviar.PerformClick))
            Lista(F, Pedido, "ColAutorizado")
            ClicCelda(F, "Grid_CellContentClick", F.Grid)
            Assert.Contains(D.Mensajes, Function(M) M.Contains("ha sido enviada"))
        End Using
        Dim R = Sql("SELECT S.Total, S.Documento, S.Id_Sucursal, P.Id_Autorizacion FROM Com_SolicitudesAutorizacion S INNER JOIN Pedidos P ON P.Id_Autorizacion = S.Id WHERE P.Pedido = @p0", Pedido).Rows
        Assert.Equal(1, R.Count)
        Assert.Equal("UNICO", R(0)("Documento"))
        Assert.True(ExisteComSolicitudAutorizacion(Pedido, "Pedidos", "AUTORIZACION"))
        F.Dispose()
    End Sub

    ' Imprimir muestra el pedido en el visor y lo marca impreso; reimprimir pide supervisor.
    <Fact>
    Public Sub Imprimir_MuestraElPedidoYLaReimpresionPideSupervisor()
        Dim Pedido = PedidoDePrueba("IC9T05")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Dim Permisos As New List(Of String)
        Using D As New Dialogos()
            D.OtraForma = Sub(Dlg)
                              Dim S = CType(Dlg, frmSupervisor)
                              Permisos.Add(S.txtPermisoAutorizacion.Text)
                              S.CmdCancelar.PerformClick()
                          End Sub
            Lista(F, Pedido, "ColEstatusImp")
            ClicCelda(F, "Grid_CellContentClick", F.Grid)
            Assert.Empty(D.Mensajes)
            Dim Filas = Visor(Pedido)
            Assert.Equal(2, Filas.Rows.Count)
            Assert.Equal("ART-002", Filas.Rows(1)("Articulo"))
            Assert.Equal("SI", CStr(F.Grid.CurrentRow.Cells("ColEstatusImp").Value))
            Assert.Equal("SI", DameValorPedido(Pedido, "ESTATUSIMP"))
            Clic(F, "CmdReporte")
            Assert.Equal({"REIMP_PEDINV"}, Permisos.ToArray())
            Assert.Contains(D.Mensajes, Function(M) M.Contains("Reimpresion"))
        End Using
        For Each V In Application.OpenForms.OfType(Of FrmReporte).ToList()
            V.Dispose()
        Next
        F.Dispose()
    End Sub

    ' Los reportes resumido y detallado muestran los pedidos de los filtros (uno por pedido o por renglon).
    <Fact>
    Public Sub Reportes_ResumidoYDetalladoMuestranLosPedidosDeLosFiltros()
        Dim Pedido = PedidoDePrueba("IC9T06")
        Dim Fuera = PedidoDePrueba("IC9T07")
        Sql("UPDATE Pedidos SET Fecha = CURDATE() - INTERVAL 5 DAY WHERE Pedido = @p0", Fuera)
        Dim Dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(Dir, "Reportes"))
            Dir = Path.GetDirectoryName(Dir.TrimEnd("/"c))
        Loop
        GlbRutaAccesoReportes = Path.Combine(Dir, "Reportes") & "/"
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            F.DpFechaIni.Value = Today.AddDays(-1)
            Clic(F, "CmdReporteResumido")
            Dim Res = Visor("Resumido").Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Pedido"))).ToList()
            Clic(F, "CmdReporteDetallado")
            Dim Det = Visor("Detallado").Rows.Cast(Of DataRow).Where(Function(R) CStr(R("Pedido")) = Pedido).Select(Function(R) CStr(R("Articulo"))).ToArray()
            Assert.Empty(D.Mensajes.Where(Function(M) Not M.StartsWith("Deseas")))
            Assert.Contains(Pedido, Res)
            Assert.DoesNotContain(Fuera, Res)
            Assert.Equal({"ART-001", "ART-002"}, Det)
        End Using
        For Each V In Application.OpenForms.OfType(Of FrmReporte).ToList()
            V.Dispose()
        Next
        F.Dispose()
    End Sub

#End Region

End Class
