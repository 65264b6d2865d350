Imports System.Data.SqlClient
Imports fenroLix

' La ruta de la base de datos: SqlClient -> stubs/SqlServer -> MariaDB (scripts/servicios.sh la levanta).
Public Class SqlServerTests
    Private Shared Function Ejecuta(sql As String, ParamArray valores As Object()) As Object
        ' Commands run here with no Open call, so the tests rely on Conexiones.Glb_cnnServer
        ' handing back a connection that is already open.
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand(sql, cnn)
            For i = 0 To valores.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(valores(i)), valores(i + 1))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Tabla(sql As String, Optional cnn As SqlConnection = Nothing, Optional valores As Object() = Nothing) As DataTable
        ' propia records whether Tabla made the connection itself, and only then is it closed. A
        ' caller that passes cnn keeps it open, which is what lets this query see the temporary
        ' tables created on it.
        Dim dt As New DataTable, propia = cnn Is Nothing
        If propia Then cnn = Conexiones.Glb_cnnServer()
        Using da As New SqlDataAdapter(sql, cnn)
            ' With no valores the upper bound is -1 and no parameter is bound.
            For i = 0 To If(valores Is Nothing, 0, valores.Length) - 1 Step 2
                da.SelectCommand.Parameters.AddWithValue(CStr(valores(i)), valores(i + 1))
            Next
            da.Fill(dt)
        End Using
        If propia Then cnn.Close()
        Return dt
    End Function

    ' Las tablas temporales de MariaDB tapan a las de la base solo en esta conexion (RESETCONNECTION las borra).
    Private Shared Sub Temporales(cnn As SqlConnection, sql As String)
        ' The whole script is sent as one batch. It must run on the same connection that the later
        ' queries use.
        Call New SqlCommand(sql, cnn).ExecuteNonQuery()
    End Sub

    ' FrmPedComp_InterCias.ListadoPedidos.vb: TOP en subconsulta, STUFF((SELECT ', ' + ... FOR XML PATH('')),1,2,''), "Sum (", Prov.
    <Fact>
    Public Sub ReglasDeLaListaDePedidos()
        Using cnn = Conexiones.Glb_cnnServer()
            ' P1 gets one ELIMINADO and one EN RUTA logistics row, two payments and a
            ' half-received line. P2 gets no logistics or payment rows and a fully received line,
            ' so each CASE and COALESCE branch is reached.
            Temporales(cnn, "CREATE TEMPORARY TABLE Pedidos (Pedido VARCHAR(10)); CREATE TEMPORARY TABLE Prov.LogisticaPedidos (Pedido VARCHAR(10), Estatus VARCHAR(20));" &
                "CREATE TEMPORARY TABLE solpago (movimiento INT, formapago VARCHAR(5), folio VARCHAR(10)); CREATE TEMPORARY TABLE RelPedidoPagos (Movimiento INT, PEDIDO VARCHAR(10));" &
                "CREATE TEMPORARY TABLE PedidosDet (Pedido VARCHAR(10), Pedida DECIMAL(10,2), Recibida DECIMAL(10,2), CostoNeto DECIMAL(10,2), ImpIva DECIMAL(10,2));" &
                "INSERT INTO Pedidos VALUES ('P1'), ('P2'); INSERT INTO Prov.LogisticaPedidos VALUES ('P1', 'ELIMINADO'), ('P1', 'EN RUTA');" &
                "INSERT INTO solpago VALUES (1, 'TR', '10'), (2, 'CH', '5'); INSERT INTO RelPedidoPagos VALUES (1, 'P1'), (2, 'P1');" &
                "INSERT INTO PedidosDet VALUES ('P1', 10, 4, 2.5, 0.4), ('P2', 10, 10, 1, 0)")
            Dim dt = Tabla(" Select Pe.Pedido, CoalEsce ((Select Top 1 Estatus From Prov.LogisticaPedidos L Where L.Pedido =Pe.Pedido And L.Estatus <>'ELIMINADO'),'') As Logistica, " &
                " Coalesce((Select STUFF((  SELECT ', ' + S.formapago +'-'+ S.folio  From solpago S INNER Join RelPedidoPagos R ON R.Movimiento =S.movimiento " &
                " WHERE R.PEDIDO = Pe.Pedido  FOR XML PATH ('')), 1,2,'')),'') RelPago, " &
                " (Select Case When  Sum (Pedida) = Sum (Recibida) Then 'TOTAL'          When Sum(Pedida)<> Sum (Recibida) And Sum(Recibida) >0 Then 'PARCIAL'  Else 'SIN RECEPCION' End " &
                "  From  PedidosDet Where Pedido = Pe.Pedido and Pedida>0) As TipoRecepcion From Pedidos Pe Order By Pe.Pedido", cnn)
            ' The ELIMINADO row is filtered out, so TOP 1 can only give EN RUTA for P1. P2 has no
            ' row, and COALESCE turns the NULL into an empty string.
            Assert.Equal("EN RUTA", dt.Rows(0)("Logistica")) : Assert.Equal("", dt.Rows(1)("Logistica"))
            ' P1's payments join as ", TR-10, CH-5" in no fixed order, and STUFF drops the first
            ' two characters. The parts are sorted before comparing.
            Assert.Equal({"CH-5", "TR-10"}, CStr(dt.Rows(0)("RelPago")).Split({", "}, StringSplitOptions.None).OrderBy(Function(x) x))
            Assert.Equal("", dt.Rows(1)("RelPago"))
            ' P1 ordered 10 and received 4, so the sums differ with a receipt above 0, giving
            ' PARCIAL. P2 ordered and received 10, giving TOTAL.
            Assert.Equal("PARCIAL", dt.Rows(0)("TipoRecepcion")) : Assert.Equal("TOTAL", dt.Rows(1)("TipoRecepcion"))
            ' FrmPedComp_InterCias.AltaYRejillas.vb: + entre numeros sigue siendo suma.
            Assert.Equal(29D, CDec(Tabla(" Select ((CostoNeto + ImpIva) * Pedida) As Importe From PedidosDet PD Order By Pedido", cnn).Rows(0)(0)))
        End Using
    End Sub

    ' FrmPedComp_InterCias.PedidoTallerYArticulos.vb: + entre cadenas (CONCAT) y Control.dbo.Empresas.
    <Fact>
    Public Sub ReglasDelReporteDeTaller()
        Using cnn = Conexiones.Glb_cnnServer()
            ' The table is created as Control.Empresas while the query names Control.dbo.Empresas,
            ' so the test holds only if that three-part name reaches this temporary table.
            Temporales(cnn, "CREATE TEMPORARY TABLE RecepcionMaquinaria (id_empleado INT, Id_Empresa INT); CREATE TEMPORARY TABLE Control.Empresas (Id INT, Id_Empresa VARCHAR(10));" &
                "CREATE TEMPORARY TABLE ACTFEmpleados (Id_Empleado INT, Nombre VARCHAR(20), App VARCHAR(20), Apm VARCHAR(20));" &
                "INSERT INTO RecepcionMaquinaria VALUES (7, 1); INSERT INTO Control.Empresas VALUES (1, 'EAGLE'); INSERT INTO ACTFEmpleados VALUES (7, 'JUAN', 'PEREZ', 'LOPEZ')")
            ' Employee 7 matches the single row, and + joins the three name parts with single
            ' spaces.
            Dim dt = Tabla(" Select E.Id_Empresa, (Select Em.Nombre + ' ' +  Em.App + ' ' + Em.Apm  From ACTFEmpleados Em Where  R.id_empleado=Em.Id_Empleado) as Mecanico" &
                " From RecepcionMaquinaria R    inner join Control.dbo.Empresas  E on E.Id = R.Id_Empresa    where R.id_empleado = @Empleado", cnn, {"@Empleado", 7})
            Assert.Equal("EAGLE", dt.Rows(0)("Id_Empresa")) : Assert.Equal("JUAN PEREZ LOPEZ", dt.Rows(0)("Mecanico"))
        End Using
    End Sub

    <Fact>
    Public Sub TiposDeColumnaYNulos()
        ' The second UNION ALL row is NULL in every column but i, so those columns must come back
        ' nullable with DBNull for NULL.
        Dim dt = Tabla("SELECT CAST(7 AS SIGNED) AS i, CAST(1.5 AS DECIMAL(10,2)) AS d, CAST(2.25 AS DECIMAL(19,4)) AS m, " &
                       "CAST(0.5 AS DOUBLE) AS f, CAST('2024-02-29 13:45:10' AS DATETIME) AS dt, 'año' AS s, " &
                       "NULL AS n, X'0102' AS v, CAST(50000000.62 AS DECIMAL(14,6)) AS g UNION ALL SELECT 8, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL")
        Dim f = dt.Rows(0)
        ' SIGNED must arrive as Long and DOUBLE as Double. Decimals go through CDec, so only their
        ' value is compared.
        Assert.Equal(7L, f("i")) : Assert.Equal(1.5D, CDec(f("d"))) : Assert.Equal(2.25D, CDec(f("m"))) : Assert.Equal(0.5, f("f"))
        Assert.Equal(New Date(2024, 2, 29, 13, 45, 10), f("dt")) : Assert.Equal("año", f("s"))
        ' The hex literal must arrive as a two-byte array, and the DECIMAL(14,6) value must keep
        ' 50000000.62 unrounded.
        Assert.Equal(DBNull.Value, f("n")) : Assert.Equal(New Byte() {1, 2}, f("v")) : Assert.Equal(50000000.62D, CDec(f("g")))
        Assert.Equal(DBNull.Value, dt.Rows(1)("d"))
    End Sub

    <Fact>
    Public Sub ParametrosYFilasAfectadas()
        Ejecuta("CREATE TABLE IF NOT EXISTS PruebaTds (Id INT NOT NULL, Nombre VARCHAR(50), Importe DECIMAL(12,2), Fecha DATETIME, Activo BIT NOT NULL DEFAULT 1, Marca BOOL)")
        ' Removing ids 1 and 2 first keeps the row counts asserted below the same on every run.
        Ejecuta("DELETE FROM PruebaTds WHERE Id IN (1, 2)")
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand("INSERT INTO dbo.PruebaTds (Id, Nombre, Importe, Fecha) VALUES (@Id, @Nombre, @Importe, @Fecha)", cnn)
            ' The name holds a quote and a backslash. Reading it back unchanged shows that values
            ' travel as parameters, not as SQL text.
            cmd.Parameters.AddWithValue("@Id", 1) : cmd.Parameters.AddWithValue("@Nombre", "O'Brien \ 1")
            cmd.Parameters.AddWithValue("@Importe", 12.5D) : cmd.Parameters.AddWithValue("@Fecha", New Date(2024, 5, 1))
            Assert.Equal(1, cmd.ExecuteNonQuery())
            ' The command is reused with new values, so row 2 gets Id 2 and a NULL Importe.
            cmd.Parameters("@Id").Value = 2 : cmd.Parameters("@Importe").Value = DBNull.Value
            Assert.Equal(1, cmd.ExecuteNonQuery())
        End Using
        ' Importe = 12.5 can only match row 1, because row 2's Importe is NULL.
        Assert.Equal("O'Brien \ 1", Ejecuta("SELECT Nombre FROM [PruebaTds] WHERE Id = @Id AND Importe = @Importe", "@Id", 1, "@Importe", 12.5D))
        Dim dt = Tabla("SELECT Id, Activo, Marca FROM PruebaTds WHERE Id = 1")
        ' Activo was left to its DEFAULT 1 and reads as True. INT maps to Integer and BOOL to
        ' Boolean.
        Assert.Equal(True, dt.Rows(0)("Activo")) : Assert.Equal(GetType(Integer), dt.Columns("Id").DataType) : Assert.Equal(GetType(Boolean), dt.Columns("Marca").DataType)
        Dim ds As New DataSet
        Using cnn = Conexiones.Glb_cnnServer(), da As New SqlDataAdapter("SELECT Id FROM PruebaTds WHERE Id = 1; SELECT Nombre FROM PruebaTds WHERE Id IN (1, 2)", cnn)
            da.Fill(ds)
        End Using
        Assert.Equal(2, ds.Tables.Count) : Assert.Equal(2, ds.Tables(1).Rows.Count)
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand("UPDATE PruebaTds SET Nombre = Nombre WHERE Id IN (1, 2)", cnn)
            ' No value changes, yet 2 is expected. The count must therefore be of rows matched by
            ' WHERE, not of rows whose data changed.
            Assert.Equal(2, cmd.ExecuteNonQuery())
        End Using
    End Sub

    <Fact>
    Public Sub ErrorDejaLaConexionUsable()
        Using cnn = Conexiones.Glb_cnnServer()
            ' 208 is SQL Server's invalid-object-name error number. The same connection must still
            ' answer afterwards.
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlCommand("SELECT * FROM NoExiste", cnn).ExecuteScalar())
            Assert.Equal(208, ex.Number)
            Assert.Equal(3L, New SqlCommand("SELECT 1 + 2", cnn).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub TransaccionQueSeDeshace()
        Ejecuta("CREATE TABLE IF NOT EXISTS PruebaTds (Id INT NOT NULL, Nombre VARCHAR(50), Importe DECIMAL(12,2), Fecha DATETIME, Activo BIT NOT NULL DEFAULT 1, Marca BOOL)")
        Using cnn = Conexiones.Glb_cnnServer()
            ' SqlClient requires every command on a connection with a pending local transaction to
            ' carry that transaction, which is why both commands pass tx.
            Dim tx = cnn.BeginTransaction()
            Dim cmd As New SqlCommand("INSERT INTO PruebaTds (Id, Nombre) VALUES (@Id, 'tx')", cnn, tx)
            cmd.Parameters.AddWithValue("@Id", 99)
            cmd.ExecuteNonQuery()
            ' Inside the transaction the row is visible (1). After Rollback a fresh connection
            ' counts 0.
            Assert.Equal(1L, New SqlCommand("SELECT COUNT(*) FROM PruebaTds WHERE Id = 99", cnn, tx).ExecuteScalar())
            tx.Rollback()
        End Using
        Assert.Equal(0L, Ejecuta("SELECT COUNT(*) FROM PruebaTds WHERE Id = 99"))
    End Sub

    <Fact>
    Public Sub ProcedimientoConSalida()
        Ejecuta("DROP PROCEDURE IF EXISTS PruebaSalida")
        Ejecuta("CREATE PROCEDURE PruebaSalida(IN Pedido VARCHAR(20), INOUT iError INT, OUT msg VARCHAR(100)) " &
                "BEGIN SET iError = iError + 1; SET msg = CONCAT('pedido ', Pedido); SELECT Pedido AS P; END")
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand("dbo.PruebaSalida", cnn)
            cmd.CommandType = CommandType.StoredProcedure
            ' Parameters are added in an order that differs from the procedure's own order
            ' (Pedido, iError, msg), so they must be matched by name.
            cmd.Parameters.Add("@msg", SqlDbType.VarChar, 100).Direction = ParameterDirection.Output
            cmd.Parameters.AddWithValue("@Pedido", "A1")
            cmd.Parameters.AddWithValue("@iError", 4).Direction = ParameterDirection.InputOutput
            Dim dt As New DataTable
            ' Output values are read only after Load has consumed the result set. iError goes in
            ' as 4 and comes back as 4 + 1 = 5.
            dt.Load(cmd.ExecuteReader())
            Assert.Equal("A1", dt.Rows(0)("P"))
            Assert.Equal(5, cmd.Parameters("@iError").Value)
            Assert.Equal("pedido A1", cmd.Parameters("@msg").Value)
        End Using
    End Sub
End Class
