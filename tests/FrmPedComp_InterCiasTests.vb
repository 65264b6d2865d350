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

End Class
