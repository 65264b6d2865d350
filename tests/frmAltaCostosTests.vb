Imports fenroLix

Public Class frmAltaCostosTests
    Implements IDisposable

    ''' <summary>
    ''' The constructor and Dispose delete every row carrying these keys, so they are reserved for
    ''' this class.
    ''' </summary>
    Private Const Articulo As String = "PRB-COSTO"
    Private Const Proveedor As String = "9101"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with a freshly inserted
    ''' article and provider and no cost rows. The deletes before the inserts also clear rows left
    ''' by an interrupted run.
    ''' </summary>
    Public Sub New()
        Ayudas.Inicia()
        Sql("DELETE FROM alm.Articulos WHERE Articulo = @p0", Articulo)
        Sql("INSERT INTO alm.Articulos (Articulo, Nombre) VALUES (@p0, 'ARTICULO DE PRUEBA')", Articulo)
        Sql("DELETE FROM Proveedores WHERE Id_Empresa = @p0 AND Proveedor = @p1", Glb_Id_Empresa, Proveedor)
        Sql("INSERT INTO Proveedores (Id_Empresa, Proveedor, Id_Proveedor, Nombre, Tipo) VALUES (@p0, @p1, @p1, 'PROVEEDOR DE PRUEBA', 'PROVEEDOR')", Glb_Id_Empresa, Proveedor)
        Sql("DELETE FROM Costos WHERE Articulo = @p0", Articulo)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE FROM Costos WHERE Articulo = @p0", Articulo)
        Sql("DELETE FROM alm.Articulos WHERE Articulo = @p0", Articulo)
        Sql("DELETE FROM Proveedores WHERE Id_Empresa = @p0 AND Proveedor = @p1", Glb_Id_Empresa, Proveedor)
    End Sub

    ' Llena la forma como el usuario (o el llamador, para la accion), pulsa Aceptar y devuelve
    ' los mensajes mostrados.
    Private Function Acepta(ByVal Art As String, ByVal Prov As String, ByVal Costo As String, Optional ByVal Accion As String = "ALTA") As List(Of String)
        ' CmdAceptar is found by name anywhere in the control tree. D gathers the messages shown
        ' while the click runs, and Acepta returns them.
        Using F As New frmAltaCostos, D As New Dialogos()
            F.Show()
            F.TxtAccion.Text = Accion
            F.TxtArticulo.Text = Art
            F.TxtProveedor.Text = Prov
            F.txtCostoActual.Text = Costo
            CType(F.Controls.Find("CmdAceptar", True)(0), Button).PerformClick()
            Return D.Mensajes
        End Using
    End Function

    Private Function Costos() As DataTable
        Return Sql("SELECT CostoActual, CostoAnterior, Id_Usuario FROM Costos WHERE Id_Empresa = @p0 AND Articulo = @p1 AND Proveedor = @p2", Glb_Id_Empresa, Articulo, Proveedor)
    End Function

    <Fact>
    Public Sub AltaRegistraElCosto()
        ' A first ALTA writes one row with the typed cost, CostoAnterior 0 and the current user.
        Assert.Equal({"La Relacion Articulo-Proveedor Se Registro Correctamente"}, Acepta(Articulo, Proveedor, "12.50"))
        Dim T As DataTable = Costos()
        Assert.Equal(1, T.Rows.Count)
        Assert.Equal(12.5D, CDec(T.Rows(0)("CostoActual")))
        Assert.Equal(0D, CDec(T.Rows(0)("CostoAnterior")))
        Assert.Equal(Glb_Usuario, T.Rows(0)("Id_Usuario"))
    End Sub

    <Fact>
    Public Sub AltaRechazaLaRelacionExistente()
        ' The second ALTA, with 20, must produce a single rejection and leave the one row at 12.5.
        Acepta(Articulo, Proveedor, "12.50")
        Dim Mensajes As List(Of String) = Acepta(Articulo, Proveedor, "20")
        Assert.Contains("ya Existe en la Base de Datos", Assert.Single(Mensajes))
        Assert.Equal(12.5D, CDec(Assert.Single(Costos().Rows)("CostoActual")))
    End Sub

    <Fact>
    Public Sub RechazaArticuloProveedorYCostoInvalidos()
        ' An unknown article, an unknown provider and a non-numeric cost each give exactly one
        ' message, and nothing is written.
        Assert.Contains("NO-EXISTE No Existe", Assert.Single(Acepta("NO-EXISTE", Proveedor, "10")))
        Assert.Contains("Proveedor : 999999 No Existe", Assert.Single(Acepta(Articulo, "999999", "10")))
        Assert.Equal({"El Costo Del Articulo Es Incorrecto, Verifica Informacion"}, Acepta(Articulo, Proveedor, "diez"))
        Assert.Empty(Costos().Rows)
    End Sub

    ' Sin renglon de costo no hay que actualizar: no se da por bueno; con el, se actualiza.
    <Fact>
    Public Sub OtraAccionActualizaElCosto()
        ' RefrescaCostoArticuloNew is shared state, so it is reset first. A MODIFICA with no cost
        ' row must leave it False.
        RefrescaCostoArticuloNew = False
        Assert.Contains("no Existe en la Base de Datos", Assert.Single(Acepta(Articulo, Proveedor, "15", "MODIFICA")))
        Assert.False(RefrescaCostoArticuloNew)
        Acepta(Articulo, Proveedor, "12.50")
        ' After an ALTA at 12.50, a MODIFICA at 15 moves 12.5 into CostoAnterior. It also sets the
        ' flag and sets CostoArticuloNew to the typed text.
        Assert.Equal({"La Relacion Articulo-Proveedor Se Actualizo Correctamente"}, Acepta(Articulo, Proveedor, "15", "MODIFICA"))
        Dim Fila As DataRow = Assert.Single(Costos().Rows)
        Assert.Equal(15D, CDec(Fila("CostoActual")))
        Assert.Equal(12.5D, CDec(Fila("CostoAnterior")))
        Assert.True(RefrescaCostoArticuloNew)
        Assert.Equal("15", CostoArticuloNew)
    End Sub

    <Fact>
    Public Sub SelectoresLlenanArticuloYProveedor()
        Using F As New frmAltaCostos, D As New Dialogos()
            F.Show()
            ' OtraForma runs for each selector that opens. It picks the grid by form type, makes
            ' current the row whose first cell equals the test key, and clicks AcceptButton.
            D.OtraForma = Sub(S As Form)
                              Dim Dgv As DataGridView = CType(S.Controls.Find(If(TypeOf S Is frmSelArticulo, "DgvArticulos", "DgvProveedores"), True)(0), DataGridView)
                              Dim Clave As String = If(TypeOf S Is frmSelArticulo, Articulo, Proveedor)
                              Dgv.CurrentCell = Dgv.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(0).Value.ToString = Clave).Cells(0)
                              CType(S.AcceptButton, Button).PerformClick()
                          End Sub
            F.cmdBuscaArtiConsulta.PerformClick()
            F.BtnBuscaProv.PerformClick()
            Assert.Equal(Articulo, F.TxtArticulo.Text)
            Assert.Equal("ARTICULO DE PRUEBA", F.TxtNomArticulo.Text)
            Assert.Equal(Proveedor, F.TxtProveedor.Text)
            ' The provider name is expected with a leading space.
            Assert.Equal(" PROVEEDOR DE PRUEBA", F.TxtNomProveedor.Text)
        End Using
    End Sub

End Class
