Imports System.IO
Imports System.Reflection
Imports fenroLix

' Pedidos de compra inter compañias: abrir, listar y buscar; ciclo del pedido; facturas,
' renglones, autorizacion e impresion.
Public Class FrmPedComp_InterCiasTests

    ''' <summary>
    ''' Ayudas.Inicia runs once per test, because xUnit builds a new instance for each test.
    ''' </summary>
    Public Sub New()
        Ayudas.Inicia()
    End Sub

    ' Abre la forma como el arranque y la muestra (Load); devuelve los mensajes que salieron.
    Private Function Abre(ByRef F As FrmPedComp_InterCias) As List(Of String)
        ' Show and DoEvents run inside the Using, so any message raised during Load is captured.
        ' The list is still returned after Dialogos is disposed.
        Using D As New Dialogos()
            F = New FrmPedComp_InterCias()
            F.Show()
            Application.DoEvents()
            Return D.Mensajes
        End Using
    End Function

    ' Oprime un boton privado de la forma (los de la barra y de la busqueda son Private); antes
    ' elige la pestaña que lo tiene, como el usuario (un boton que no se ve no se oprime).
    Private Sub Clic(ByVal F As Form, ByVal Boton As String)
        ' Private controls are read by reflection as an instance property. If the name is wrong,
        ' GetProperty returns Nothing and the call throws.
        Dim B As Button = CType(F.GetType().GetProperty(Boton, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F), Button)
        Dim Pagina As Control = B.Parent
        ' Walks up the parents until the first TabPage. If the button is on no tab, Pagina ends as
        ' Nothing and only the click happens.
        Do Until Pagina Is Nothing OrElse TypeOf Pagina Is TabPage
            Pagina = Pagina.Parent
        Loop
        If Pagina IsNot Nothing AndAlso Pagina.Parent IsNot Nothing Then CType(Pagina.Parent, TabControl).SelectedTab = CType(Pagina, TabPage)
        B.PerformClick()
    End Sub

    ' Llama un manejador privado de la forma (los eventos de los campos: LostFocus ...).
    Private Sub Llama(ByVal F As Form, ByVal Metodo As String)
        ' The handler is called with the form as sender and EventArgs.Empty. It must take exactly
        ' (Object, EventArgs), and an unknown name fails with an exception.
        F.GetType().GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, EventArgs.Empty})
    End Sub

    ' Contesta FrmPedArticulos: escribe articulo, cantidad y costo (los que no sean Nothing) y Acepta.
    Private Function Articulo(ByVal Art As String, ByVal Cantidad As String, ByVal Costo As String) As Action(Of Form)
        ' Nothing leaves a field as the dialog loaded it. So Articulo(Nothing, Nothing, Nothing)
        ' simply accepts, which is how the consult and remove modes are answered.
        Return Sub(D As Form)
                   Dim A As FrmPedArticulos = CType(D, FrmPedArticulos)
                   If Art IsNot Nothing Then A.TxtArticulo.Text = Art
                   If Cantidad IsNot Nothing Then A.TxtCantidad.Text = Cantidad
                   If Costo IsNot Nothing Then A.TxtCosto.Text = Costo
                   A.CmdAceptar.PerformClick()
               End Sub
    End Function

    ' Un pedido inter compañias UNICO del servicio SRV0000001, con el estatus dado y un renglon
    ' ART-001 (2 a 100).
    Private Sub PedidoDePrueba(ByVal Num As String, ByVal Estatus As String)
        ' Clears the order from all three tables first, so a leftover row from a failed run cannot
        ' turn the inserts into duplicate-key errors.
        For Each T As String In {"Pedidos", "PedidosDet", "PedidosGastos"}
            Sql("DELETE FROM " & T & " WHERE Pedido = @p0", Num)
        Next
        ' Header totals match the single detail row: 2 × 100 = 200, IVA 32 (16%), total 232.
        ' ServicioTaller is SRV0000001, the service that the search test later expects for client
        ' C00001.
        Sql("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Pedido, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Id_Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Estatus, EstatusImp, Confirmo, TempAutorizado, CentroGastos, Intercia, Moneda, TCambio1, Es_Articulo, ServicioTaller, Cotizacion, Articulos, Cantidad, Subtotal, Impuestos, Total, Costo_SinGastos, Fum, Id_Usuario) " &
            "VALUES ('1','MATR',@p0,'UNICO',NOW(),'300','C00001','1','1','TALLER','1','TRABAJOS EXTERNOS','PEDIDO','PRUEBA',@p1,'NO','SI','SI','MATR',1,'Pesos',1,1,'SRV0000001','000000000000',1,2,200,32,232,200,NOW(),'ADMIN')", Num, Estatus)
        Sql("INSERT INTO PedidosDet (Id_Empresa, Id_Sucursal, Id_Sucursal1, Pedido, Renglon, Articulo, RecPed, IdRastreo, EstatusMercancia, Pedida, Recibida, Rechazada, CantPendiente, Costo, ImpIva, CostoNeto, Descto1) " &
            "VALUES ('1','MATR','MATR',@p0,1,'ART-001','','','',2,0,0,2,100,16,100,0)", Num)
    End Sub

    ' Los valores del renglon como texto (montos sin ceros de mas).
    Private Function Campos(ByVal R As DataRow) As String()
        ' Decimals are formatted "0.##", so 250.00 becomes "250" and 0.50 becomes "0.5". Other
        ' values go through Convert.ToString, so a Boolean becomes "True" and DBNull becomes "".
        Return R.ItemArray.Select(Function(V) If(TypeOf V Is Decimal, CDec(V).ToString("0.##"), Convert.ToString(V))).ToArray()
    End Function

    ' Refresca la lista y deja la celda actual en el renglon del pedido.
    Private Sub Selecciona(ByVal F As FrmPedComp_InterCias, ByVal Num As String)
        Clic(F, "CmdRefrescar")
        ' First throws if the refreshed list does not contain the order, so a missing row fails
        ' here rather than in a later assert.
        F.Grid.CurrentCell = F.Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells("ColPedido").Value) = Num).Cells("ColPedido")
    End Sub

    <Fact>
    Public Sub Abrir_LlenaCombosYMuestraSoloElIndice()
        Dim F As FrmPedComp_InterCias = Nothing
        Dim Mensajes = Abre(F)
        Assert.Empty(Mensajes)
        Assert.True(F.cboProveedor.Items.Count > 0)
        Assert.Equal("TODAS", F.CboSucursalConsulta.Text)
        ' On open, only the index tab is present. Consultar and Modificar add the other tabs, and
        ' Cancela or a saved Aceptar removes them again.
        Assert.Equal(1, F.SSTab.TabPages.Count)
        Assert.Equal("TabIndice", F.SSTab.TabPages(0).Name)
        F.Dispose()
    End Sub

    ' Refrescar lista los pedidos inter compañias de la empresa, acotados por los filtros.
    <Fact>
    Public Sub Refrescar_ListaLosPedidosInterCiasSegunFiltros()
        ' ICT003 has Intercia 0 and proves that non-intercompany orders are left out. ICT002
        ' differs from ICT001 in status, client and type, so each filter removes a known row.
        Sql("DELETE FROM Pedidos WHERE Pedido IN ('ICT001', 'ICT002', 'ICT003')")
        Sql("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Pedido, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Estatus, CentroGastos, Intercia, Fum, Id_Usuario) VALUES " &
            "('1','MATR','ICT001','UNICO',NOW(),'300','C00001','1','TALLER','1','X','PEDIDO','A','Captura','MATR',1,NOW(),'ADMIN')," &
            "('1','MATR','ICT002','RESURTIDO',NOW(),'300','000000','1','TALLER','1','X','ORDEN','B','Actualizad','MATR',1,NOW(),'ADMIN')," &
            "('1','MATR','ICT003','UNICO',NOW(),'300','C00001','1','TALLER','1','X','PEDIDO','C','Captura','MATR',0,NOW(),'ADMIN')")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Dim Pedidos = Function() F.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("ColPedido").Value)).Where(Function(P) P.StartsWith("ICT")).OrderBy(Function(P) P).ToArray()
        Using D As New Dialogos()
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT001", "ICT002"}, Pedidos())
            ' The combo text "ACTUALIZAD" is expected to match the stored 'Actualizad'.
            F.CboEstatusConsulta.Text = "ACTUALIZAD"
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT002"}, Pedidos())
            F.CboEstatusConsulta.Text = "TODOS"
            F.txt_Id_ClienteConsulta.Text = "C00001"
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT001"}, Pedidos())
            ' The client filter is cleared so that only the order-number filter acts on the last
            ' refresh.
            F.txt_Id_ClienteConsulta.Text = ""
            F.CboFiltrar.Text = "PEDIDO"
            F.TxtFiltro.Text = "ICT002"
            Clic(F, "CmdRefrescar")
            Assert.Equal({"ICT002"}, Pedidos())
            Assert.Empty(D.Mensajes)
        End Using
        F.Dispose()
    End Sub

    ' Nuevo y Aceptar (modo 1): valida el encabezado, da de alta el pedido y abre los articulos;
    ' con Agregar entra el segundo renglon.
    <Fact>
    Public Sub Nuevo_Aceptar_DaDeAltaElPedidoConDosArticulos()
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            ' Set before Nuevo so the articles dialog opened after Aceptar is answered with
            ' ART-001, 2 × 100.
            D.OtraForma = Articulo("ART-001", "2", "100")
            Clic(F, "CmdNuevo")
            Application.DoEvents()
            F.CmbSucursal.Text = "MATR"
            F.CmbTipoPedido.Text = "UNICO"
            F.CmbDepartamento.Text = "TALLER"
            ' LostFocus handlers are invoked by hand because setting Text does not move focus.
            ' Departments and client data are loaded there.
            Llama(F, "CmbDepartamento_LostFocus")
            F.CmbConceptoGastos.Text = "TRABAJOS EXTERNOS"
            F.cboProveedor.SelectedValue = "300"
            F.CmbSolicitaPedido.SelectedValue = 1
            F.TxtIdCliente.Text = "C00001"
            Llama(F, "TxtIdCliente_LostFocus")
            F.TxtConcepto.Text = "PRUEBA ALTA"
            Clic(F, "CmdAceptar")
            ' The order number is read from the form after Aceptar, since it is assigned on
            ' insert.
            Dim Num As String = F.TxtPedido.Text
            D.OtraForma = Articulo("ART-002", "1", "50")
            Clic(F, "CmdAgregaArticulos")
            Assert.Contains("El Pedido Ha Sido Dado De Alta " & Num, D.Mensajes)
            Dim P As DataRow = Sql("SELECT Tipo, Estatus, Intercia, Proveedor, Id_Cliente, ServicioTaller, Articulos, Subtotal FROM Pedidos WHERE Pedido = @p0", Num).Rows(0)
            ' Subtotal 250 = 2 × 100 for ART-001 + 1 × 50 for ART-002. Articulos counts 2 rows,
            ' and Intercia is stored as True.
            Assert.Equal({"UNICO", "Captura", "True", "300", "C00001", "SRV0000001", "2", "250"}, Campos(P))
            ' Choosing SelectedValue 1 stores the name ADMINISTRADOR in Solicita and 1 in
            ' Id_Solicita.
            Assert.Equal({"ADMINISTRADOR", "1"}, Campos(Sql("SELECT Solicita, Id_Solicita FROM Pedidos WHERE Pedido = @p0", Num).Rows(0)))
            ' The count of 3 includes one grid row beyond the two articles.
            Assert.Equal(3, F.GridArti.Rows.Count)
            Assert.Equal(Sql("SELECT AutoNumSuc FROM Pedidos WHERE Pedido = @p0", Num).Rows(0)(0).ToString, F.TxtAutoNumSuc.Text)
            ' The class has no Dispose, so this test removes its own rows.
            Sql("DELETE FROM PedidosDet WHERE Pedido = @p0", Num)
            Sql("DELETE FROM Pedidos WHERE Pedido = @p0", Num)
        End Using
        F.Dispose()
    End Sub

    ' Agregar, Modificar, Consultar y Quitar articulo abren FrmPedArticulos en los modos 1 a 4 y
    ' cambian los renglones y los totales del pedido.
    <Fact>
    Public Sub Articulos_AgregaModificaConsultaYQuita()
        PedidoDePrueba("ICX010", "Captura")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Selecciona(F, "ICX010")
            Clic(F, "CmdModificar")
            ' Changes only the quantity of the first row (ART-001 from 2 to 5). Consultar
            ' afterwards just accepts the dialog.
            D.OtraForma = Articulo(Nothing, "5", Nothing)
            Clic(F, "CmdModificaArticulos")
            D.OtraForma = Articulo(Nothing, Nothing, Nothing)
            Clic(F, "CmdConsultaArticulos")
            D.OtraForma = Articulo("ART-002", "1", "50")
            Clic(F, "CmdAgregaArticulos")
            ' The current cell goes to row 0 (ART-001) before Quitar, so it is the row removed.
            F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells("ColArticulo")
            D.OtraForma = Articulo(Nothing, Nothing, Nothing)
            Clic(F, "CmdQuitaArticulos")
            Assert.Empty(D.Mensajes)
        End Using
        ' After removal only ART-002 remains: Articulos 1 and subtotal 50. ART-001's modified
        ' quantity no longer counts.
        Assert.Equal({"ART-002", "1"}, Campos(Sql("SELECT Articulo, Pedida FROM PedidosDet WHERE Pedido = 'ICX010'").Rows(0)))
        Assert.Equal({"1", "50"}, Campos(Sql("SELECT Articulos, Subtotal FROM Pedidos WHERE Pedido = 'ICX010'").Rows(0)))
        Assert.Equal("ART-002", F.GridArti.Rows(0).Cells("ColArticulo").Value)
        F.Dispose()
    End Sub

    ' Modificar un pedido que no esta en captura pide al supervisor MODIFICA_PEDINV; Aceptar
    ' (modo 2) guarda encabezado y gastos, y conserva quien lo solicita, el T1 y el IVA con miles.
    <Fact>
    Public Sub Modificar_ConSupervisor_GuardaEncabezadoYGastos()
        ' INSERT IGNORE keeps the employee row if an earlier run already created it.
        Sql("INSERT IGNORE INTO Nom_Empleados (Id_Empleado, Nombre, App, Apm) VALUES (8303, 'PEDRO', 'SOLIS', 'MATA')")
        PedidoDePrueba("ICX011", "Actualizad")
        ' These fields are set outside the form so the assert can prove that a save in mode 2
        ' leaves them as they were. IVA_Fletes 1200 checks a value with thousands.
        Sql("UPDATE Pedidos SET Solicita = 'PEDRO SOLIS MATA', Id_Solicita = '8303', Es_T1 = 1, IVA_Fletes = 1200 WHERE Pedido = 'ICX011'")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Dim Permiso As String = ""
        Using D As New Dialogos()
            ' The supervisor dialog records which permission it was asked for, then signs in as
            ' ADMIN.
            D.OtraForma = Sub(S As Form)
                              Dim Sup As frmSupervisor = CType(S, frmSupervisor)
                              Permiso = Sup.txtPermisoAutorizacion.Text
                              Sup.txtUsuario.Text = "ADMIN"
                              Sup.txtClave.Text = "ADMIN"
                              Sup.CmdAceptar.PerformClick()
                          End Sub
            Selecciona(F, "ICX011")
            Clic(F, "CmdModificar")
            Assert.Equal("MODIFICA_PEDINV", Permiso)
            F.TxtConcepto.Text = "MODIFICADO"
            ' DTA 150 becomes the only expense, so Gastos = 150 and Costo_ConGastos = 200 subtotal
            ' + 150 = 350.
            F.txtDTA.Text = "150"
            Llama(F, "txtDTA_LostFocus")
            Clic(F, "CmdAceptar")
            Assert.Contains("se ha modificado correctamente", D.Mensajes.Last())
        End Using
        Assert.Equal({"MODIFICADO", "150", "350", "PEDRO SOLIS MATA", "8303", "1", "1200"}, Campos(Sql("SELECT Observ1, Gastos, Costo_ConGastos, Solicita, Id_Solicita, Es_T1, IVA_Fletes FROM Pedidos WHERE Pedido = 'ICX011'").Rows(0)))
        Assert.Equal({"150", "150"}, Campos(Sql("SELECT DTA, TOTAL FROM PedidosGastos WHERE Pedido = 'ICX011'").Rows(0)))
        ' A saved modification returns the form to the index tab alone.
        Assert.Equal(1, F.SSTab.TabPages.Count)
        F.Dispose()
    End Sub

    ' Consultar muestra el pedido sin dejar editar; Cancela vuelve a la lista sin mensaje.
    <Fact>
    Public Sub Consultar_MuestraElPedidoYCancelaVuelveALaLista()
        PedidoDePrueba("ICX012", "Captura")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Selecciona(F, "ICX012")
            Clic(F, "CmdConsultar")
            Assert.Equal("ICX012", F.TxtPedido.Text)
            Assert.Equal("PRUEBA", F.TxtConcepto.Text)
            ' The client name is trimmed before comparing, so padding in the field does not
            ' matter.
            Assert.Equal(" CONSTRUCTORA DEL VALLE SA", " " & F.TxtNomCliente.Text.Trim)
            Assert.False(F.TxtConcepto.Enabled)
            Assert.True(F.SSTab.TabPages.Count > 1)
            ' Cancela leaves consult mode with no prompt, back to the index tab only.
            Clic(F, "CmdCancela")
            Assert.Equal(1, F.SSTab.TabPages.Count)
            Assert.Empty(D.Mensajes)
        End Using
        F.Dispose()
    End Sub

    ' Cancelar: un pedido en captura se elimina (si la eliminacion falla, se dice por que); uno
    ' actualizado se cancela (modo 5).
    <Fact>
    Public Sub Cancelar_EliminaElDeCapturaYCancelaElActualizado()
        PedidoDePrueba("ICX013", "Captura")
        PedidoDePrueba("ICX014", "Actualizad")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Selecciona(F, "ICX013")
            ' The status is changed behind the grid, which still lists the order as Captura.
            ' Cancelar is expected to re-read the database and refuse with "no esta en captura".
            Sql("UPDATE Pedidos SET Estatus = 'Actualizad' WHERE Pedido = 'ICX013'")
            Clic(F, "CmdCancelar")
            Assert.Contains("no esta en captura", D.Mensajes.Last())
            Sql("UPDATE Pedidos SET Estatus = 'Captura' WHERE Pedido = 'ICX013'")
            Clic(F, "CmdCancelar")
            Assert.Contains("Ha Sido Eliminado", D.Mensajes.Last())
            ' The second order is Actualizad, so the same button cancels it instead of deleting
            ' it. The grid row shows CANCELADO without a refresh.
            Selecciona(F, "ICX014")
            Clic(F, "CmdCancelar")
            Assert.Contains("Ha Sido Cancelado", D.Mensajes.Last())
            Assert.Equal("CANCELADO", F.Grid.CurrentRow.Cells("ColEstatus").Value)
        End Using
        ' The deleted order keeps its row, with status Eliminado.
        Assert.Equal("Eliminado", Sql("SELECT Estatus FROM Pedidos WHERE Pedido = 'ICX013'").Rows(0)(0))
        Assert.Equal("CANCELADO", Sql("SELECT Estatus FROM Pedidos WHERE Pedido = 'ICX014'").Rows(0)(0))
        F.Dispose()
    End Sub

    ' Actualizar coloca el pedido autorizado: estatus Actualizad, documento ORDEN.
    <Fact>
    Public Sub Actualizar_ColocaElPedidoAutorizado()
        PedidoDePrueba("ICX015", "Captura")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Selecciona(F, "ICX015")
            Clic(F, "CmdActualizar")
            Assert.Contains("se actualizo satisfactoriamente", D.Mensajes.Last())
            Assert.Equal("Actualizad", F.Grid.CurrentRow.Cells("ColEstatus").Value)
        End Using
        ' Actualizar changes both status and document: Captura → Actualizad, PEDIDO → ORDEN.
        Assert.Equal({"Actualizad", "ORDEN"}, Campos(Sql("SELECT Estatus, Formato FROM Pedidos WHERE Pedido = 'ICX015'").Rows(0)))
        F.Dispose()
    End Sub

    ' Busquedas del encabezado: el cliente trae nombre, servicios y cotizaciones; el proveedor
    ' intermediario su nombre y cuenta; el tipo UNICO muestra su grupo.
    <Fact>
    Public Sub Busquedas_ClienteProveedorIntermediarioYTipo()
        PedidoDePrueba("ICX017", "Captura")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Selecciona(F, "ICX017")
            Clic(F, "CmdModificar")
            Application.DoEvents()
            ' gpbUnico is visible only while the type is UNICO.
            F.CmbTipoPedido.Text = "RESURTIDO"
            Assert.False(F.gpbUnico.Visible)
            F.CmbTipoPedido.Text = "UNICO"
            Assert.True(F.gpbUnico.Visible)
            F.TxtIdCliente.Text = "C00001"
            Llama(F, "TxtIdCliente_LostFocus")
            Assert.Equal("CONSTRUCTORA DEL VALLE SA", F.TxtNomCliente.Text.Trim)
            ' The client lookup also fills the service and quotation combos for C00001.
            Assert.Equal("SRV0000001", F.CboServicioTaller.SelectedValue)
            Assert.Equal("COT000000001", F.cboCotizacion.SelectedValue)
            D.OtraForma = Sub(S As Form)
                              Dim Sel As frmSelProveedor = CType(S, frmSelProveedor)
                              ' The provider dialog selects the row whose Proveedor is 300 and
                              ' accepts. The form should then show that provider's name and
                              ' account.
                              Sel.DgvProveedores.CurrentCell = Sel.DgvProveedores.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells("Proveedor").Value) = "300").Cells(0)
                              Sel.CmdAceptar.PerformClick()
                          End Sub
            Clic(F, "btn_buscaProvdd")
            Assert.Equal({"300", "MAQUINARIA HERMANA SA DE CV", "1107-0300"}, {F.txt_NumProvdd.Text, F.txt_NomProvdd.Text, F.txt_ctactbdd.Text})
            Assert.Empty(D.Mensajes)
        End Using
        F.Dispose()
    End Sub

    ' Gastos: lo que no es numero queda en 0 y el total se recalcula; la comprobacion compara el
    ' total de las facturas con el costo y colorea la diferencia.
    <Fact>
    Public Sub Gastos_TotalYComprobacionContraFacturas()
        PedidoDePrueba("ICX016", "Captura")
        Sql("DELETE FROM PedidosRelFact WHERE Pedido = 'ICX016'")
        Sql("INSERT INTO PedidosRelFact (Id_Empresa, Pedido, Factura, Fecha, Iva, SubTotal_Factura, Impuestos_Factura, Total_Factura, SubTotal_Pedido, Impuestos_Pedido, Total_Pedido, TC) VALUES ('1','ICX016','F-1',NOW(),16,200,32,232,200,32,232,1)")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Selecciona(F, "ICX016")
            Clic(F, "CmdModificar")
            ' Non-numeric DTA becomes 0 on LostFocus. The total of expenses then equals the 50
            ' freight.
            F.txtDTA.Text = "abc"
            Llama(F, "txtDTA_LostFocus")
            F.txtFLETE.Text = "50"
            Llama(F, "txtFLETE_LostFocus")
            Assert.Equal({"0", "50"}, {F.txtDTA.Text, F.txtTOTALGTOS.Text})
            ' The related invoice totals 232 against 200, a difference of 32, shown in LightCoral.
            ' Entering 32 in txtIvaCompras brings the difference to 0, and gbRef turns WhiteSmoke.
            Assert.Equal(32, CDbl(F.txtDif_TotalFacturas.Text))
            Assert.Equal(Drawing.Color.LightCoral, F.gbRef.BackColor)
            F.txtIvaCompras.Text = "32"
            Llama(F, "txtIvaCompras_LostFocus")
            Assert.Equal(0, CDbl(F.txtDif_TotalFacturas.Text))
            Assert.Equal(Drawing.Color.WhiteSmoke, F.gbRef.BackColor)
            Assert.Empty(D.Mensajes)
        End Using
        F.Dispose()
    End Sub

    ' Sin cotizacion elegida la alta se cancela: avisa y no inserta el pedido.
    <Fact>
    Public Sub Nuevo_SinCotizacion_NoDaDeAlta()
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        ' The row count is taken before and after to prove that nothing is inserted.
        Dim Antes As Object = Sql("SELECT COUNT(*) FROM Pedidos").Rows(0)(0)
        Using D As New Dialogos()
            ' Any dialog opened, such as a quotation picker, is closed at once, so no quotation is
            ' chosen.
            D.OtraForma = Sub(X As Form) X.Close()
            Clic(F, "CmdNuevo")
            F.CmbSucursal.Text = "MATR"
            F.CmbTipoPedido.Text = "RESURTIDO"
            F.CmbDepartamento.Text = "TALLER"
            F.CmbSolicitaPedido.SelectedValue = 1
            ' With the relation set to Cotizacion and none chosen, Aceptar is expected to stop
            ' before the insert.
            F.cboTipoRelCli.Text = "Cotizacion"
            Clic(F, "CmdAceptar")
            Assert.Contains("no se ha especificado la Cotizacion", D.Mensajes.Last())
            ' An empty order number confirms that none was assigned.
            Assert.Equal("", F.TxtPedido.Text)
        End Using
        Assert.Equal(Antes, Sql("SELECT COUNT(*) FROM Pedidos").Rows(0)(0))
        F.Dispose()
    End Sub

#Region "Facturas, renglones, logistica, autorizacion, impresion y reportes (intercias9)"

    ' Un pedido Actualizad de hoy con dos renglones (sus numeros empiezan con IC9T).
    Private Function PedidoActualizado(ByVal Pedido As String) As String
        ' Authorization requests are keyed by Movimiento; the other tables by Pedido.
        For Each T As String In {"Pedidos", "PedidosDet", "PedidosRelFact", "Com_SolicitudesAutorizacion"}
            Sql("DELETE FROM " & T & If(T = "Com_SolicitudesAutorizacion", " WHERE Movimiento = @p0", " WHERE Pedido = @p0"), Pedido)
        Next
        ' Totals match the two detail rows: 4 × 100 + 2 × 250 = 900, IVA 144, total 1044.
        ' EstatusImp NO makes the first print an original, and Confirmo PENDIENTE is the state the
        ' authorization test clicks on.
        Sql("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Pedido, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Estatus, EstatusImp, Confirmo, CentroGastos, LimiteCompras, Intercia, Articulos, Cantidad, Subtotal, Impuestos, Total, Costo, ImpIva, Fum, Id_Usuario) " &
            "VALUES ('1','MATR',@p0,'UNICO',CURDATE(),'300','C00001','1','TALLER','1','X','ORDEN','PRUEBA','Actualizad','NO','PENDIENTE','','GENERAL',1,2,6,900,144,1044,900,144,NOW(),'ADMIN')", Pedido)
        Sql("INSERT INTO PedidosDet (Id_Empresa, Id_Sucursal, Id_Sucursal1, Pedido, Renglon, Articulo, RecPed, Pedida, CantPendiente, Costo, ImpIva, CostoNeto) VALUES " &
            "('1','MATR','MATR',@p0,1,'ART-001','X',4,4,100,16,100), ('1','MATR','MATR',@p0,2,'ART-002','X',2,2,250,40,250)", Pedido)
        Return Pedido
    End Function

    ' Lista el pedido (Refrescar con su numero) y deja la celda actual en su renglon, columna Columna.
    Private Sub Lista(ByVal F As FrmPedComp_InterCias, ByVal Pedido As String, Optional ByVal Columna As String = "ColPedido")
        ' Filtering by the order number keeps the list small; First throws if the order is not
        ' listed.
        F.CboFiltrar.Text = "PEDIDO"
        F.TxtFiltro.Text = Pedido
        Clic(F, "CmdRefrescar")
        Dim R As DataGridViewRow = F.Grid.Rows.Cast(Of DataGridViewRow).First(Function(X) CStr(X.Cells("ColPedido").Value) = Pedido)
        F.Grid.CurrentCell = R.Cells(Columna)
    End Sub

    ' Llama el manejador privado de la forma (clic en una celda de Rejilla).
    Private Sub ClicCelda(ByVal F As Form, ByVal Manejador As String, ByVal Rejilla As DataGridView)
        ' The event args are built from the current cell, so the caller must set CurrentCell
        ' first.
        F.GetType().GetMethod(Manejador, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {Rejilla, New DataGridViewCellEventArgs(Rejilla.CurrentCell.ColumnIndex, Rejilla.CurrentCell.RowIndex)})
    End Sub

    ' El visor abierto cuyo titulo o reporte contiene Texto: las filas que muestra.
    Private Function Visor(ByVal Texto As String) As DataTable
        ' Last throws if no open viewer's title contains Texto.
        Dim V = Application.OpenForms.OfType(Of FrmReporte).Last(Function(X) X.Text.Contains(Texto))
        Return CType(V.Visor.Grid.DataSource, DataTable)
    End Function

    ' Dos facturas relacionadas y una quitada: la que queda conserva su fecha; los totales siguen.
    ' Un subtotal que no es numero queda en 0.
    <Fact>
    Public Sub Facturas_RelacionaDosYQuitaUna()
        Dim Pedido = PedidoActualizado("IC9T01")
        ' The order is put in Captura so that Modificar does not go through the supervisor prompt
        ' shown for orders outside capture.
        Sql("UPDATE Pedidos SET Estatus = 'Captura' WHERE Pedido = @p0", Pedido)
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            Lista(F, Pedido)
            Clic(F, "CmdModificar")
            F.SSTab.SelectedTab = F.TabReferencias
            F.txtSubtotalFact.Text = "abc"
            Llama(F, "txtSubtotalFact_LostFocus")
            ' Non-numeric subtotal text is reset to "0" on LostFocus.
            Assert.Equal("0", F.txtSubtotalFact.Text)
            For Each Fac In {"FA-1", "FA-2"}
                F.txt_Factura.Text = Fac
                F.txtSubtotalFact.Text = If(Fac = "FA-1", "500", "300")
                ' TotalesFactura is public and recomputes IVA and total from the typed subtotal
                ' before the invoice is added.
                F.TotalesFactura()
                Clic(F, "btnAgregaFact")
            Next
            ' (500 + 300) × 1.16 = 928.00.
            Assert.Equal("928.00", F.txtTotalesFacturas.Text)
            F.GridFacturas.CurrentCell = F.GridFacturas.Rows(0).Cells(1)
            ' Row 0 is FA-1, so FA-2 remains: 300 × 1.16 = 348.00, the same value stored as
            ' Total_Factura.
            Clic(F, "btnElminaFact")
            Assert.Empty(D.Mensajes)
        End Using
        ' After the removal, the comparison total of invoices equals the order total shown.
        Assert.Equal(CDbl(F.txtTotalesPedido.Text), CDbl(F.txtC_TotalesFacturas.Text))
        Assert.Equal(1, F.GridFacturas.Rows.Count)
        Assert.Equal("FA-2", CStr(F.GridFacturas.Rows(0).Cells("ColFactura").Value))
        Assert.False(IsDBNull(F.GridFacturas.Rows(0).Cells("ColFechaFact").Value))
        Assert.Equal("348.00", F.txtTotalesFacturas.Text)
        Dim Fila = Sql("SELECT Factura, Iva, Total_Factura FROM PedidosRelFact WHERE Pedido = @p0", Pedido).Rows
        Assert.Equal(1, Fila.Count)
        Assert.Equal(348D, CDec(Fila(0)("Total_Factura")))
        F.Dispose()
    End Sub

    ' El boton de estatus de un renglon cambia su estatus y cantidad del pedido en pantalla; despues,
    ' el de un pedido en captura lo rechaza el dialogo.
    <Fact>
    Public Sub EstatusDelRenglon_CambiaEstatusYCantidad()
        Dim Pedido = PedidoActualizado("IC9T02")
        Dim Captura = PedidoActualizado("IC9T09")
        Sql("UPDATE Pedidos SET Estatus = 'Captura' WHERE Pedido = @p0", Captura)
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            ' The dialog must open for this order. It sets the row to FALTA PRODUCTO with quantity
            ' 3, so row 1 goes from 4 × 100 to 3 × 100 and the subtotal from 900 to 800.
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
            Assert.Equal("FALTA PRODUCTO", CStr(F.GridArti.Rows(0).Cells("ColEstatusMercancia").Value))
            Clic(F, "CmdCancela")
        End Using
        Using D As New Dialogos()
            ' BeginInvoke posts the click so it runs after the dialog has started. For the Captura
            ' order the accept is refused with "debe estar Actualizado", and Pedida stays 4.
            D.OtraForma = Sub(Dlg) Dlg.BeginInvoke(New Action(Sub() CType(Dlg, frmCambiaEstatusPedArt).CmdAceptar.PerformClick()))
            Lista(F, Captura)
            Clic(F, "CmdConsultar")
            F.GridArti.CurrentCell = F.GridArti.Rows(0).Cells("ColEstatusMercancia")
            ClicCelda(F, "GridArti_CellContentClick", F.GridArti)
            Assert.Contains("debe estar Actualizado", D.Mensajes.Last())
        End Using
        Dim R = Sql("SELECT EstatusMercancia, Pedida FROM PedidosDet WHERE Pedido = @p0 AND Renglon = 1", Pedido).Rows(0)
        Assert.Equal(3D, CDec(R("Pedida")))
        Assert.Equal(800D, CDec(Sql("SELECT Subtotal FROM Pedidos WHERE Pedido = @p0", Pedido).Rows(0)(0)))
        Assert.Equal(4D, CDec(Sql("SELECT Pedida FROM PedidosDet WHERE Pedido = @p0 AND Renglon = 1", Captura).Rows(0)(0)))
        F.Dispose()
    End Sub

    ' Logistica muestra los registros del pedido; Ver detalle lo abre solo para consulta.
    <Fact>
    Public Sub Logistica_MuestraLosRegistrosDelPedido()
        Dim Pedido = PedidoActualizado("IC9T03")
        Sql("DELETE FROM Prov.LogisticaPedidos WHERE Pedido = @p0", Pedido)
        Sql("INSERT INTO Prov.LogisticaPedidos (Pedido, Fecha, Estatus, Comentarios) VALUES (@p0, NOW(), 'EN TRANSITO', 'SALIO DE PLANTA')", Pedido)
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        ' -1 shows whether the logistics dialog ever opened.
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
        ' AccionPedidos is a shared value that Ver detalle leaves at 8. The form still shows the
        ' same order afterwards.
        Assert.Equal(8, CInt(AccionPedidos))
        Assert.Equal(Pedido, F.TxtPedido.Text)
        F.Dispose()
    End Sub

    ' La columna Autorizado de un pedido PENDIENTE envia la solicitud de autorizacion.
    <Fact>
    Public Sub Autorizacion_EnviaLaSolicitud()
        Dim Pedido = PedidoActualizado("IC9T04")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            ' El clic fuera del reloj de Dialogos: el aviso que sale despues lo cierra el reloj.
            D.OtraForma = Sub(Dlg) Dlg.BeginInvoke(New Action(AddressOf CType(Dlg, FrmComSolicitaAutorizacion).CmdEnviar.PerformClick))
            Lista(F, Pedido, "ColAutorizado")
            ClicCelda(F, "Grid_CellContentClick", F.Grid)
            Assert.Contains(D.Mensajes, Function(M) M.Contains("ha sido enviada"))
        End Using
        ' The join through Pedidos.Id_Autorizacion proves that the order was linked to exactly one
        ' request, whose Documento is the order type UNICO.
        Dim R = Sql("SELECT S.Total, S.Documento, S.Id_Sucursal, P.Id_Autorizacion FROM Com_SolicitudesAutorizacion S INNER JOIN Pedidos P ON P.Id_Autorizacion = S.Id WHERE P.Pedido = @p0", Pedido).Rows
        Assert.Equal(1, R.Count)
        Assert.Equal("UNICO", R(0)("Documento"))
        Assert.True(ExisteComSolicitudAutorizacion(Pedido, "Pedidos", "AUTORIZACION"))
        F.Dispose()
    End Sub

    ' Imprimir muestra el pedido en el visor y lo marca impreso; reimprimir pide supervisor.
    <Fact>
    Public Sub Imprimir_MuestraElPedidoYLaReimpresionPideSupervisor()
        Dim Pedido = PedidoActualizado("IC9T05")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Dim Permisos As New List(Of String)
        Using D As New Dialogos()
            ' Every supervisor prompt is recorded and cancelled, so a reprint is refused.
            D.OtraForma = Sub(Dlg)
                              Dim S = CType(Dlg, frmSupervisor)
                              Permisos.Add(S.txtPermisoAutorizacion.Text)
                              S.CmdCancelar.PerformClick()
                          End Sub
            Lista(F, Pedido, "ColEstatusImp")
            ' The first click on ColEstatusImp prints without a supervisor prompt, since
            ' EstatusImp was NO. It then marks SI both in the grid and in the table.
            ClicCelda(F, "Grid_CellContentClick", F.Grid)
            Assert.Empty(D.Mensajes)
            Dim Filas = Visor(Pedido)
            ' One viewer row for each of the two detail lines, in line order.
            Assert.Equal(2, Filas.Rows.Count)
            Assert.Equal("ART-002", Filas.Rows(1)("Articulo"))
            Assert.Equal("SI", CStr(F.Grid.CurrentRow.Cells("ColEstatusImp").Value))
            Assert.Equal("SI", DameValorPedido(Pedido, "ESTATUSIMP"))
            ' Printing again goes through CmdReporte, which asks for REIMP_PEDINV. Cancelling
            ' yields a message about the reprint.
            Clic(F, "CmdReporte")
            Assert.Equal({"REIMP_PEDINV"}, Permisos.ToArray())
            Assert.Contains(D.Mensajes, Function(M) M.Contains("Reimpresion"))
        End Using
        ' Report viewers outlive the form and are disposed separately, so a later Visor call
        ' cannot find a stale one.
        For Each V In Application.OpenForms.OfType(Of FrmReporte).ToList()
            V.Dispose()
        Next
        F.Dispose()
    End Sub

    ' Con iAccion 2, un pedido que genero un pedido de taller imprime tambien ese (dsAlmacen).
    <Fact>
    Public Sub Imprimir_ConPedidoDeTaller_LoImprimeTambien()
        Dim Pedido = PedidoActualizado("IC9T08")
        ' ServicioTaller points at IC9TLL. With iAccion 2, printing this order also prints that
        ' workshop order.
        Sql("UPDATE Pedidos SET ServicioTaller = 'IC9TLL' WHERE Pedido = @p0", Pedido)
        Sql("DELETE FROM PedidosTallerDet WHERE Pedido = 'IC9TLL'")
        Sql("INSERT IGNORE INTO Clientes (Id_Cliente, Nombre) VALUES ('C9T', 'CLIENTE DEL TALLER')")
        Sql("INSERT IGNORE INTO NombresUsuarioWeb (Id, Nombre) VALUES ('U9', 'RECEPCION TALLER')")
        Sql("INSERT IGNORE INTO Marcas VALUES (9, 'MARCA9')")
        Sql("INSERT IGNORE INTO TipoMaquinaria VALUES (9, 'EXCAVADORA')")
        Sql("INSERT IGNORE INTO ModeloMaquinaria VALUES (9, 'MOD-9', 9)")
        Sql("INSERT IGNORE INTO Maquinaria VALUES ('MAQ9', 'C9T', 9, 9, 'SERIE9', 0)")
        Sql("INSERT IGNORE INTO Sucursales VALUES (1, '1', 'MATR')")
        Sql("INSERT IGNORE INTO ACTFEmpleados VALUES (9, 'JUAN', 'PEREZ', 'LOPEZ')")
        ' The fixtures chain through shared keys: reception IC9SRV with client C9T, machine MAQ9
        ' and employee 9, and workshop order IC9TLL with Movimiento IC9SRV.
        Sql("INSERT IGNORE INTO RecepcionMaquinaria (Movimiento, Folio, Id_Cliente, Id_Maquinaria, FechaRecepcion, Concepto, Id_Empresa, Id_Sucursal_Taller, Id_Sucursal_Proveedor, Id_Usuario_Recibio, Id_Empleado) VALUES ('IC9SRV', 9, 'C9T', 'MAQ9', NOW(), 'REPARACION', '1', '1', '1', 'U9', 9)")
        Sql("INSERT IGNORE INTO PedidosTaller (Pedido, Tipo, Fecha, Movimiento, Solicita) VALUES ('IC9TLL', 'TALLER', NOW(), 'IC9SRV', 'U9')")
        Sql("INSERT INTO PedidosTallerDet (Pedido, Renglon, Articulo, Pedida, Pendiente, PrecioVenta, ImportePrecioVenta) VALUES ('IC9TLL', 1, 'ART-001', 2, 2, 150, 300)")
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        ' iAccion is shared state, so it is reset in Finally even when an assert fails.
        iAccion = 2
        Try
            Using D As New Dialogos()
                Lista(F, Pedido, "ColEstatusImp")
                ClicCelda(F, "Grid_CellContentClick", F.Grid)
                ' Exactly one message is raised, and it names the workshop order.
                Assert.Equal(1, D.Mensajes.Count)
                Assert.Contains("IC9TLL", D.Mensajes(0))
            End Using
            Dim Taller = Application.OpenForms.OfType(Of FrmReporte).Last()
            Dim Filas = CType(Taller.Visor.Grid.DataSource, DataTable)
            Assert.Equal("IC9TLL", Filas.Rows(0)("Pedido"))
            Assert.Equal("JUAN PEREZ LOPEZ", Filas.Rows(0)("Mecanico"))
            ' Importe is 2 × 150 = 300.00. Mecanico joins employee 9's three name parts.
            Assert.Equal("300.00", Filas.Rows(0)("Importe"))
        Finally
            iAccion = 0
            For Each V In Application.OpenForms.OfType(Of FrmReporte).ToList()
                V.Dispose()
            Next
            F.Dispose()
        End Try
    End Sub

    ' Los reportes resumido y detallado muestran los pedidos de los filtros (uno por pedido o por renglon).
    <Fact>
    Public Sub Reportes_ResumidoYDetalladoMuestranLosPedidosDeLosFiltros()
        Dim Pedido = PedidoActualizado("IC9T06")
        Dim Fuera = PedidoActualizado("IC9T07")
        ' Moved five days back, outside a start date of yesterday, so it must be missing from the
        ' summary.
        Sql("UPDATE Pedidos SET Fecha = CURDATE() - INTERVAL 5 DAY WHERE Pedido = @p0", Fuera)
        Dim Otro = PedidoActualizado("IC9T10")
        ' The other orders keep Id_Comprador '1'. Only this one changes buyer and should drop out
        ' once a buyer is chosen.
        Sql("UPDATE Pedidos SET Id_Comprador = '8303' WHERE Pedido = @p0", Otro)
        Dim Dir As String = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs from the test binaries until a Reportes folder exists. The trailing "/" is
        ' trimmed so each GetDirectoryName call goes up one level.
        Do Until Directory.Exists(Path.Combine(Dir, "Reportes"))
            Dir = Path.GetDirectoryName(Dir.TrimEnd("/"c))
        Loop
        ' GlbRutaAccesoReportes is global and needs its trailing "/".
        GlbRutaAccesoReportes = Path.Combine(Dir, "Reportes") & "/"
        Dim F As FrmPedComp_InterCias = Nothing
        Abre(F)
        Using D As New Dialogos()
            F.DpFechaIni.Value = Today.AddDays(-1)
            Clic(F, "CmdReporteResumido")
            Dim Res = Visor("Resumido").Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Pedido"))).ToList()
            Clic(F, "CmdReporteDetallado")
            Dim Det = Visor("Detallado").Rows.Cast(Of DataRow).Where(Function(R) CStr(R("Pedido")) = Pedido).Select(Function(R) CStr(R("Articulo"))).OrderBy(Function(A) A).ToArray()
            ' Prompts starting with "Deseas" are allowed; any other message fails the test.
            Assert.Empty(D.Mensajes.Where(Function(M) Not M.StartsWith("Deseas")))
            Assert.Contains(Pedido, Res)
            Assert.DoesNotContain(Fuera, Res)
            Assert.Equal({"ART-001", "ART-002"}, Det)
            ' Con un comprador elegido quedan sus pedidos (Id_Comprador es su Id_Empleado).
            F.CboCompradorConsulta.Text = "ADMINISTRADOR"
            Clic(F, "CmdReporteResumido")
            Res = Visor("Resumido").Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Pedido"))).ToList()
            Clic(F, "CmdReporteDetallado")
            Dim DetOtro = Visor("Detallado").Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Pedido"))).ToList()
            Assert.Contains(Pedido, Res)
            ' Both the summary and the detailed report honour the buyer filter.
            Assert.DoesNotContain(Otro, Res)
            Assert.Contains(Pedido, DetOtro)
            Assert.DoesNotContain(Otro, DetOtro)
        End Using
        For Each V In Application.OpenForms.OfType(Of FrmReporte).ToList()
            V.Dispose()
        Next
        F.Dispose()
    End Sub

#End Region

End Class
