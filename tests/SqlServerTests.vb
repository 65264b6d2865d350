Imports System.Data.SqlClient
Imports fenroLix

' La ruta de la base de datos: SqlClient -> stubs/SqlServer -> MariaDB (scripts/servicios.sh la levanta).
Public Class SqlServerTests
    Private Shared Function Ejecuta(sql As String, ParamArray valores As Object()) As Object
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand(sql, cnn)
            For i = 0 To valores.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(valores(i)), valores(i + 1))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Tabla(sql As String) As DataTable
        Dim dt As New DataTable
        Using cnn = Conexiones.Glb_cnnServer(), da As New SqlDataAdapter(sql, cnn)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    <Fact>
    Public Sub TiposDeColumnaYNulos()
        Dim dt = Tabla("SELECT CAST(7 AS SIGNED) AS i, CAST(1.5 AS DECIMAL(10,2)) AS d, CAST(2.25 AS DECIMAL(19,4)) AS m, " &
                       "CAST(0.5 AS DOUBLE) AS f, CAST('2024-02-29 13:45:10' AS DATETIME) AS dt, 'año' AS s, " &
                       "NULL AS n, X'0102' AS v UNION ALL SELECT 8, NULL, NULL, NULL, NULL, NULL, NULL, NULL")
        Dim f = dt.Rows(0)
        Assert.Equal(7L, f("i")) : Assert.Equal(1.5D, CDec(f("d"))) : Assert.Equal(2.25D, CDec(f("m"))) : Assert.Equal(0.5, f("f"))
        Assert.Equal(New Date(2024, 2, 29, 13, 45, 10), f("dt")) : Assert.Equal("año", f("s"))
        Assert.Equal(DBNull.Value, f("n")) : Assert.Equal(New Byte() {1, 2}, f("v"))
        Assert.Equal(DBNull.Value, dt.Rows(1)("d"))
    End Sub

    <Fact>
    Public Sub ParametrosYFilasAfectadas()
        Ejecuta("CREATE TABLE IF NOT EXISTS PruebaTds (Id INT NOT NULL, Nombre VARCHAR(50), Importe DECIMAL(12,2), Fecha DATETIME, Activo BIT NOT NULL DEFAULT 1, Marca BOOL)")
        Ejecuta("DELETE FROM PruebaTds WHERE Id IN (1, 2)")
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand("INSERT INTO dbo.PruebaTds (Id, Nombre, Importe, Fecha) VALUES (@Id, @Nombre, @Importe, @Fecha)", cnn)
            cmd.Parameters.AddWithValue("@Id", 1) : cmd.Parameters.AddWithValue("@Nombre", "O'Brien \ 1")
            cmd.Parameters.AddWithValue("@Importe", 12.5D) : cmd.Parameters.AddWithValue("@Fecha", New Date(2024, 5, 1))
            Assert.Equal(1, cmd.ExecuteNonQuery())
            cmd.Parameters("@Id").Value = 2 : cmd.Parameters("@Importe").Value = DBNull.Value
            Assert.Equal(1, cmd.ExecuteNonQuery())
        End Using
        Assert.Equal("O'Brien \ 1", Ejecuta("SELECT Nombre FROM [PruebaTds] WHERE Id = @Id AND Importe = @Importe", "@Id", 1, "@Importe", 12.5D))
        Dim dt = Tabla("SELECT Id, Activo, Marca FROM PruebaTds WHERE Id = 1")
        Assert.Equal(True, dt.Rows(0)("Activo")) : Assert.Equal(GetType(Integer), dt.Columns("Id").DataType) : Assert.Equal(GetType(Boolean), dt.Columns("Marca").DataType)
        Using cnn = Conexiones.Glb_cnnServer(), cmd As New SqlCommand("UPDATE PruebaTds SET Nombre = Nombre WHERE Id IN (1, 2)", cnn)
            Assert.Equal(2, cmd.ExecuteNonQuery())
        End Using
    End Sub

    <Fact>
    Public Sub ErrorDejaLaConexionUsable()
        Using cnn = Conexiones.Glb_cnnServer()
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlCommand("SELECT * FROM NoExiste", cnn).ExecuteScalar())
            Assert.Equal(208, ex.Number)
            Assert.Equal(3L, New SqlCommand("SELECT 1 + 2", cnn).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub TransaccionQueSeDeshace()
        Ejecuta("CREATE TABLE IF NOT EXISTS PruebaTds (Id INT NOT NULL, Nombre VARCHAR(50), Importe DECIMAL(12,2), Fecha DATETIME, Activo BIT NOT NULL DEFAULT 1, Marca BOOL)")
        Using cnn = Conexiones.Glb_cnnServer()
            Dim tx = cnn.BeginTransaction()
            Dim cmd As New SqlCommand("INSERT INTO PruebaTds (Id, Nombre) VALUES (@Id, 'tx')", cnn, tx)
            cmd.Parameters.AddWithValue("@Id", 99)
            cmd.ExecuteNonQuery()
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
            cmd.Parameters.Add("@msg", SqlDbType.VarChar, 100).Direction = ParameterDirection.Output
            cmd.Parameters.AddWithValue("@Pedido", "A1")
            cmd.Parameters.AddWithValue("@iError", 4).Direction = ParameterDirection.InputOutput
            Dim dt As New DataTable
            dt.Load(cmd.ExecuteReader())
            Assert.Equal("A1", dt.Rows(0)("P"))
            Assert.Equal(5, cmd.Parameters("@iError").Value)
            Assert.Equal("pedido A1", cmd.Parameters("@msg").Value)
        End Using
    End Sub
    ' STUFF((SELECT ', ' + a + '-' + b ... FOR XML PATH('')), 1, 2, '') y + entre cadenas, como en la
    ' lista de FrmPedComp_InterCias (sus pagos) y en la impresion del pedido de taller.
    <Fact>
    Public Sub StuffForXmlPathYMasEntreCadenas()
        Ejecuta("DELETE FROM RelPedidoPagos WHERE Pedido = 'TDSPAG'")
        Ejecuta("INSERT IGNORE INTO solpago (Movimiento, FormaPago, Folio) VALUES ('TDS1', 'TR', '10'), ('TDS2', 'CH', '5')")
        Ejecuta("INSERT INTO RelPedidoPagos (Movimiento, Pedido) VALUES ('TDS1', 'TDSPAG'), ('TDS2', 'TDSPAG')")
        Dim Sql = " Coalesce((Select STUFF(( SELECT ', ' + S.formapago +'-'+ S.folio  From solpago S INNER Join RelPedidoPagos R ON R.Movimiento =S.movimiento " &
                  " WHERE R.PEDIDO = @Pedido  FOR XML PATH ('')), 1,2,'')),'') "
        Assert.Equal("TR-10, CH-5", Ejecuta("Select" & Sql, "@Pedido", "TDSPAG"))
        Assert.Equal("", Ejecuta("Select" & Sql, "@Pedido", "NINGUNO"))
        Assert.Equal("TR-10, CH-5|TR-10, CH-5", Ejecuta("Select CONCAT(" & Sql & ", '|', " & Sql & ")", "@Pedido", "TDSPAG"))
        Assert.Equal(7L, Ejecuta("Select (2 + 1) * 2 + 1"))
        Assert.Equal(2L, Ejecuta("Select Count (*) From RelPedidoPagos Where Pedido = 'TDSPAG'"))
    End Sub

End Class
