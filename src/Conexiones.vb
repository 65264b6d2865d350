Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Rutinas de acceso a la base de datos y utilerias que usan las formas.
Public Module Conexiones

    ' Conexion abierta nueva (del pool) en cada llamada: las formas mantienen lectores abiertos
    ' mientras ejecutan otros comandos.
    Public Function Glb_cnnServer() As SqlConnection
        ' The connection comes back already open, and the caller owns it. Callers that finish
        ' their work here wrap it in Using. Callers that return a data reader instead hand it to
        ' ExecuteReader with CommandBehavior.CloseConnection, so it closes when the caller closes
        ' the reader. No connection is shared between calls, so a reader left open on one
        ' connection does not block a command on another.
        Dim cnn As New SqlConnection(My.Settings.CadenaConexion)
        cnn.Open()
        Return cnn
    End Function

    ' Fecha como texto para SQL: 0 la fecha, 1 inicio del dia, 2 fin del dia, EnteroHora fecha y hora.
    Public Function Pub_FechayHora_Str(ByVal Fecha As Date, ByVal Formato As Integer) As String
        ' Formato 1 and 2 are tested before Union.EnteroHora, so if that constant ever equalled 1
        ' or 2 the earlier case would win. Any other number, including 0 or a negative, falls to
        ' Case Else and yields the date alone. Formato 1 and 2 give the first and last second of
        ' the same day, so they can bracket a whole day in a BETWEEN filter.
        Select Case Formato
            Case 1
                Return Fecha.ToString("yyyy-MM-dd") & " 00:00:00"
            Case 2
                Return Fecha.ToString("yyyy-MM-dd") & " 23:59:59"
            Case Union.EnteroHora
                Return Fecha.ToString("yyyy-MM-dd HH:mm:ss")
            Case Else
                Return Fecha.ToString("yyyy-MM-dd")
        End Select
    End Function

    ' Valor de un parametro del sistema (tabla Parametros) para la clave de sucursal dada; "" si no existe.
    Public Function PubParametro(ByVal Parametro As String, ByVal Trans As Object, ByVal Sucursal As String, ByVal p4 As String, ByVal p5 As String, ByVal p6 As String) As String
        ' The lookup needs an exact match on both Parametro and Sucursal, and it runs on its own
        ' short-lived connection. Trans, p4, p5 and p6 do not take part in the query.
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Valor FROM Parametros WHERE Parametro = @Parametro AND Sucursal = @Sucursal", cnn)
            Cmd.Parameters.AddWithValue("@Parametro", Parametro)
            Cmd.Parameters.AddWithValue("@Sucursal", Sucursal)
            Dim Valor As Object = Cmd.ExecuteScalar()
            ' ExecuteScalar gives Nothing when no row matches and DBNull when the row exists but
            ' Valor is NULL. Both cases come back as "", so callers cannot tell a missing
            ' parameter from an empty one.
            If Valor Is Nothing OrElse IsDBNull(Valor) Then Return ""
            Return Trim(Valor.ToString)
        End Using
    End Function

    ' Partidas de pedidos de combustible (Resultado 1) o movimientos del portal (Resultado 2) de la
    ' empresa en el rango, pendientes de conciliar; el proveedor 0 / SELECCIONAR son todos.
    Public Function ACT_SP_CombustiblePedidosPortal(ByVal Proveedor As Object, ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Resultado As Integer) As SqlDataReader
        ' Passing False keeps only rows whose Folio_conc is NULL or 0, which are the rows still
        ' waiting for reconciliation.
        Return CombustiblePedidosPortal(Proveedor, FechaInicio, FechaFin, Resultado, False)
    End Function

    ' Igual que ACT_SP_CombustiblePedidosPortal, pero las ya conciliadas, con su Folio_conc.
    Public Function ACT_SP_CombustiblePedidosPortalConc(ByVal Proveedor As Object, ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Resultado As Integer) As SqlDataReader
        ' Passing True keeps only rows with a nonzero Folio_conc, so the caller sees which
        ' reconciliation folio each row belongs to.
        Return CombustiblePedidosPortal(Proveedor, FechaInicio, FechaFin, Resultado, True)
    End Function

    ''' <summary>
    ''' Builds one of two queries and returns an open reader. Only the fixed fragment "&lt;&gt; 0"
    ''' or "= 0" is concatenated into the SQL text; the company, dates and provider all travel as
    ''' parameters.
    ''' </summary>
    Private Function CombustiblePedidosPortal(ByVal Proveedor As Object, ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Resultado As Integer, ByVal Conciliados As Boolean) As SqlDataReader
        Dim Sql As String
        ' Only Resultado = 1 selects the order side. Any other value, such as 0, 2 or 3, returns
        ' the portal movements.
        If Resultado = 1 Then
            ' Each order line takes its date from the detail's fechaCarga and falls back to the
            ' header's Fecha. The same COALESCE drives the range filter, so a ticket loaded on a
            ' different day than the order is filed under its load date. The FolioTicket column is
            ' aliased Folio, which is the column name ACT_SP_ConciliacionCombustible later reads
            ' from the rows the user marks.
            Sql = "SELECT D.FolioTicket AS Folio, P.Pedido, COALESCE(D.fechaCarga, P.Fecha) AS fecha, P.Proveedor, PC.nombre AS [Nom Proveedor], D.Cantidad, D.Subtotal, COALESCE(D.Folio_conc, 0) AS Folio_conc" &
                  " FROM ActFijos_Pedidos P INNER JOIN ActFijos_Pedidosdet D ON D.Pedido = P.Pedido" &
                  " LEFT JOIN ProveedorCombustible PC ON PC.id_empresa = P.Id_Empresa AND PC.Id_Proveedor = P.Proveedor" &
                  " WHERE P.Id_Empresa = @Empresa AND P.Tipo = 'COMBUSTIBLE' AND COALESCE(D.fechaCarga, P.Fecha) BETWEEN @FechaInicio AND @FechaFin" &
                  " AND (@Proveedor = '0' OR P.Proveedor = @Proveedor) AND COALESCE(D.Folio_conc, 0) " & If(Conciliados, "<> 0", "= 0") &
                  " ORDER BY P.Pedido, D.FolioTicket"
        Else
            ' Portal movements are filtered and ordered by their own Fecha. Litros and Total stand
            ' where the order side has Cantidad and Subtotal, and the provider column is named
            ' id_Proveedor instead of Proveedor.
            Sql = "SELECT M.Folio, M.Movimiento, M.Fecha, M.Id_Proveedor AS id_Proveedor, PC.nombre AS [Nom Proveedor], M.Litros, M.Total, COALESCE(M.Folio_conc, 0) AS Folio_conc" &
                  " FROM ActFijos_PortalCombustible M" &
                  " LEFT JOIN ProveedorCombustible PC ON PC.id_empresa = M.Id_Empresa AND PC.Id_Proveedor = M.Id_Proveedor" &
                  " WHERE M.Id_Empresa = @Empresa AND M.Fecha BETWEEN @FechaInicio AND @FechaFin" &
                  " AND (@Proveedor = '0' OR M.Id_Proveedor = @Proveedor) AND COALESCE(M.Folio_conc, 0) " & If(Conciliados, "<> 0", "= 0") &
                  " ORDER BY M.Fecha, M.Folio"
        End If
        ' Nothing, DBNull and any non-numeric text become 0. For example, a combo showing
        ' "SELECCIONAR" turns into "0", and "0" hits the @Proveedor = '0' branch of the SQL, which
        ' matches every provider.
        If Proveedor Is Nothing OrElse IsDBNull(Proveedor) OrElse Not IsNumeric(Proveedor) Then Proveedor = 0
        ' The connection is deliberately not inside a Using, because it must stay open for the
        ' reader that is returned. It is released when the caller closes that reader.
        Dim Cmd As New SqlCommand(Sql, Glb_cnnServer())
        Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
        ' Both dates are passed as strings and converted by SQL Server. Callers are expected to
        ' build them with Pub_FechayHora_Str, for example formats 1 and 2 to cover whole days.
        Cmd.Parameters.AddWithValue("@FechaInicio", FechaInicio)
        Cmd.Parameters.AddWithValue("@FechaFin", FechaFin)
        ' CStr turns the provider into text, so the '0' test compares strings. The provider-column
        ' comparison leaves the type conversion to SQL Server.
        Cmd.Parameters.AddWithValue("@Proveedor", CStr(Proveedor))
        ' CommandBehavior.CloseConnection ties the connection's life to the reader, so the caller
        ' must close the reader to give the connection back to the pool.
        Return Cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ' Concilia las partidas de pedidos y los movimientos del portal marcados bajo un folio nuevo, en
    ' una transaccion. Un renglon ya conciliado rechaza todo (False); un error de la base se
    ' deshace y se propaga.
    Public Function ACT_SP_ConciliacionCombustible(ByVal dtPedidos As DataTable, ByVal dtPortal As DataTable) As Boolean
        ' One connection carries the whole reconciliation. Every command below runs inside the
        ' single transaction opened on it.
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Trans As SqlTransaction = cnn.BeginTransaction()
            Try
                ' One folio is created before any row is marked, so all marked order lines and
                ' portal movements share the same Folio_conc. If the batch is rejected, the
                ' rollback also removes this header row.
                Dim Folio As Integer = NuevoFolioConciliacion(Trans)
                ' The rows come from the Resultado 1 reader. Each order line is identified by its
                ' Pedido and by Folio, which is the aliased FolioTicket.
                For Each Renglon As DataRow In dtPedidos.Rows
                    ' MarcaConciliado returns False when the row already has a folio. The first
                    ' such row rolls back everything done so far, including earlier lines and the
                    ' new header, and the method returns False. The message is shown only after
                    ' the rollback.
                    If Not MarcaConciliado(Trans, Folio, 1, Renglon("Pedido"), Renglon("Folio")) Then
                        Trans.Rollback()
                        MsgBox("El pedido " & Renglon("Pedido") & " folio " & Renglon("Folio") & " ya esta conciliado.", MsgBoxStyle.Exclamation, "Conciliacion")
                        Return False
                    End If
                Next
                ' Portal rows are identified by Movimiento and Folio as produced by the Resultado
                ' 2 query. They are marked only after every order line has been marked.
                For Each Renglon As DataRow In dtPortal.Rows
                    If Not MarcaConciliado(Trans, Folio, 2, Renglon("Movimiento"), Renglon("Folio")) Then
                        Trans.Rollback()
                        MsgBox("El movimiento " & Renglon("Movimiento") & " ya esta conciliado.", MsgBoxStyle.Exclamation, "Conciliacion")
                        Return False
                    End If
                Next
                ' Commit happens only after both loops finish without a rejection, so the batch is
                ' applied whole or not at all.
                Trans.Commit()
                MsgBox("Conciliacion realizada con el folio " & Folio, MsgBoxStyle.Information, "Conciliacion")
                Return True
            Catch
                Trans.Rollback()
                Throw
            End Try
        End Using
    End Function

    ' Empareja las partidas de pedidos pendientes de la empresa con movimientos pendientes del portal
    ' del mismo proveedor y los mismos litros, y concilia cada par con su propio folio.
    Public Function ACT_SP_ConciliacionAutomaticaCombustible() As Boolean
        ' Both lists are loaded into memory first, and the pairing then runs over them in a single
        ' transaction. Pares counts the pairs that get reconciled.
        Dim Pedidos As New DataTable, Portal As New DataTable
        Dim Pares As Integer
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                ' Only pending lines of the session's company with Tipo COMBUSTIBLE are loaded.
                ' They are ordered by effective load date and then by Pedido, so older lines get
                ' the first chance to claim a matching movement.
                Dim Cmd As New SqlCommand("SELECT D.Pedido, D.FolioTicket AS Folio, P.Proveedor, D.Cantidad FROM ActFijos_Pedidos P INNER JOIN ActFijos_Pedidosdet D ON D.Pedido = P.Pedido" &
                                          " WHERE P.Id_Empresa = @Empresa AND P.Tipo = 'COMBUSTIBLE' AND COALESCE(D.Folio_conc, 0) = 0 ORDER BY COALESCE(D.fechaCarga, P.Fecha), D.Pedido", cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Pedidos.Load(Cmd.ExecuteReader())
                ' The same variable gets a fresh command for the portal side. Pending movements
                ' are ordered by Fecha and then Folio, so within a provider the earliest movement
                ' with equal litres is paired first.
                Cmd = New SqlCommand("SELECT Movimiento, Folio, Id_Proveedor, Litros FROM ActFijos_PortalCombustible WHERE Id_Empresa = @Empresa AND COALESCE(Folio_conc, 0) = 0 ORDER BY Fecha, Folio", cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Portal.Load(Cmd.ExecuteReader())
                ' The transaction begins only after both readers have been consumed into
                ' DataTables. From here on every write goes through Trans.
                Dim Trans As SqlTransaction = cnn.BeginTransaction()
                Try
                    ' Pairing is greedy and first-come. Each order line scans the portal list from
                    ' the top and takes the first movement still available with the same provider
                    ' and equal litres.
                    For Each Ped As DataRow In Pedidos.Rows
                        For Each Mov As DataRow In Portal.Rows
                            ' The RowState test comes first because reading a field of a Deleted
                            ' row throws, and AndAlso stops before that read. Providers are
                            ' compared as strings because the two columns may have different
                            ' types. Litres are compared after rounding to 2 decimals, so 40.004
                            ' and 40.001 both become 40.00 and pair.
                            If Mov.RowState <> DataRowState.Deleted AndAlso CStr(Mov("Id_Proveedor")) = CStr(Ped("Proveedor")) AndAlso Math.Round(CDbl(Mov("Litros")), 2) = Math.Round(CDbl(Ped("Cantidad")), 2) Then
                                ' Unlike the manual reconciliation, each pair gets its own new
                                ' folio, so every matched line and movement can be traced back to
                                ' its partner.
                                Dim Folio As Integer = NuevoFolioConciliacion(Trans)
                                ' Both rows were read as pending, and both marks run in the same
                                ' transaction that created the folio.
                                MarcaConciliado(Trans, Folio, 1, Ped("Pedido"), Ped("Folio"))
                                MarcaConciliado(Trans, Folio, 2, Mov("Movimiento"), Mov("Folio"))
                                ' Delete only marks the in-memory row as Deleted; the row stays in
                                ' the Rows collection while the loop runs. The RowState test above
                                ' then keeps later order lines from pairing with the same
                                ' movement.
                                Mov.Delete()
                                Pares += 1
                                ' Leaving the inner loop stops the scan once this order line has
                                ' its partner, so each order line is paired at most once.
                                Exit For
                            End If
                        Next
                    Next
                    ' All pairs are committed together. A failure on any pair rolls back every
                    ' pair made in this run.
                    Trans.Commit()
                Catch
                    ' The rollback happens here, on the still-open connection. The exception is
                    ' then re-thrown to the outer Catch, which shows it and returns False.
                    Trans.Rollback()
                    Throw
                End Try
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Conciliacion automatica )")
            Return False
        End Try
        ' The count is reported even when it is 0. The method returns True whenever no exception
        ' occurred, regardless of how many pairs were found.
        MsgBox("Se conciliaron " & Pares & " partidas.", MsgBoxStyle.Information, "Conciliacion automatica")
        Return True
    End Function

    ' Folio de conciliacion nuevo (encabezado con empresa, usuario y fecha) dentro de la transaccion.
    Private Function NuevoFolioConciliacion(ByVal Trans As SqlTransaction) As Integer
        ' The next folio is computed in the same statement that inserts it, as the table-wide
        ' maximum plus 1. COALESCE makes the first folio 1 on an empty table, and a maximum of 57
        ' gives 58. The folio is not restricted by company, although the company is stored in the
        ' row.
        Dim Cmd As New SqlCommand("INSERT INTO ActFijos_ConciliacionCombustible (Folio_conc, Id_Empresa, Usuario, Fecha) SELECT COALESCE(MAX(Folio_conc), 0) + 1, @Empresa, @Usuario, @Fecha FROM ActFijos_ConciliacionCombustible", Trans.Connection, Trans)
        Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
        Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
        ' The timestamp is stored as text built by Pub_FechayHora_Str with date and time.
        Cmd.Parameters.AddWithValue("@Fecha", Pub_FechayHora_Str(Date.Now, Union.EnteroHora))
        Cmd.ExecuteNonQuery()
        ' The maximum is read back inside the same transaction, so it returns the row this call
        ' just inserted.
        Cmd = New SqlCommand("SELECT MAX(Folio_conc) FROM ActFijos_ConciliacionCombustible", Trans.Connection, Trans)
        Return CInt(Cmd.ExecuteScalar())
    End Function

    ' Pone el folio de conciliacion a una partida de pedido (Lado 1: pedido y folio de ticket) o a un
    ' movimiento del portal (Lado 2: movimiento y folio) aun sin conciliar; False si no habia tal renglon.
    Private Function MarcaConciliado(ByVal Trans As SqlTransaction, ByVal Folio As Integer, ByVal Lado As Integer, ByVal Registro As Object, ByVal FolioRegistro As Object) As Boolean
        ' Lado = 1 updates order detail; any other value updates the portal table. Only the portal
        ' statement filters by company, although @Empresa is bound for both.
        Dim Sql As String
        If Lado = 1 Then
            ' The COALESCE condition keeps an existing folio from being overwritten. If the line
            ' already has one, nothing is updated and the method reports False.
            Sql = "UPDATE ActFijos_Pedidosdet SET Folio_conc = @Folio WHERE Pedido = @Registro AND FolioTicket = @FolioRegistro AND COALESCE(Folio_conc, 0) = 0"
        Else
            Sql = "UPDATE ActFijos_PortalCombustible SET Folio_conc = @Folio WHERE Id_Empresa = @Empresa AND Movimiento = @Registro AND Folio = @FolioRegistro AND COALESCE(Folio_conc, 0) = 0"
        End If
        Dim Cmd As New SqlCommand(Sql, Trans.Connection, Trans)
        Cmd.Parameters.AddWithValue("@Folio", Folio)
        Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
        ' Registro is sent as text. FolioRegistro goes through CInt, so a non-numeric folio throws
        ' InvalidCastException before the update runs, and the caller's Catch rolls the
        ' transaction back.
        Cmd.Parameters.AddWithValue("@Registro", CStr(Registro))
        Cmd.Parameters.AddWithValue("@FolioRegistro", CInt(FolioRegistro))
        ' True means at least one row now carries the folio. ACT_SP_ConciliacionCombustible reads
        ' False as the row being already reconciled.
        Return Cmd.ExecuteNonQuery() > 0
    End Function

    ' Corrige un pedido por error: Opcion 1 los datos de la solicitud (proveedor, litros, odometro,
    ' fecha y concepto); Opcion 2 regresa la comprobacion a captura. Guarda la correccion y su razon.
    Public Sub ACT_SP_Modificacion_Pedido_X_Error(ByVal Opcion As Integer, ByVal Pedido As String, ByVal Proveedor As Integer, ByVal Litros As Double, ByVal Odometro As Double, ByVal Fecha As String, ByVal Concepto As String, ByVal Razon As String)
        ' The correction and its log entry are written in one transaction on one connection, so
        ' either both persist or neither does.
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Trans As SqlTransaction = cnn.BeginTransaction()
            Try
                Dim Cmd As SqlCommand
                ' Only Opcion = 1 rewrites the request data. Any other value just returns the
                ' order to CAPTURA.
                If Opcion = 1 Then
                    Cmd = New SqlCommand("UPDATE ActFijos_Pedidos SET Proveedor = @Proveedor, CantidadSolicitada = @Litros, Kilometraje = @Odometro, Fecha = @Fecha, Concepto = @Concepto WHERE Pedido = @Pedido AND Id_Empresa = @Empresa", cnn, Trans)
                Else
                    Cmd = New SqlCommand("UPDATE ActFijos_Pedidos SET Estatus = 'CAPTURA' WHERE Pedido = @Pedido AND Id_Empresa = @Empresa", cnn, Trans)
                End If
                ' Every parameter is bound no matter which Opcion runs, because the same command
                ' is later reused for the log INSERT, which needs all of them. The Opcion 2 UPDATE
                ' simply does not refer to the extra ones.
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Cmd.Parameters.AddWithValue("@Proveedor", Proveedor)
                Cmd.Parameters.AddWithValue("@Litros", Litros)
                Cmd.Parameters.AddWithValue("@Odometro", Odometro)
                Cmd.Parameters.AddWithValue("@Fecha", Fecha)
                Cmd.Parameters.AddWithValue("@Concepto", Concepto)
                Cmd.ExecuteNonQuery()
                ' Changing CommandText keeps the parameters already bound, so the log row reuses
                ' @Pedido, @Proveedor, @Litros and the rest. For Opcion 2 the log therefore
                ' records the values passed in, even though they were not applied to the order.
                Cmd.CommandText = "INSERT INTO ActFijos_PedidosModificacion (Pedido, Opcion, Proveedor, Litros, Kilometraje, Fecha, Concepto, Razon, Usuario, Fum) VALUES (@Pedido, @Opcion, @Proveedor, @Litros, @Odometro, @Fecha, @Concepto, @Razon, @Usuario, @Fum)"
                Cmd.Parameters.AddWithValue("@Opcion", Opcion)
                Cmd.Parameters.AddWithValue("@Razon", Razon)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Fum", Pub_FechayHora_Str(Date.Now, Union.EnteroHora))
                Cmd.ExecuteNonQuery()
                ' Commit comes after the log insert, so a failed log entry undoes the correction
                ' as well.
                Trans.Commit()
                MsgBox("El pedido " & Trim(Pedido) & " se modifico correctamente.", MsgBoxStyle.Information, "Modificacion de Pedido")
            Catch ex As Exception
                ' Errors are rolled back and shown here, not re-thrown. Because this is a Sub, the
                ' caller gets no signal of success or failure.
                Trans.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Modificacion de Pedido )")
            End Try
        End Using
    End Sub

    ' Vehiculos de la empresa, con "SELECCIONAR" (valor 0) primero; el valor es el Id_Vehiculo.
    Public Sub CargaVehiculos(ByVal Cbo As ComboBox)
        ' CONCAT treats a NULL Descripcion as empty text, and RTRIM drops the trailing space that
        ' leaves. The placeholder row SELECCIONAR has value 0, which the combo offers ahead of the
        ' real vehicles.
        LlenaComboPedidos(Cbo, "SELECT id_vehiculo, RTRIM(CONCAT(matricula, ' ', Descripcion)) FROM ActFijos_Vehiculo WHERE Id_Empresa = @Empresa ORDER BY matricula",
                          {"SELECCIONAR"}, "@Empresa", Glb_Id_Empresa)
    End Sub

    ' Empleados que tienen vehiculo en la empresa, con "SELECCIONAR" (valor 0) primero; el valor es el Id_Vehiculo del empleado.
    Public Sub CargaEmpleadosConIdVehiculo(ByVal Cbo As ComboBox)
        ' The list contains only vehicles with an assigned employee, because of the INNER JOIN. An
        ' employee with two vehicles appears twice, once per vehicle, each with its own
        ' id_vehiculo value.
        LlenaComboPedidos(Cbo, "SELECT B.id_vehiculo, RTRIM(CONCAT(C.Nombre, ' ', C.App, ' ', C.Apm)) AS Nombre FROM ActFijos_Vehiculo B INNER JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.Id_Empresa = @Empresa ORDER BY Nombre",
                          {"SELECCIONAR"}, "@Empresa", Glb_Id_Empresa)
    End Sub

    ' Rendimiento por pedido de combustible del vehiculo (0: todos) en el rango: lectura del odometro,
    ' la lectura anterior del vehiculo, distancia, litros cargados y kilometros por litro.
    Public Function ACT_SP_Rpt_Rendimiento(ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Id_Vehiculo As String) As SqlDataReader
        ' KmAnterior is the highest odometer among this vehicle's earlier fuel orders, those with
        ' an earlier date or the same date and a lower Pedido. The search is not limited to the
        ' date range, so the first order in the range still sees its predecessor. With no earlier
        ' order, KmAnterior equals the order's own odometer and the distance is 0. For example,
        ' 12500 km after 12100 km with 40 litres gives Distancia 400 and Rendimiento 10.00. The *
        ' 1.0 avoids integer division, and zero Consumo yields 0 instead of a division error.
        Dim Sql As String = "SELECT X.*, X.Kilometraje - X.KmAnterior AS Distancia," &
            " CASE WHEN X.Consumo > 0 THEN ROUND((X.Kilometraje - X.KmAnterior) * 1.0 / X.Consumo, 2) ELSE 0 END AS Rendimiento FROM" &
            " (SELECT A.Id_Vehiculo, RTRIM(CONCAT(B.matricula, ' ', B.Descripcion)) AS Vehiculo, COALESCE(B.conductor, '') AS Responsable, A.Pedido, A.Fecha, A.Concepto, A.Kilometraje," &
            " COALESCE((SELECT MAX(K.Kilometraje) FROM ActFijos_Pedidos K WHERE K.Id_Empresa = A.Id_Empresa AND K.Tipo = 'COMBUSTIBLE' AND K.Id_Vehiculo = A.Id_Vehiculo" &
            " AND (K.Fecha < A.Fecha OR (K.Fecha = A.Fecha AND K.Pedido < A.Pedido))), A.Kilometraje) AS KmAnterior, A.CantidadReal AS Consumo" &
            " FROM ActFijos_Pedidos A INNER JOIN ActFijos_Vehiculo B ON B.id_vehiculo = A.Id_Vehiculo" &
            " WHERE A.Id_Empresa = @Empresa AND A.Tipo = 'COMBUSTIBLE' AND A.Fecha BETWEEN @FechaInicio AND @FechaFin AND (@Vehiculo = '0' OR A.Id_Vehiculo = @Vehiculo)) X" &
            " ORDER BY X.Id_Vehiculo, X.Fecha, X.Pedido"
        ' The connection outlives this method inside the returned reader and closes only when the
        ' caller closes the reader.
        Dim Cmd As New SqlCommand(Sql, Glb_cnnServer())
        Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
        Cmd.Parameters.AddWithValue("@FechaInicio", FechaInicio)
        Cmd.Parameters.AddWithValue("@FechaFin", FechaFin)
        ' Id_Vehiculo travels as text. "0" matches the @Vehiculo = '0' branch and reports every
        ' vehicle of the company.
        Cmd.Parameters.AddWithValue("@Vehiculo", Id_Vehiculo)
        Return Cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ' ---------------- Pedidos de compra inter compañias (FrmPedComp_InterCias) ----------------

    ' Muestra y habilita el boton.
    Public Sub btnMostrar(ByVal Btn As Button)
        ' Both properties are set because a visible button can still be disabled, and the other
        ' way round.
        Btn.Visible = True
        Btn.Enabled = True
    End Sub

    ' Proveedores de la empresa que son compañias hermanas (Proveedores.Intercia).
    Public Sub CargaProveedorInterCias(ByVal Cbo As ComboBox, ByVal Seleccionar As Boolean)
        ' CONCAT(Proveedor, '') makes the value column text. When Seleccionar is False, no
        ' placeholder row is added and the first real provider is selected.
        LlenaComboPedidos(Cbo, "SELECT CONCAT(Proveedor, ''), Nombre FROM Proveedores WHERE Id_Empresa = @Empresa AND Intercia = 1 ORDER BY Nombre",
                          If(Seleccionar, {"SELECCIONAR"}, New String() {}), "@Empresa", Trim(Glb_Id_Empresa))
    End Sub

    ' Empleados (valor Id_Empleado); con Todos pone "TODOS" (valor 0) primero.
    Public Sub CargaEmpleados(ByVal Cbo As ComboBox, ByVal Todos As Boolean, ByVal Filtro1 As String, ByVal Filtro2 As String)
        LlenaComboPedidos(Cbo, "SELECT Id_Empleado, CONCAT(Nombre, ' ', App, ' ', Apm) FROM Nom_Empleados ORDER BY Nombre, App, Apm",
                          If(Todos, {"TODOS"}, New String() {}))
    End Sub

    ' Compradores: los empleados que son usuarios del sistema; con Todos pone "TODOS" primero.
    Public Sub pubRellenarCboCompradores(ByVal Cbo As ComboBox, ByVal Todos As Boolean)
        ' The INNER JOIN keeps only employees that have a user record in Gob_Usuarios. The list is
        ' ordered by first name only.
        LlenaComboPedidos(Cbo, "SELECT E.Id_Empleado, CONCAT(E.Nombre, ' ', E.App, ' ', E.Apm) FROM Nom_Empleados E INNER JOIN Gob_Usuarios U ON U.Id_Empleado = E.Id_Empleado ORDER BY E.Nombre",
                          If(Todos, {"TODOS"}, New String() {}))
    End Sub

    ' Departamentos de compra de los pedidos de resurtido (DeptosCompra, TipoPedido RESURTIDO).
    Public Sub CargaDeptosPedidos_Resurtido(ByVal Cbo As ComboBox, ByVal Todos As Boolean)
        ' Delegates to the same loader as the no-inventory orders, with the order type fixed to
        ' RESURTIDO.
        CargaDeptosPedidos_SinInventariar(Cbo, Todos, "RESURTIDO")
    End Sub

    ' Limites de compra de la sucursal; con Todos pone "TODOS" primero.
    Public Sub pubRellenarCboLimiteCompras(ByVal Cbo As ComboBox, ByVal Empresa As String, ByVal Sucursal As String, ByVal Todos As Boolean)
        ' The limit is both value and text. The company and branch are trimmed before being bound.
        LlenaComboPedidos(Cbo, "SELECT LimiteCompras, LimiteCompras FROM LimitesCompras WHERE Id_Empresa = @Empresa AND Id_Sucursal = @Sucursal ORDER BY LimiteCompras",
                          If(Todos, {"TODOS"}, New String() {}), "@Empresa", Trim(Empresa), "@Sucursal", Trim(Sucursal))
    End Sub

    ' Conceptos de gasto del departamento.
    Public Sub pubRellenarCboConceptosGastos(ByVal Cbo As ComboBox, ByVal Empresa As String, ByVal Depto As String)
        ' No placeholder row is added, so the combo opens on the first concept of the department.
        LlenaComboPedidos(Cbo, "SELECT Concepto, Concepto FROM ConceptosGastos WHERE Id_Empresa = @Empresa AND Depto = @Depto ORDER BY Concepto",
                          New String() {}, "@Empresa", Trim(Empresa), "@Depto", Trim(Depto))
    End Sub

    ' Servicios de taller (recepciones de maquinaria) del cliente; deja elegido el dado.
    Public Sub CargaServiciosTallerxCliente(ByVal Cbo As ComboBox, ByVal Cliente As String, ByVal Servicio As String)
        LlenaComboPedidos(Cbo, "SELECT Movimiento, CONCAT(Movimiento, ' - ', Concepto) FROM RecepcionMaquinaria WHERE Id_Cliente = @Cliente ORDER BY Movimiento",
                          New String() {}, "@Cliente", Trim(Cliente))
        ' The selection is applied after the binding in LlenaComboPedidos. A blank Servicio leaves
        ' whatever row the binding selected first.
        If Trim(Servicio) <> "" Then Cbo.SelectedValue = Trim(Servicio)
    End Sub

    ' Cotizaciones del cliente; deja elegida la dada.
    Public Sub CargaCotizacionrxClienteSPedido(ByVal Cbo As ComboBox, ByVal Cliente As String, ByVal Cotizacion As String)
        LlenaComboPedidos(Cbo, "SELECT Cotizacion, CONCAT(Cotizacion, ' - ', Concepto) FROM Cotizaciones WHERE Id_Cliente = @Cliente ORDER BY Cotizacion",
                          New String() {}, "@Cliente", Trim(Cliente))
        ' As with services, a blank Cotizacion keeps the default first row selected.
        If Trim(Cotizacion) <> "" Then Cbo.SelectedValue = Trim(Cotizacion)
    End Sub

    ' Nombre del cliente, o "NO LOCALIZADO".
    Public Function TraeCliente(ByVal Cliente As String) As String
        ' The name is read on a connection of its own, and the key is trimmed before the lookup.
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Nombre FROM Clientes WHERE Id_Cliente = @Cliente", Cnn)
            Cmd.Parameters.AddWithValue("@Cliente", Trim(Cliente))
            Dim Nombre As Object = Cmd.ExecuteScalar()
            ' Both "no row" and a NULL name map to the same "NO LOCALIZADO" text.
            If Nombre Is Nothing OrElse IsDBNull(Nombre) Then Return "NO LOCALIZADO"
            Return Trim(Nombre.ToString)
        End Using
    End Function

    ' Carga en Glb_IdCliente y Glb_NombreCliente los datos del cliente ("" si no existe).
    Public Sub CLI_SP_TraerDatosxCliente(ByVal Cliente As String)
        ' The id is stored even when the client does not exist. In that case the name stays "", so
        ' callers can test the name to see whether the client was found.
        Glb_IdCliente = Trim(Cliente)
        Glb_NombreCliente = ""
        ' Two round trips are made: a count first, then the name only when the count is positive.
        ' Empty Estatus and Tipo are passed because ExisteCliente does not use them.
        If ExisteCliente(Cliente, "", "") > 0 Then Glb_NombreCliente = TraeCliente(Cliente)
    End Sub

    ' Cuantos clientes tienen esa clave.
    Public Function ExisteCliente(ByVal Cliente As String, ByVal Estatus As String, ByVal Tipo As String) As Integer
        ' Only the key is compared. Estatus and Tipo do not take part in the count.
        Return Cuenta("SELECT COUNT(*) FROM Clientes WHERE Id_Cliente = @Cliente", "@Cliente", Trim(Cliente))
    End Function

    ' Cuantas series de folio hay de la operacion en la empresa y sucursal.
    Public Function ExisteOperacion(ByVal Empresa As String, ByVal Sucursal As String, ByVal Operacion As String) As Integer
        ' All three keys are trimmed. A result of 0 means the branch has no folio series for that
        ' operation yet.
        Return Cuenta("SELECT COUNT(*) FROM Operaciones WHERE Id_Empresa = @Empresa AND Id_Sucursal = @Sucursal AND Operacion = @Operacion",
                      "@Empresa", Trim(Empresa), "@Sucursal", Trim(Sucursal), "@Operacion", Trim(Operacion))
    End Function

    ' Crea la serie de folios de la operacion para la empresa y sucursal.
    Public Function InsertaOperacionOfi(ByVal Empresa As String, ByVal Sucursal As String, ByVal Operacion As String) As Boolean
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                ' The new series starts with Folio 0.
                Dim Cmd As New SqlCommand("INSERT INTO Operaciones (Id_Empresa, Id_Sucursal, Operacion, Folio) VALUES (@Empresa, @Sucursal, @Operacion, 0)", Cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(Sucursal))
                Cmd.Parameters.AddWithValue("@Operacion", Trim(Operacion))
                Cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( InsertaOperacionOfi )")
            Return False
        End Try
    End Function

    ' Un dato del pedido: ESTATUS, ESTATUSIMP, AUTORIZADO (Confirmo) o PEDIDOTALLER (ServicioTaller);
    ' "" si el pedido no existe.
    Public Function DameValorPedido(ByVal Pedido As String, ByVal Campo As String) As String
        Dim Columna As String
        ' The requested field is mapped to a fixed column name because the column is concatenated
        ' into the SQL, not bound as a parameter. Only these four names can ever reach the
        ' statement. For example, " autorizado" trims and upper-cases to AUTORIZADO and reads
        ' Confirmo; any unknown field reads Estatus.
        Select Case UCase(Trim(Campo))
            Case "ESTATUSIMP" : Columna = "EstatusImp"
            Case "AUTORIZADO" : Columna = "Confirmo"
            Case "PEDIDOTALLER" : Columna = "ServicioTaller"
            Case Else : Columna = "Estatus"
        End Select
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT " & Columna & " FROM Pedidos WHERE Pedido = @Pedido", Cnn)
            Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
            Dim Dato As Object = Cmd.ExecuteScalar()
            ' A missing order and a NULL value both return "".
            If Dato Is Nothing OrElse IsDBNull(Dato) Then Return ""
            Return Trim(Dato.ToString)
        End Using
    End Function

    ' Fecha del pedido (Date.MinValue si no existe).
    Public Function DameFechaPedido(ByVal Pedido As String) As Date
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Fecha FROM Pedidos WHERE Pedido = @Pedido", Cnn)
            Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
            Dim Dato As Object = Cmd.ExecuteScalar()
            ' Date.MinValue stands for "no such order or no date"; callers compare against it
            ' instead of catching an error.
            If Dato Is Nothing OrElse IsDBNull(Dato) Then Return Date.MinValue
            ' CDate converts the scalar to a Date before it is returned.
            Return CDate(Dato)
        End Using
    End Function

    ' True si algun renglon del pedido ya tiene cantidad recibida.
    Public Function PedidoRecibido(ByVal Pedido As String) As Boolean
        ' The count is limited to lines with Recibida above zero, so one partially received line
        ' is enough to return True.
        Return Cuenta("SELECT COUNT(*) FROM PedidosDet WHERE Pedido = @Pedido AND Recibida > 0", "@Pedido", Trim(Pedido)) > 0
    End Function

    ' Marca el pedido como impreso.
    Public Function ActualizaEstatusImpresionPedido(ByVal Pedido As String) As Boolean
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("UPDATE Pedidos SET EstatusImp = 'SI' WHERE Pedido = @Pedido", Cnn)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                ' True only when an order with that number existed. An unknown number gives False
                ' without any message.
                Return Cmd.ExecuteNonQuery() > 0
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( ActualizaEstatusImpresionPedido )")
            Return False
        End Try
    End Function

    ' Actualiza (coloca) el pedido: estatus Actualizad y documento ORDEN.
    Public Function PRO_SP_ActualizaPedidosCompras(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As Boolean
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                ' Only orders still in Captura are updated, so calling this twice returns False
                ' the second time. Sucursal does not take part in the filter.
                Dim Cmd As New SqlCommand("UPDATE Pedidos SET Estatus = 'Actualizad', Formato = 'ORDEN', Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Pedido = @Pedido AND Estatus = 'Captura'", Cnn)
                ' Now is bound as a DateTime, so the database stores the client machine's local
                ' time.
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Return Cmd.ExecuteNonQuery() > 0
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_ActualizaPedidosCompras )")
            Return False
        End Try
    End Function

    ' Guarda los cambios del pedido: encabezado, gastos (PedidosGastos), IVA y los proveedores
    ' intermediarios. Datos por posicion (ver FrmPedComp_InterCias.ModificaPedido). Devuelve
    ' (0) estatus ("0" = bien), (1) mensaje.
    Public Function PRO_SP_ModificaPedidosCompras(ByVal Datos() As String) As String()
        ' D is always 43 entries long. Missing positions and Nothing become "", and values beyond
        ' position 42 are ignored. For example, a 30-item Datos leaves D(30) to D(42) as "".
        Dim D(42) As String
        For i As Integer = 0 To 42
            D(i) = If(i < Datos.Length AndAlso Datos(i) IsNot Nothing, Trim(Datos(i)), "")
        Next
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = Cnn.BeginTransaction()
            Try
                Dim Cmd As New SqlCommand("UPDATE Pedidos SET Proveedor = @p2, Id_Cliente = @p3, Fecha = @p4, Depto = @p5, Id_Comprador = @p6, Concepto_Gasto = @p7, Solicita = (SELECT RTRIM(CONCAT(Nombre, ' ', App, ' ', Apm)) FROM Nom_Empleados WHERE Id_Empleado = @p8), Id_Solicita = @p8, Observ1 = @p9, Observ2 = @p10, Pedimento = @p11, GUIA = @p12, Referencia = @p13, Moneda = @p14, TCambio1 = @p15, " &
                    "Es_T1 = @p30, IVA_Pedimento = @p31, IVA_Aduanal = @p32, IVA_DHL = @p33, IVA_NoDeducible = @p34, IVA_Compras = @p35, IVA_Retenido = @p36, IVA_Fletes = @p37, Proveedor_aa = @p38, Proveedor_dd = @p39, Gastos = @p28, Costo_ConGastos = Costo_SinGastos + @p28, VOR = @p27, Fum = @Fum, Id_Usuario = @Usuario " &
                    "WHERE Id_Empresa = @p0 AND Pedido = @p29", Cnn, Tr)
                ' Parameters @p0 to @p41 are bound; D(42) is never used. Positions 0 to 14, 29, 38
                ' and 39 go in as trimmed text, and the rest pass through Valor as Decimal, so
                ' "$1,250.50" becomes 1250.50 and "" becomes 0. Parameters the UPDATE does not
                ' mention, such as @p16 to @p26, @p40 and @p41, are bound anyway because the
                ' gastos INSERT reuses this command.
                For i As Integer = 0 To 41
                    Cmd.Parameters.AddWithValue("@p" & i, If(i >= 15 AndAlso i <> 29 AndAlso i <> 38 AndAlso i <> 39, CObj(Valor(D(i))), D(i)))
                Next
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                ' Zero rows means no order with that company and number. The gastos table is left
                ' untouched, and the result is status "1" instead of an exception.
                If Cmd.ExecuteNonQuery() = 0 Then
                    Tr.Rollback()
                    Return New String() {"1", "El pedido " & D(29) & " no existe"}
                End If
                ' The expense row is replaced, not edited: a delete followed by one insert in the
                ' same transaction leaves exactly one PedidosGastos row for the order.
                Cmd.CommandText = "DELETE FROM PedidosGastos WHERE Id_Empresa = @p0 AND Pedido = @p29"
                Cmd.ExecuteNonQuery()
                ' The expense columns take positions 16 to 28, plus 40 and 41. Position 28 is the
                ' same total that the header stored as Gastos and added to Costo_ConGastos.
                Cmd.CommandText = "INSERT INTO PedidosGastos (Id_Empresa, Pedido, DTA, PREV, HONS, FLETE, CTAA, DSCN, MAOB, Paqueteria, IGI, SEGUROS, OTGA, VOR, TOTAL, TotalPagoIntImp, TotalPagoProvFletes) " &
                    "VALUES (@p0, @p29, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24, @p25, @p26, @p27, @p28, @p40, @p41)"
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                Return New String() {"0", ""}
            Catch ex As Exception
                ' The rollback also undoes the header update. The message is shown here and also
                ' returned in position 1, so callers should not show it again.
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_ModificaPedidosCompras )")
                Return New String() {"1", ex.Message}
            End Try
        End Using
    End Function

    ' Facturas relacionadas con el pedido (lector que cierra su conexion).
    Private Function LeeRelacionPedidoFacturas(ByVal Empresa As String, ByVal Pedido As String) As SqlDataReader
        ' The caller must close the returned reader, which also closes the connection.
        Dim Cmd As New SqlCommand("SELECT Pedido, Fecha, Factura, Iva, SubTotal_Factura, Impuestos_Factura, Total_Factura, SubTotal_Pedido, Impuestos_Pedido, Total_Pedido, TC FROM PedidosRelFact WHERE Id_Empresa = @Empresa AND Pedido = @Pedido ORDER BY Fecha, Factura", Glb_cnnServer())
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
        Return Cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ' Relaciona una factura del proveedor con el pedido; devuelve las facturas del pedido.
    Public Function COM_SP_InsertaRelacionPedidoFactura(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String, ByVal Factura As String, ByVal Fecha As String, ByVal Iva As Double, ByVal SubTotal_Factura As Double, ByVal Impuestos_Factura As Double, ByVal Total_Factura As Double, ByVal SubTotal_Pedido As Double, ByVal Impuestos_Pedido As Double, ByVal Total_Pedido As Double, ByVal TC As Double) As SqlDataReader
        ' Failures of the insert, such as a duplicate or a bad value, are shown but swallowed. The
        ' method still returns the list, which then simply lacks the new invoice.
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("INSERT INTO PedidosRelFact (Id_Empresa, Id_Sucursal, Pedido, Factura, Fecha, Iva, SubTotal_Factura, Impuestos_Factura, Total_Factura, SubTotal_Pedido, Impuestos_Pedido, Total_Pedido, TC) " &
                    "VALUES (@Empresa, @Sucursal, @Pedido, @Factura, @Fecha, @Iva, @SF, @IF, @TF, @SP, @IP, @TP, @TC)", Cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(Sucursal))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.Parameters.AddWithValue("@Factura", Trim(Factura))
                Cmd.Parameters.AddWithValue("@Fecha", Fecha)
                Cmd.Parameters.AddWithValue("@Iva", Iva)
                Cmd.Parameters.AddWithValue("@SF", SubTotal_Factura)
                Cmd.Parameters.AddWithValue("@IF", Impuestos_Factura)
                Cmd.Parameters.AddWithValue("@TF", Total_Factura)
                Cmd.Parameters.AddWithValue("@SP", SubTotal_Pedido)
                Cmd.Parameters.AddWithValue("@IP", Impuestos_Pedido)
                Cmd.Parameters.AddWithValue("@TP", Total_Pedido)
                Cmd.Parameters.AddWithValue("@TC", TC)
                Cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( COM_SP_InsertaRelacionPedidoFactura )")
        End Try
        ' The list is read on a new connection after the insert has committed on its own, so the
        ' new row is visible.
        Return LeeRelacionPedidoFacturas(Empresa, Pedido)
    End Function

    ' Quita la relacion de la factura con el pedido; devuelve las facturas que le quedan.
    Public Function COM_SP_EliminaRelacionPedidoFactura(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String, ByVal Factura As String) As SqlDataReader
        ' As with the insert, a failed delete is shown and swallowed, and the current list is
        ' still returned.
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("DELETE FROM PedidosRelFact WHERE Id_Empresa = @Empresa AND Pedido = @Pedido AND Factura = @Factura", Cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.Parameters.AddWithValue("@Factura", Trim(Factura))
                Cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( COM_SP_EliminaRelacionPedidoFactura )")
        End Try
        ' The remaining invoices are read on a new connection after the delete has finished.
        Return LeeRelacionPedidoFacturas(Empresa, Pedido)
    End Function

    ' True si hay una solicitud de autorizacion pendiente para el documento.
    Public Function ExisteComSolicitudAutorizacion(ByVal Movimiento As String, ByVal Tabla As String, ByVal TipoAutorizacion As String) As Boolean
        ' Only requests in PENDIENTE count, so an approved or rejected request does not block a
        ' new one.
        Return Cuenta("SELECT COUNT(*) FROM Com_SolicitudesAutorizacion WHERE Movimiento = @Movimiento AND Tabla = @Tabla AND TipoAutorizacion = @Tipo AND Estatus = 'PENDIENTE'",
                      "@Movimiento", Trim(Movimiento), "@Tabla", Trim(Tabla), "@Tipo", Trim(TipoAutorizacion)) > 0
    End Function

    ' Asunto de la solicitud de autorizacion con ese codigo ("" si no existe).
    Public Function DameAsuntoAutorizacionCompras(ByVal Codigo As String) As String
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Concepto FROM Com_SolicitudesAutorizacion WHERE Id = @Codigo", Cnn)
            ' Val takes the leading numeric part of the code: "12A" becomes 12 and "" becomes 0,
            ' which then matches no request.
            Cmd.Parameters.AddWithValue("@Codigo", Val(Codigo))
            Dim Dato As Object = Cmd.ExecuteScalar()
            If Dato Is Nothing OrElse IsDBNull(Dato) Then Return ""
            Return Trim(Dato.ToString)
        End Using
    End Function

    ' Recalcula los totales del pedido con sus renglones (dentro de la transaccion dada).
    Public Sub ActualizaTotalesPedido(ByVal Pedido As String, ByVal Tr As SqlTransaction)
        ' Every total is recomputed from the detail lines. Articulos counts the lines, Cantidad
        ' sums Pedida, and Subtotal and Impuestos sum CostoNeto × Pedida and ImpIva × Pedida, with
        ' COALESCE giving 0 when there are no lines. For example, lines (2, 10, 1.6) and (1, 5,
        ' 0.8) give Articulos 2, Cantidad 3, Subtotal 25 and Impuestos 4.0.
        Dim Cmd As New SqlCommand("UPDATE Pedidos SET Articulos = (SELECT COUNT(*) FROM PedidosDet D WHERE D.Pedido = @Pedido), " &
            "Cantidad = COALESCE((SELECT SUM(Pedida) FROM PedidosDet D WHERE D.Pedido = @Pedido), 0), " &
            "Subtotal = COALESCE((SELECT SUM(CostoNeto * Pedida) FROM PedidosDet D WHERE D.Pedido = @Pedido), 0), " &
            "Impuestos = COALESCE((SELECT SUM(ImpIva * Pedida) FROM PedidosDet D WHERE D.Pedido = @Pedido), 0), " &
            "Costo_SinGastos = COALESCE((SELECT SUM(CostoNeto * Pedida) FROM PedidosDet D WHERE D.Pedido = @Pedido), 0) " &
            "WHERE Pedido = @Pedido", Tr.Connection, Tr)
        Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
        Cmd.ExecuteNonQuery()
        ' This runs as a second statement because the right-hand side of a SQL Server UPDATE sees
        ' the old column values. Done in one statement, Total would add the previous Subtotal and
        ' Impuestos. Continuing the example, Total becomes 29.0 and Costo_ConGastos becomes 25
        ' plus the stored Gastos. Committing is left to the owner of Tr.
        Cmd.CommandText = "UPDATE Pedidos SET Total = Subtotal + Impuestos, Costo_ConGastos = Costo_SinGastos + Gastos, Costo = Subtotal, ImpIva = Impuestos WHERE Pedido = @Pedido"
        Cmd.ExecuteNonQuery()
    End Sub

    ' ---------------- Pedidos de combustible y gastos (ActFijos_Pedidos) ----------------

    ' Llena un combo con (valor, texto) de la consulta; Primeros van al inicio con valor 0.
    Private Sub LlenaComboPedidos(ByVal Cbo As ComboBox, ByVal Sql As String, ByVal Primeros As String(), ByVal ParamArray Parametros() As Object)
        ' Valor is typed Object so the same loader can bind integer ids and text keys alike.
        Dim Dt As New DataTable
        Dt.Columns.Add("Valor", GetType(Object))
        Dt.Columns.Add("Texto", GetType(String))
        For Each P As String In Primeros
            Dt.Rows.Add(0, P)
        Next
        Try
            ' The query's parameters arrive as name and value pairs. If the query fails, the
            ' message is shown and the combo is still bound, but with the placeholders only.
            For Each R As DataRow In DameTabla(Sql, Parametros).Rows
                ' Only the first two columns are used. A NULL text becomes "" through ToString.
                Dt.Rows.Add(R(0), Trim(R(1).ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Carga " & Cbo.Name & " )")
        End Try
        ' The old binding is cleared first, so the display and value members are set while the
        ' combo is unbound and then apply to the new table.
        Cbo.DataSource = Nothing
        Cbo.DisplayMember = "Texto"
        Cbo.ValueMember = "Valor"
        Cbo.DataSource = Dt
    End Sub

    ' Proveedores de la empresa para el tipo de pedido (COMBUSTIBLE, CONSUMOS, GASTOS, SERVICIOS).
    Public Sub CargaProveedorcombustible(ByVal Cbo As ComboBox, ByVal TipoPedido As String, ByVal Seleccionar As Boolean)
        ' A Nothing TipoPedido is sent as "", which matches only providers whose Tipo is empty.
        LlenaComboPedidos(Cbo, "SELECT Id_Proveedor, nombre FROM ProveedorCombustible WHERE Id_Empresa = @Empresa AND Tipo = @Tipo ORDER BY nombre",
                          If(Seleccionar, {"SELECCIONAR"}, New String() {}), "@Empresa", Glb_Id_Empresa, "@Tipo", If(TipoPedido, ""))
    End Sub

    ' Vehiculos de la empresa: el texto empieza con la clave de 4 digitos y sigue el responsable.
    Public Sub ACT_SP_LISTAR_VEHICULOS(ByVal Cbo As ComboBox)
        ' The text starts with the id padded to four digits: id 7 becomes "0007", while an id of
        ' five or more digits keeps only its last four. Both placeholders, SELECCIONAR and NO
        ' AUTORIZADO, carry the value 0.
        LlenaComboPedidos(Cbo, "SELECT B.id_vehiculo, CONCAT(RIGHT(CONCAT('000', B.id_vehiculo), 4), ' ', COALESCE(RTRIM(CONCAT(C.Nombre, ' ', C.App, ' ', C.Apm)), B.conductor, '')) FROM ActFijos_Vehiculo B LEFT JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.Id_Empresa = @Empresa ORDER BY B.id_vehiculo",
                          {"SELECCIONAR", "NO AUTORIZADO"}, "@Empresa", Glb_Id_Empresa)
        ' El valor va como texto: FrmLibraConciliaCombustible lo compara con "0" y con "TODOS".
        For Each R As DataRow In CType(Cbo.DataSource, DataTable).Rows
            ' The DataTable is edited after binding, so the combo sees the change. Each id becomes
            ' text, for example 7 becomes "7" and the placeholders become "0".
            R("Valor") = CStr(R("Valor"))
        Next
    End Sub

    ' Empleados activos de la empresa por nombre; Filtro1 y Filtro2 vacios: todos.
    Public Sub CargaEmpleadosOrdenAlfabetico(ByVal Cbo As ComboBox, ByVal Seleccionar As Boolean, ByVal Filtro1 As String, ByVal Filtro2 As String)
        ' Only employees whose relation to the session's company has Estatus 1 are listed. Filtro1
        ' and Filtro2 do not reach the query.
        LlenaComboPedidos(Cbo, "SELECT C.Id_Empleado, CONCAT(C.Nombre, ' ', C.App, ' ', C.Apm) FROM Nom_Empleados C INNER JOIN Nom_Rel_Emp_Emp r ON r.id_empleado = C.Id_Empleado AND r.id_empresa = @Empresa AND r.Estatus = 1 ORDER BY C.Nombre, C.App, C.Apm",
                          If(Seleccionar, {"SELECCIONAR"}, New String() {}), "@Empresa", Glb_Id_Empresa)
    End Sub

    ' Catalogo generico (p. ej. TASA_IVA): texto y valor son la clave.
    Public Sub pubRellenarCboCatalogos(ByVal Cbo As ComboBox, ByVal Catalogo As String, ByVal Todas As Boolean)
        ' Entries follow the catalog's Orden column. The TODAS placeholder has value 0, unlike the
        ' text keys of the real entries.
        LlenaComboPedidos(Cbo, "SELECT Clave, Clave FROM Gob_Catalogos WHERE Catalogo = @Catalogo ORDER BY Orden",
                          If(Todas, {"TODAS"}, New String() {}), "@Catalogo", Catalogo)
    End Sub

    ' Ultimo odometro registrado en los pedidos del vehiculo ("0" si no tiene).
    Public Function pubRegresaOdometro_vehiculo(ByVal Id_Vehiculo As String) As String
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                ' The highest odometer on any order of the vehicle is used, regardless of company
                ' or order type. COALESCE turns "no orders" into 0.
                Dim Cmd As New SqlCommand("SELECT COALESCE(MAX(Kilometraje), 0) FROM ActFijos_Pedidos WHERE Id_Vehiculo = @Vehiculo", Cnn)
                Cmd.Parameters.AddWithValue("@Vehiculo", Id_Vehiculo)
                ' CDbl then ToString gives text in the current culture, for example 12500.5
                ' becomes "12500.5".
                Return CDbl(Cmd.ExecuteScalar()).ToString
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( pubRegresaOdometro_vehiculo )")
            Return "0"
        End Try
    End Function

    ' Imagen del PictureBox como JPG para la base; DBNull si no hay imagen.
    Public Function DameFoto(ByVal Pic As PictureBox) As Object
        ' DBNull.Value is returned so the result can go straight into a VarBinary parameter, as
        ' PRO_SP_ABC_Pedidos does with Ticket.
        If Pic Is Nothing OrElse Pic.Image Is Nothing Then Return DBNull.Value
        Using Ms As New IO.MemoryStream
            ' The image is re-encoded as JPEG whatever format it was loaded from.
            Pic.Image.Save(Ms, Imaging.ImageFormat.Jpeg)
            Return Ms.ToArray()
        End Using
    End Function

    ' Siguiente numero de pedido (tabla de folios), dentro de la transaccion dada.
    Private Function SiguientePedido(ByVal Cnn As SqlConnection, ByVal Tr As SqlTransaction) As String
        ' The increment and the read run inside the caller's transaction. The UPDATE's row lock is
        ' held until that transaction ends, so a concurrent caller waits instead of reading the
        ' same number. A rollback gives the number back.
        Dim Cmd As New SqlCommand("UPDATE ActFijos_Folios SET Folio = Folio + 1 WHERE Clave = 'PEDIDOS'", Cnn, Tr)
        Cmd.ExecuteNonQuery()
        Cmd.CommandText = "SELECT Folio FROM ActFijos_Folios WHERE Clave = 'PEDIDOS'"
        Return CStr(Cmd.ExecuteScalar())
    End Function

    ' Alta de la solicitud (solo encabezado, estatus CAPTURA): sucursal y solicitante salen del
    ' vehiculo, o del empleado del prestamo cuando lo hay.
    Public Function PRO_SP_Pedidos_Solicitud(ByVal Pedido As String, ByVal Id_Vehiculo As String, ByVal Tipo As String, ByVal Fecha As String, ByVal Proveedor As Object,
                                             ByVal Concepto As String, ByVal Odometro As String, ByVal Usuario As String, ByVal CantSolicitada As String, ByVal Id_Empleado As Integer) As Boolean
        ' Not in a Using: the Finally block closes the connection on every path, including the
        ' Return statements inside Try.
        Dim Cnn As SqlConnection = Glb_cnnServer()
        Dim Tr As SqlTransaction = Cnn.BeginTransaction()
        Try
            ' A blank Pedido takes the next number from ActFijos_Folios; any other value is used
            ' as given.
            If Pedido = "" Then Pedido = SiguientePedido(Cnn, Tr)
            ' INSERT … SELECT inserts a row only when the vehicle exists, taking the branch from
            ' the vehicle. The requester's name is the loan employee's, or else the vehicle
            ' employee's, or else the vehicle's conductor. Amounts and CantidadReal start at 0.
            Dim Cmd As New SqlCommand("INSERT INTO ActFijos_Pedidos (Id_Empresa, Pedido, Tipo, Estatus, Fecha, Id_Vehiculo, Id_Sucursal, Proveedor, NombreSolicitante, CantidadSolicitada, CantidadReal, Concepto, Kilometraje, Subtotal, Iva, Retenciones, Total, Usuario, Id_EmpleadoPrestamo) " &
                                      "SELECT @Empresa, @Pedido, @Tipo, 'CAPTURA', @Fecha, B.id_vehiculo, B.Id_Sucursal, @Proveedor, COALESCE((SELECT RTRIM(CONCAT(Nombre, ' ', App, ' ', Apm)) FROM Nom_Empleados WHERE Id_Empleado = @Empleado), RTRIM(CONCAT(C.Nombre, ' ', C.App, ' ', C.Apm)), B.conductor), @Cantidad, 0, @Concepto, @Odometro, 0, 0, 0, 0, @Usuario, @Empleado " &
                                      "FROM ActFijos_Vehiculo B LEFT JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.id_vehiculo = @Vehiculo", Cnn, Tr)
            Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.Parameters.AddWithValue("@Tipo", Tipo)
            Cmd.Parameters.AddWithValue("@Fecha", Fecha)
            ' CInt and CDbl throw on text such as "SELECCIONAR" or "". The Catch then rolls back,
            ' shows the error and returns False.
            Cmd.Parameters.AddWithValue("@Proveedor", CInt(Proveedor))
            Cmd.Parameters.AddWithValue("@Empleado", Id_Empleado)
            Cmd.Parameters.AddWithValue("@Cantidad", CDbl(CantSolicitada))
            Cmd.Parameters.AddWithValue("@Concepto", Concepto)
            Cmd.Parameters.AddWithValue("@Odometro", CDbl(Odometro))
            Cmd.Parameters.AddWithValue("@Usuario", Usuario)
            Cmd.Parameters.AddWithValue("@Vehiculo", Id_Vehiculo)
            ' One row is expected; 0 rows means the vehicle id matched nothing, which the
            ' exception turns into a rollback.
            If Cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("El vehiculo " & Id_Vehiculo & " no existe.")
            Tr.Commit()
            Return True
        Catch ex As Exception
            Tr.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_Pedidos_Solicitud )")
            Return False
        Finally
            Cnn.Close()
        End Try
    End Function

    ' Altas (1), bajas (2) y cambios (3) del pedido; 1 y 3 escriben sus renglones desde Detalle
    ' (renglon, articulo, Fecha, concepto, cantidad, Subtotal, impuestos, retenciones, Total, iva,
    ' ret, Xml, Ticket, FolioTicket); el cambio deja el empleado del prestamo con que se dio de alta.
    Public Function PRO_SP_ABC_Pedidos(ByVal Sucursal As String, ByVal Id_Vehiculo As String, ByVal Pedido As String, ByVal Tipo As String, ByVal Fecha As String, ByVal Proveedor As Object,
                                       ByVal Concepto As String, ByVal Subtotal As Double, ByVal Impuestos As Double, ByVal Retenciones As Double, ByVal Total As Double, ByVal Odometro As Double,
                                       ByVal Usuario As String, ByVal Detalle As DataTable, ByVal ABC As String, ByVal CantSolicitada As Double, ByVal CantReal As Double, ByVal Id_Empleado As Integer) As Boolean
        ' This connection is also closed in Finally. The action code ABC selects insert ("1"),
        ' delete ("2") or update ("3").
        Dim Cnn As SqlConnection = Glb_cnnServer()
        Dim Tr As SqlTransaction = Cnn.BeginTransaction()
        Try
            ' The command starts empty; each case sets its own text before the shared parameters
            ' are bound.
            Dim Cmd As New SqlCommand("", Cnn, Tr)
            Select Case ABC
                Case "1"
                    ' An insert always takes a new number and ignores the Pedido passed in.
                    Pedido = SiguientePedido(Cnn, Tr)
                    ' Unlike PRO_SP_Pedidos_Solicitud, the branch comes from the Sucursal
                    ' argument, not from the vehicle. The requester's name follows the same
                    ' three-step fallback.
                    Cmd.CommandText = "INSERT INTO ActFijos_Pedidos (Id_Empresa, Pedido, Tipo, Estatus, Fecha, Id_Vehiculo, Id_Sucursal, Proveedor, NombreSolicitante, CantidadSolicitada, CantidadReal, Concepto, Kilometraje, Subtotal, Iva, Retenciones, Total, Usuario, Id_EmpleadoPrestamo) " &
                                      "SELECT @Empresa, @Pedido, @Tipo, 'CAPTURA', @Fecha, B.id_vehiculo, @Sucursal, @Proveedor, COALESCE((SELECT RTRIM(CONCAT(Nombre, ' ', App, ' ', Apm)) FROM Nom_Empleados WHERE Id_Empleado = @Empleado), RTRIM(CONCAT(C.Nombre, ' ', C.App, ' ', C.Apm)), B.conductor), @Solicitada, @Real, @Concepto, @Odometro, @Subtotal, @Impuestos, @Retenciones, @Total, @Usuario, @Empleado " &
                                      "FROM ActFijos_Vehiculo B LEFT JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado WHERE B.id_vehiculo = @Vehiculo"
                Case "2"
                    ' Detail lines are deleted before the header.
                    Cmd.CommandText = "DELETE FROM ActFijos_Pedidosdet WHERE Pedido = @Pedido"
                    Cmd.Parameters.AddWithValue("@Pedido", Pedido)
                    Cmd.ExecuteNonQuery()
                    ' The header delete reuses @Pedido and adds @Empresa. The detail delete does
                    ' not filter by company.
                    Cmd.CommandText = "DELETE FROM ActFijos_Pedidos WHERE Pedido = @Pedido AND Id_Empresa = @Empresa"
                    Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                    Cmd.ExecuteNonQuery()
                    ' A delete commits and returns right here, before the shared parameter block
                    ' and the detail rewrite. A missing order is not reported.
                    Tr.Commit()
                    Return True
                Case "3"
                    ' An update does not touch Id_Vehiculo, Tipo, Id_Sucursal, NombreSolicitante
                    ' or Id_EmpleadoPrestamo, so those keep the values set when the order was
                    ' created.
                    Cmd.CommandText = "UPDATE ActFijos_Pedidos SET Fecha = @Fecha, Proveedor = @Proveedor, Concepto = @Concepto, Kilometraje = @Odometro, Subtotal = @Subtotal, Iva = @Impuestos, Retenciones = @Retenciones, Total = @Total, " &
                                      "CantidadSolicitada = @Solicitada, CantidadReal = @Real, Usuario = @Usuario WHERE Pedido = @Pedido AND Id_Empresa = @Empresa"
                Case Else
                    ' Any other code raises an error, which is rolled back and shown, and the
                    ' method returns False.
                    Throw New Exception("Accion no valida: " & ABC)
            End Select
            ' The same set of parameters serves both the INSERT and the UPDATE. @Sucursal,
            ' @Vehiculo, @Tipo and @Empleado are bound for an update too, where they are simply
            ' unused. A Nothing text argument is sent as "".
            Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.Parameters.AddWithValue("@Sucursal", If(Sucursal, ""))
            Cmd.Parameters.AddWithValue("@Vehiculo", If(Id_Vehiculo, ""))
            Cmd.Parameters.AddWithValue("@Tipo", If(Tipo, ""))
            Cmd.Parameters.AddWithValue("@Fecha", Fecha)
            Cmd.Parameters.AddWithValue("@Proveedor", CInt(Proveedor))
            Cmd.Parameters.AddWithValue("@Concepto", If(Concepto, ""))
            Cmd.Parameters.AddWithValue("@Subtotal", Subtotal)
            Cmd.Parameters.AddWithValue("@Impuestos", Impuestos)
            Cmd.Parameters.AddWithValue("@Retenciones", Retenciones)
            Cmd.Parameters.AddWithValue("@Total", Total)
            Cmd.Parameters.AddWithValue("@Odometro", Odometro)
            Cmd.Parameters.AddWithValue("@Usuario", Usuario)
            Cmd.Parameters.AddWithValue("@Solicitada", CantSolicitada)
            Cmd.Parameters.AddWithValue("@Real", CantReal)
            Cmd.Parameters.AddWithValue("@Empleado", Id_Empleado)
            ' Exactly one row must change. On an update 0 means no such order; on an insert 0
            ' means the vehicle was not found, although the message names the order.
            If Cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("El pedido " & Pedido & " no existe.")

            ' The detail is rewritten whole: all lines are deleted and then reinserted from
            ' Detalle. The freshly created command has no parameters left over from the header
            ' statement.
            Cmd = New SqlCommand("DELETE FROM ActFijos_Pedidosdet WHERE Pedido = @Pedido", Cnn, Tr)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.ExecuteNonQuery()
            Dim Renglon As Integer = 0
            For Each R As DataRow In Detalle.Rows
                ' Reading fields of a Deleted row throws, and such rows must not be saved anyway.
                If R.RowState = DataRowState.Deleted Then Continue For
                Renglon += 1
                Cmd = New SqlCommand("INSERT INTO ActFijos_Pedidosdet (Pedido, Renglon, Articulo, Descripcion, Cantidad, Importe, impuesto, retencion, Subtotal, Xml, Ticket, Iva, ret, FolioTicket, fechaCarga) " &
                                     "VALUES (@Pedido, @Renglon, @Articulo, @Descripcion, @Cantidad, @Importe, @Impuesto, @Retencion, @Subtotal, @Xml, @Ticket, @Iva, @Ret, @Folio, @Fecha)", Cnn, Tr)
                Cmd.Parameters.AddWithValue("@Pedido", Pedido)
                Cmd.Parameters.AddWithValue("@Renglon", Renglon)
                ' Detalle must contain every column named below, or the indexer throws and the
                ' whole order is rolled back. Note the column mapping: Descripcion comes from
                ' concepto, Importe from Subtotal, Subtotal from Total, and fechaCarga from Fecha.
                Cmd.Parameters.AddWithValue("@Articulo", R("articulo"))
                Cmd.Parameters.AddWithValue("@Descripcion", R("concepto"))
                Cmd.Parameters.AddWithValue("@Cantidad", R("cantidad"))
                Cmd.Parameters.AddWithValue("@Importe", R("Subtotal"))
                Cmd.Parameters.AddWithValue("@Impuesto", R("impuestos"))
                Cmd.Parameters.AddWithValue("@Retencion", R("retenciones"))
                Cmd.Parameters.AddWithValue("@Subtotal", R("Total"))
                Cmd.Parameters.AddWithValue("@Xml", R("Xml"))
                ' The type is set explicitly as VarBinary(max) because the value may be DBNull,
                ' from which AddWithValue cannot infer a type. This matches DameFoto, which
                ' returns a byte array or DBNull.
                Cmd.Parameters.Add("@Ticket", SqlDbType.VarBinary, -1).Value = R("Ticket")
                Cmd.Parameters.AddWithValue("@Iva", R("iva"))
                Cmd.Parameters.AddWithValue("@Ret", R("ret"))
                Cmd.Parameters.AddWithValue("@Folio", R("FolioTicket"))
                Cmd.Parameters.AddWithValue("@Fecha", R("Fecha"))
                Cmd.ExecuteNonQuery()
            Next
            ' Header and detail commit together, so a failure on any line leaves the order as it
            ' was.
            Tr.Commit()
            Return True
        Catch ex As Exception
            Tr.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_ABC_Pedidos )")
            Return False
        Finally
            Cnn.Close()
        End Try
    End Function

    ' Cambia a CONFIRMADO el pedido.
    Public Sub ACT_Confirmar_Pedidos(ByVal Pedido As String)
        ' No status condition applies: an order in any status becomes CONFIRMADO. Whether a row
        ' matched is not reported.
        EjecutaPedido("UPDATE ActFijos_Pedidos SET Estatus = 'CONFIRMADO' WHERE Pedido = @Pedido AND Id_Empresa = @Empresa", Pedido, "ACT_Confirmar_Pedidos")
    End Sub

    ' Termina la solicitud en captura: pasa a ACTUALIZAD y ya no se edita.
    Public Sub ACT_SP_Finaliza_Solicitud(ByVal Pedido As String)
        ' Only an order in CAPTURA moves on. A second call finds no row and silently does nothing.
        EjecutaPedido("UPDATE ActFijos_Pedidos SET Estatus = 'ACTUALIZAD' WHERE Pedido = @Pedido AND Id_Empresa = @Empresa AND Estatus = 'CAPTURA'", Pedido, "ACT_SP_Finaliza_Solicitud")
    End Sub

    Private Sub EjecutaPedido(ByVal Sql As String, ByVal Pedido As String, ByVal Rutina As String)
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand(Sql, Cnn)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( " & Rutina & " )")
        End Try
    End Sub

    ' Clave de la sucursal (Gob_Rel_DirEmpSuc) de la empresa actual; "" si no existe.
    Public Function pubTraerClaveSucursal(ByVal Id_Sucursal As String) As String
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT Clave FROM Gob_Rel_DirEmpSuc WHERE Id_Empresa = @Empresa AND Id_Sucursal = @Sucursal", Cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
                Cmd.Parameters.AddWithValue("@Sucursal", If(Id_Sucursal, ""))
                ' ExecuteScalar returns Nothing when no row matches, and If() turns that into "".
                ' A NULL Clave is DBNull, whose ToString is also "".
                Return If(Cmd.ExecuteScalar(), "").ToString.Trim
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( pubTraerClaveSucursal )")
            Return ""
        End Try
    End Function

    ' Numero tolerante: quita "$" y separadores de miles; 0 si el texto no es numerico.
    Public Function Valor(ByVal Texto As String) As Decimal
        ' Only "$" and "," are removed before the numeric test. "$1,250.50 " becomes 1250.50,
        ' while "abc", "" and Nothing give 0.
        Dim Limpio As String = Replace(Replace(Trim(Texto), "$", ""), ",", "")
        If IsNumeric(Limpio) Then Return CDec(Limpio)
        Return 0
    End Function

    ' Fecha para mostrar: 0 la fecha, 1 fecha y hora.
    Public Function Pub_Muestra_Fecha(ByVal Fecha As Date, ByVal Formato As Integer) As String
        ' Any Formato other than 1 shows the date alone. The format strings are fixed, independent
        ' of the regional date order.
        If Formato = 1 Then Return Format(Fecha, "yyyy/MM/dd HH:mm")
        Return Format(Fecha, "yyyy/MM/dd")
    End Function

    ' Ejecuta un conteo con los parametros dados (nombre, valor, nombre, valor ...).
    Private Function Cuenta(ByVal Sql As String, ByVal ParamArray Parametros() As Object) As Integer
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand(Sql, Cnn)
            ' Parametros must alternate name and value. An odd count makes the index i + 1 run
            ' past the end and throw.
            For i As Integer = 0 To Parametros.Length - 1 Step 2
                Cmd.Parameters.AddWithValue(CStr(Parametros(i)), Parametros(i + 1))
            Next
            ' CInt converts the COUNT(*) scalar. The connection closes on return.
            Return CInt(Cmd.ExecuteScalar())
        End Using
    End Function

    ' Resultado de la consulta con los parametros dados (nombre, valor, nombre, valor ...).
    Public Function DameTabla(ByVal Sql As String, ByVal ParamArray Parametros() As Object) As DataTable
        Dim Tabla As New DataTable
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand(Sql, Cnn)
            ' Parameters are bound in name and value pairs, the same way Cuenta does it.
            For i As Integer = 0 To Parametros.Length - 1 Step 2
                Cmd.Parameters.AddWithValue(CStr(Parametros(i)), Parametros(i + 1))
            Next
            ' Load reads the whole result, so the returned table stays usable after the connection
            ' closes.
            Tabla.Load(Cmd.ExecuteReader())
        End Using
        Return Tabla
    End Function

    ' Carga en las variables globales los datos de la empresa.
    Public Sub DatosEmpresa(ByVal Id_Empresa As String)
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                ' The company row comes from the Control database on the same server, not from the
                ' current one.
                Dim Cmd As New SqlCommand("SELECT Nombre, Domicilio, Ciudad, Estado, Pais, RFC, Telefono FROM Control.dbo.Empresas WHERE Id_Empresa = @Id_Empresa", Cnn)
                Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Id_Empresa))
                Using Dr As SqlDataReader = Cmd.ExecuteReader()
                    ' If the company is not found, the globals keep their previous values; they
                    ' are not cleared.
                    If Dr.Read() Then
                        GLb_NombreEmpresa = Trim(Dr("Nombre").ToString)
                        Glb_DomicilioEmpresa = Trim(Dr("Domicilio").ToString)
                        ' The three parts are joined with ", ", so blank parts still leave their
                        ' commas, as in "City, , Country".
                        Glb_CiudadEdoPaisEmpresa = Trim(Dr("Ciudad").ToString) & ", " & Trim(Dr("Estado").ToString) & ", " & Trim(Dr("Pais").ToString)
                        Glb_Rfc_Empresa = Trim(Dr("RFC").ToString)
                        Glb_TelefonoEmpresa = Trim(Dr("Telefono").ToString)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Datos de la Empresa")
        End Try
    End Sub

    ' Llena el combo con las sucursales de la empresa (de los tipos dados, o todas si no se dan);
    ' con Todos pone "TODAS" primero. El texto mostrado es la clave de la sucursal.
    Public Sub pubRellenarCboSucursales(ByVal Cbo As ComboBox, ByVal Todos As Boolean, ByVal Tipos As String())
        Try
            Dim Sql As String = "SELECT R.Id_Sucursal, S.Nombre FROM Gob_Rel_DirEmpSuc R INNER JOIN Gob_Sucursales S ON R.Id_Sucursal = S.Id_Sucursal WHERE R.Id_Empresa = @Id_Empresa"
            Dim Tabla As New DataTable
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("", Cnn)
                Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
                ' Each type gets its own parameter, and only the generated names enter the SQL.
                ' Tipos {"A","B"} becomes IN (@Tipo0,@Tipo1). Nothing or an empty array applies no
                ' type filter.
                If Tipos IsNot Nothing AndAlso Tipos.Length > 0 Then
                    Dim Lista As New List(Of String)
                    For i As Integer = 0 To Tipos.Length - 1
                        Lista.Add("@Tipo" & i)
                        Cmd.Parameters.AddWithValue("@Tipo" & i, Trim(Tipos(i)))
                    Next
                    Sql = Sql & " AND S.Cve_Tipo IN (" & String.Join(",", Lista) & ")"
                End If
                Cmd.CommandText = Sql & " ORDER BY R.Id_Sucursal"
                Tabla.Load(Cmd.ExecuteReader())
            End Using
            ' The TODAS row is inserted after loading, so it stays first whatever the ORDER BY
            ' returns.
            If Todos Then
                Dim Fila As DataRow = Tabla.NewRow()
                Fila("Id_Sucursal") = "TODAS"
                Fila("Nombre") = "TODAS"
                Tabla.Rows.InsertAt(Fila, 0)
            End If
            Cbo.DataSource = Tabla
            ' The branch id is both shown and used as the value. The Nombre column is loaded but
            ' not displayed.
            Cbo.DisplayMember = "Id_Sucursal"
            Cbo.ValueMember = "Id_Sucursal"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Sucursales")
        End Try
    End Sub

    ' Permiso con nombre que el grupo del usuario tiene concedido (Gob_Gruposdet, Tipo PERMISO).
    Public Function ChecaPermisoDeUsuario(ByVal Usuario As String, ByVal Permiso As String) As Boolean
        Try
            ' A permission exists when any detail row of the user's group has Tipo PERMISO and
            ' that element name. On a database error the permission is denied after the message.
            Return Cuenta("SELECT COUNT(*) FROM Gob_Usuarios U INNER JOIN Gob_Gruposdet G ON G.Grupo = U.Grupo WHERE U.Usuario = @Usuario AND G.Tipo = 'PERMISO' AND G.Elemento = @Permiso",
                          "@Usuario", Trim(Usuario), "@Permiso", Trim(Permiso)) > 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Permisos")
            Return False
        End Try
    End Function

    ' Permiso del usuario de la sesion.
    Public Function TienePermiso(ByVal Permiso As String) As Boolean
        ' Checks the permission for the session user in Glb_Usuario.
        Return ChecaPermisoDeUsuario(Glb_Usuario, Permiso)
    End Function

    ' Habilita los botones de la forma segun las acciones que el grupo del usuario tiene en ella
    ' (Gob_Gruposdet, Tipo FORMA); sin registro quedan deshabilitados.
    Public Sub EvaluarAcciones(ByVal Forma As String, ByVal BtnNuevo As Button, ByVal BtnModificar As Button, ByVal BtnConsultar As Button, ByVal BtnEliminar As Button)
        ' The four flags start as False, so a user or form without a FORMA row gets all four
        ' buttons disabled.
        Dim Nuevo, Modificar, Consultar, Eliminar As Boolean
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT G.Nuevo, G.Modificar, G.Consultar, G.Eliminar FROM Gob_Usuarios U INNER JOIN Gob_Gruposdet G ON G.Grupo = U.Grupo WHERE U.Usuario = @Usuario AND G.Tipo = 'FORMA' AND G.Elemento = @Forma", Cnn)
            Cmd.Parameters.AddWithValue("@Usuario", Trim(Glb_Usuario))
            Cmd.Parameters.AddWithValue("@Forma", Trim(Forma))
            Using Dr As SqlDataReader = Cmd.ExecuteReader()
                ' Only the first matching row is read.
                If Dr.Read() Then
                    Nuevo = CBool(Dr("Nuevo"))
                    Modificar = CBool(Dr("Modificar"))
                    Consultar = CBool(Dr("Consultar"))
                    Eliminar = CBool(Dr("Eliminar"))
                End If
            End Using
        End Using
        ' The buttons are set after both the reader and the connection have been released.
        BtnNuevo.Enabled = Nuevo
        BtnModificar.Enabled = Modificar
        BtnConsultar.Enabled = Consultar
        BtnEliminar.Enabled = Eliminar
    End Sub

    ' Cuantos proveedores de la empresa tienen esa clave.
    Public Function ExisteProveedor(ByVal Proveedor As String) As Integer
        ' The count is limited to the session's company.
        Return Cuenta("SELECT COUNT(*) FROM Proveedores WHERE Id_Empresa = @Id_Empresa AND Proveedor = @Proveedor",
                      "@Id_Empresa", Trim(Glb_Id_Empresa), "@Proveedor", Trim(Proveedor))
    End Function

    ' Nombre del proveedor de la empresa (del tipo y estatus dados, si se dan), o "NO LOCALIZADO";
    ' deja su estatus y sus cuentas en Glb_EstatusProveedor, Glb_CtaPro1 y Glb_CtaPro_dd.
    Public Function TraeProveedor(ByVal Proveedor As String, ByVal Estatus As String, ByVal Tipo As String) As String
        ' The globals are reset before the query, so a provider that is not found leaves them
        ' empty instead of holding a previous provider's data.
        TraeProveedor = "NO LOCALIZADO"
        Glb_EstatusProveedor = ""
        Glb_CtaPro1 = ""
        Glb_CtaPro_dd = ""
        Using Cnn As SqlConnection = Glb_cnnServer()
            ' An empty Tipo or Estatus acts as a wildcard through the (@x = '' OR …) pattern. Only
            ' the first matching row is read.
            Dim Cmd As New SqlCommand("SELECT Nombre, Estatus, CtaPro1, CtaPro_dd FROM Proveedores WHERE Id_Empresa = @Id_Empresa AND Proveedor = @Proveedor AND (@Tipo = '' OR Tipo = @Tipo) AND (@Estatus = '' OR Estatus = @Estatus)", Cnn)
            Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
            Cmd.Parameters.AddWithValue("@Proveedor", Trim(Proveedor))
            Cmd.Parameters.AddWithValue("@Tipo", Trim(Tipo))
            Cmd.Parameters.AddWithValue("@Estatus", Trim(Estatus))
            Using Dr As SqlDataReader = Cmd.ExecuteReader()
                If Dr.Read() Then
                    TraeProveedor = Trim(Dr("Nombre").ToString)
                    Glb_EstatusProveedor = Trim(Dr("Estatus").ToString)
                    Glb_CtaPro1 = Trim(Dr("CtaPro1").ToString)
                    Glb_CtaPro_dd = Trim(Dr("CtaPro_dd").ToString)
                End If
            End Using
        End Using
    End Function

    ' Cuantos articulos del catalogo tienen esa clave (con ese estatus, si se da); dentro de la
    ' transaccion dada, si se da.
    Public Function ExisteArticulo(ByVal Articulo As String, ByVal Estatus As String, ByVal Transaccion As SqlTransaction) As Integer
        ' The same SQL serves both paths; an empty Estatus means any status.
        Dim Sql As String = "SELECT COUNT(*) FROM alm.Articulos WHERE Articulo = @Articulo AND (@Estatus = '' OR Estatus = @Estatus)"
        ' Without a transaction, the count runs through Cuenta on a connection of its own.
        If Transaccion Is Nothing Then Return Cuenta(Sql, "@Articulo", Trim(Articulo), "@Estatus", Trim(Estatus))
        ' With a transaction, the command must use its connection and be enlisted in it. ADO.NET
        ' rejects a command on a connection with a pending transaction unless Transaction is set,
        ' and that way the count also sees rows the transaction has not yet committed.
        Dim Cmd As New SqlCommand(Sql, Transaccion.Connection, Transaccion)
        Cmd.Parameters.AddWithValue("@Articulo", Trim(Articulo))
        Cmd.Parameters.AddWithValue("@Estatus", Trim(Estatus))
        Return CInt(Cmd.ExecuteScalar())
    End Function

    ' Descripcion del articulo (con ese estatus, si se da), o "NO LOCALIZADO".
    Public Function TraeArticulo(ByVal Articulo As String, ByVal Estatus As String) As String
        Using Cnn As SqlConnection = Glb_cnnServer()
            ' An empty Estatus matches any status, as in ExisteArticulo.
            Dim Cmd As New SqlCommand("SELECT Nombre FROM alm.Articulos WHERE Articulo = @Articulo AND (@Estatus = '' OR Estatus = @Estatus)", Cnn)
            Cmd.Parameters.AddWithValue("@Articulo", Trim(Articulo))
            Cmd.Parameters.AddWithValue("@Estatus", Trim(Estatus))
            Dim Nombre As Object = Cmd.ExecuteScalar()
            If Nombre Is Nothing OrElse IsDBNull(Nombre) Then Return "NO LOCALIZADO"
            Return Trim(Nombre.ToString)
        End Using
    End Function

    ' Cuantos costos hay de ese proveedor y articulo en la empresa de la sesion.
    Public Function ExisteRelacionArticuloProveedor(ByVal Proveedor As String, ByVal Articulo As String) As Integer
        ' The count is limited to the session's company, regardless of any company the caller may
        ' be working with.
        Return Cuenta("SELECT COUNT(*) FROM Costos WHERE Proveedor = @Proveedor AND Articulo = @Articulo AND Id_Empresa = @Id_Empresa",
                      "@Proveedor", Trim(Proveedor), "@Articulo", Trim(Articulo), "@Id_Empresa", Trim(Glb_Id_Empresa))
    End Function

    ' Datos de venta del articulo: (0) la clave ("0" si no existe), (1) nombre, (8) existencia,
    ' (10) cantidad pedida, (11) costo, (19) costo minimo, (20) costo maximo.
    Public Function TraeDatosArticuloVta(ByVal Cliente As String, ByVal Articulo As String, ByVal ClaveSucursal As String, ByVal Id_Sucursal As String, ByVal Id_Empresa As String,
                                         ByVal Lista As String, ByVal Cantidad As Integer, ByVal Moneda As String) As String()
        ' All 21 positions start at "0". Only positions 0, 1, 8, 10, 11, 19 and 20 are filled from
        ' the article; the others stay "0". Cliente, ClaveSucursal, Id_Sucursal, Id_Empresa,
        ' Lista, Cantidad and Moneda do not take part in the query.
        Dim Art(20) As String
        For i As Integer = 0 To 20
            Art(i) = "0"
        Next
        Using Cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Articulo, Nombre, Existencia, CantidadPedida AS Pedida, CostoPromedio AS Costo, CostoMinimo, CostoMaximo FROM alm.Articulos WHERE Articulo = @Articulo", Cnn)
            Cmd.Parameters.AddWithValue("@Articulo", Trim(Articulo))
            Using Dr As SqlDataReader = Cmd.ExecuteReader()
                ' An unknown article leaves Art(0) as "0", which is how callers tell that it was
                ' not found.
                If Dr.Read() Then
                    Art(0) = Trim(Dr("Articulo").ToString)
                    Art(1) = Trim(Dr("Nombre").ToString)
                    Art(8) = Dr("Existencia").ToString
                    Art(10) = Dr("Pedida").ToString
                    Art(11) = Dr("Costo").ToString
                    Art(19) = Dr("CostoMinimo").ToString
                    Art(20) = Dr("CostoMaximo").ToString
                End If
            End Using
        End Using
        Return Art
    End Function

    ' ---- Pedidos de compra (comunes a FrmPedComp_InterCias y frmPedidosSinInv) ----

    ' Cuantas empresas tienen esa clave (0 = no existe).
    Public Function ExisteEmpresa(ByVal Empresa As String) As Integer
        ' The count reads the Control database, like DatosEmpresa.
        Return Cuenta("SELECT COUNT(*) FROM Control.dbo.Empresas WHERE Id_Empresa = @p0", "@p0", Trim(Empresa))
    End Function

    ' Cuantas sucursales de la empresa tienen esa clave.
    Public Function ExisteSucursal(ByVal Empresa As String, ByVal Sucursal As String) As Integer
        ' Both keys are trimmed, and the branch must belong to that company.
        Return Cuenta("SELECT COUNT(*) FROM Gob_Rel_DirEmpSuc WHERE Id_Empresa = @p0 AND Id_Sucursal = @p1", "@p0", Trim(Empresa), "@p1", Trim(Sucursal))
    End Function

    ' Cuantos departamentos de compra tienen ese nombre.
    Public Function ExisteDeptoCompra(ByVal Depto As String) As Integer
        ' Departments are matched by name only, across all companies and order types.
        Return Cuenta("SELECT COUNT(*) FROM DeptosCompra WHERE Depto = @p0", "@p0", Trim(Depto))
    End Function

    ' Selecciona todo el texto de la caja al recibir el foco.
    Public Sub pubResalta(ByVal Txt As TextBox)
        ' Len returns 0 for Nothing, so an empty box just places the cursor at the start.
        Txt.SelectionStart = 0
        Txt.SelectionLength = Len(Txt.Text)
    End Sub

    ' Alta del encabezado del pedido. Valores por posicion: 0 empresa, 1 sucursal, 2 tipo, 3 fecha,
    ' 4 proveedor, 5 cliente, 6 solicita, 7 depto, 8 comprador, 9 concepto gasto, 10 formato,
    ' 11 observ1, 12 observ2, 13 moneda, 14 tipo de cambio, 15 crea articulo, 16 servicio taller,
    ' 17 cotizacion, 18 pedimento, 19 guia, 20 referencia, 21 tipo articulo, 22 moneda factura.
    ' Devuelve (0) pedido, (1) folio, (2) estatus ("0" = bien), (3) mensaje.
    Public Function PRO_SP_InsertaPedidosCompras(ByVal Valores() As String) As String()
        ' V is padded like D in PRO_SP_ModificaPedidosCompras: 23 positions, with missing items
        ' and Nothing turned into "".
        Dim V(22) As String
        For i As Integer = 0 To 22
            V(i) = If(i < Valores.Length AndAlso Valores(i) IsNot Nothing, Trim(Valores(i)), "")
        Next
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = cnn.BeginTransaction()
            Try
                ' The branch's next sequence number is read inside the transaction, as the highest
                ' AutoNumSuc plus 1, and 1 when the branch has no orders yet.
                Dim Cmd As New SqlCommand("SELECT COALESCE(MAX(AutoNumSuc),0)+1 FROM Pedidos WHERE Id_Sucursal = @Sucursal", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Sucursal", V(1))
                Dim Folio As Integer = CInt(Cmd.ExecuteScalar())
                ' The order number is the branch id followed by the sequence padded to six digits.
                ' Branch "03" with sequence 42 gives "03000042".
                Dim Pedido As String = V(1) & Format(Folio, "000000")
                Cmd = New SqlCommand("INSERT INTO Pedidos (Id_Empresa, Id_Sucursal, Tipo, Fecha, Proveedor, Id_Cliente, Solicita, Id_Solicita, Depto, Id_Comprador, Concepto_Gasto, Formato, Observ1, Observ2, Moneda, TCambio1, Es_Articulo, ServicioTaller, Cotizacion, Pedimento, GUIA, Referencia, Tipo_Articulo, Moneda_Factura, Pedido, AutoNumSuc, Estatus, EstatusImp, Confirmo, Id_Autorizacion, CentroGastos, Fum, Id_Usuario) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, (SELECT RTRIM(CONCAT(Nombre, ' ', App, ' ', Apm)) FROM Nom_Empleados WHERE Id_Empleado = @p6), @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @Pedido, @Folio, 'Captura', 'NO', 'PENDIENTE', 0, @p1, @Fum, @Usuario)", cnn, Tr)
                ' Every position is bound as text first.
                For i As Integer = 0 To 22
                    Cmd.Parameters.AddWithValue("@p" & i, V(i))
                Next
                ' Positions 14 and 15 are then replaced with Val numbers, so "17.25" becomes 17.25
                ' and "" becomes 0.
                Cmd.Parameters("@p14").Value = Val(V(14))
                Cmd.Parameters("@p15").Value = Val(V(15))
                Cmd.Parameters.AddWithValue("@Pedido", Pedido)
                Cmd.Parameters.AddWithValue("@Folio", Folio)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                ' The caller gets the order number and sequence in positions 0 and 1, and "0" for
                ' success.
                Return New String() {Pedido, CStr(Folio), "0", ""}
            Catch ex As Exception
                Tr.Rollback()
                ' The failure is both shown and returned, with blank order number and sequence.
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_InsertaPedidosCompras )")
                Return New String() {"", "", "1", ex.Message}
            End Try
        End Using
    End Function

    ' Baja de un pedido en captura: queda con estatus Eliminado (los listados lo excluyen).
    ' Devuelve (0) estatus ("0" = bien), (1) mensaje.
    Public Function PRO_SP_EliminaPedidosCompras(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As String()
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                ' This is a soft delete: the row stays with status Eliminado. Only an order of
                ' that company and branch still in Captura matches.
                Dim Cmd As New SqlCommand("UPDATE Pedidos SET Estatus = 'Eliminado', Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Id_Sucursal = @Sucursal AND Pedido = @Pedido AND Estatus = 'Captura'", cnn)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(Sucursal))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                ' Zero rows covers a missing order, a different branch, and an order already past
                ' Captura; all three give the same message. No message box is shown here, so the
                ' caller shows the returned text.
                If Cmd.ExecuteNonQuery() = 0 Then Return New String() {"1", "El pedido " & Pedido & " no esta en captura"}
            End Using
            Return New String() {"0", ""}
        Catch ex As Exception
            Return New String() {"1", ex.Message}
        End Try
    End Function

    ' Cancela un pedido que ya no esta en captura. Si el pedido tiene poliza se genera la poliza de
    ' cancelacion (las mismas partidas con cargos y abonos invertidos) y se guarda en CPoliza.
    ' Deja en EstatusPedidoNew el estatus nuevo. Devuelve (0) estatus ("0" = bien), (1) mensaje.
    Public Function PRO_SP_CancelaPedidosCompras(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As String()
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = cnn.BeginTransaction()
            Try
                ' The status and policy are read inside the transaction that will change them.
                Dim Cmd As New SqlCommand("SELECT Estatus, Poliza FROM Pedidos WHERE Id_Empresa = @Empresa AND Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Dim Estatus As String = "", Poliza As String = ""
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    ' Returning here leaves the transaction uncommitted. Disposing the connection
                    ' rolls it back.
                    If Not dr.Read() Then Return New String() {"1", "El pedido " & Pedido & " no existe"}
                    Estatus = UCase(Trim(dr("Estatus").ToString))
                    Poliza = Trim(dr("Poliza").ToString)
                End Using
                ' Statuses are compared upper-cased, so the "Eliminado" written by
                ' PRO_SP_EliminaPedidosCompras is recognised.
                If Estatus = "CANCELADO" OrElse Estatus = "ELIMINADO" Then Return New String() {"1", "El pedido " & Pedido & " ya esta " & Estatus}
                Dim CPoliza As String = ""
                ' A reversing policy is created only when the order has one. Otherwise CPoliza is
                ' stored as "".
                If Poliza <> "" Then CPoliza = CopiaPoliza(cnn, Tr, Empresa, Poliza, True, "CANCELACION PEDIDO " & Pedido)
                Cmd = New SqlCommand("UPDATE Pedidos SET Estatus = 'CANCELADO', CPoliza = @CPoliza, Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@CPoliza", CPoliza)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                ' The global is set only after the commit succeeds.
                EstatusPedidoNew = "CANCELADO"
                Return New String() {"0", ""}
            Catch ex As Exception
                ' The error comes back to the caller as text; no message box is shown here.
                Tr.Rollback()
                Return New String() {"1", ex.Message}
            End Try
        End Using
    End Function

    ' Copia una poliza a una nueva (invertida: cargos por abonos) y devuelve el numero nuevo.
    Private Function CopiaPoliza(ByVal cnn As SqlConnection, ByVal Tr As SqlTransaction, ByVal Empresa As String, ByVal Poliza As String, ByVal Invertida As Boolean, ByVal Concepto As String) As String
        Dim Partidas As New DataTable
        ' The entries are loaded in their original Renglon order, so the copy keeps the same
        ' sequence.
        Dim Cmd As New SqlCommand("SELECT CtaCtb, Concepto, Cargo, Abono FROM CtbPolizasDet WHERE Id_Empresa = @Empresa AND Poliza = @Poliza ORDER BY Renglon", cnn, Tr)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Cmd.Parameters.AddWithValue("@Poliza", Poliza)
        Using dr As SqlDataReader = Cmd.ExecuteReader()
            Partidas.Load(dr)
        End Using
        If Invertida Then
            ' Cargo and Abono are swapped through a temporary value: a line with Cargo 100 and
            ' Abono 0 becomes Cargo 0 and Abono 100. The totals swap along with them.
            For Each R As DataRow In Partidas.Rows
                Dim Cargo As Object = R("Cargo")
                R("Cargo") = R("Abono")
                R("Abono") = Cargo
            Next
        End If
        ' The copy gets a new number and header; the original policy is not modified.
        Return InsertaPoliza(cnn, Tr, Empresa, Concepto, Partidas)
    End Function

    ' Alta de una poliza contable (encabezado y partidas CtaCtb, Concepto, Cargo, Abono) con el
    ' siguiente numero de la empresa; devuelve el numero.
    Private Function InsertaPoliza(ByVal cnn As SqlConnection, ByVal Tr As SqlTransaction, ByVal Empresa As String, ByVal Concepto As String, ByVal Partidas As DataTable) As String
        ' The next folio is the company's highest policy folio plus 1, read inside the caller's
        ' transaction.
        Dim Cmd As New SqlCommand("SELECT COALESCE(MAX(Folio),0)+1 FROM CtbPolizas WHERE Id_Empresa = @Empresa", cnn, Tr)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Dim Folio As Integer = CInt(Cmd.ExecuteScalar())
        ' The number is "D" plus the six-digit folio: folio 57 gives "D000057".
        Dim Poliza As String = "D" & Format(Folio, "000000")
        Cmd = New SqlCommand("INSERT INTO CtbPolizas (Id_Empresa, Poliza, Folio, Fecha, Tipo, Concepto, Cargos, Abonos, Id_Usuario) VALUES (@Empresa, @Poliza, @Folio, @Fecha, 'DIARIO', @Concepto, @Cargos, @Abonos, @Usuario)", cnn, Tr)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        Cmd.Parameters.AddWithValue("@Poliza", Poliza)
        Cmd.Parameters.AddWithValue("@Folio", Folio)
        Cmd.Parameters.AddWithValue("@Fecha", Now)
        Cmd.Parameters.AddWithValue("@Concepto", Concepto)
        ' Compute returns DBNull for an empty table, so an empty set stores 0 explicitly. The
        ' header totals are the column sums of the entries as given; balance is not checked here.
        Cmd.Parameters.AddWithValue("@Cargos", If(Partidas.Rows.Count = 0, 0, Partidas.Compute("SUM(Cargo)", "")))
        Cmd.Parameters.AddWithValue("@Abonos", If(Partidas.Rows.Count = 0, 0, Partidas.Compute("SUM(Abono)", "")))
        Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
        Cmd.ExecuteNonQuery()
        ' Entries are numbered from 1 in table order.
        Dim Renglon As Integer = 0
        For Each R As DataRow In Partidas.Rows
            Renglon += 1
            Cmd = New SqlCommand("INSERT INTO CtbPolizasDet (Id_Empresa, Poliza, Renglon, CtaCtb, Concepto, Cargo, Abono) VALUES (@Empresa, @Poliza, @Renglon, @CtaCtb, @Concepto, @Cargo, @Abono)", cnn, Tr)
            Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
            Cmd.Parameters.AddWithValue("@Poliza", Poliza)
            Cmd.Parameters.AddWithValue("@Renglon", Renglon)
            Cmd.Parameters.AddWithValue("@CtaCtb", R("CtaCtb"))
            Cmd.Parameters.AddWithValue("@Concepto", R("Concepto"))
            Cmd.Parameters.AddWithValue("@Cargo", R("Cargo"))
            Cmd.Parameters.AddWithValue("@Abono", R("Abono"))
            Cmd.ExecuteNonQuery()
        Next
        Return Poliza
    End Function

    ' ---- Pedidos sin inventario (frmPedidosSinInv) ----

    ' Departamentos de compra para el tipo de pedido, con TODOS al principio si se pide.
    Public Sub CargaDeptosPedidos_SinInventariar(ByVal Cbo As ComboBox, ByVal IncluirTodos As Boolean, ByVal TipoPedido As String)
        ' An empty type matches only departments whose TipoPedido is empty.
        LlenaComboPedidos(Cbo, "SELECT Depto, Depto FROM DeptosCompra WHERE TipoPedido = @Tipo ORDER BY Depto",
                          If(IncluirTodos, {"TODOS"}, New String() {}), "@Tipo", Trim(TipoPedido))
    End Sub

    ' Si el departamento carga sus gastos al sublibro de un empleado. Deja en Glb_Ctactb_Gastos la
    ' cuenta de gastos del departamento (con ella se puede elegir concepto sin empleado).
    Public Function UsarSublibroEmpleado(ByVal Depto As String) As Boolean
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT UsaSublibroEmpleado, Ctactb_Gastos FROM DeptosCompra WHERE Depto = @Depto", cnn)
                Cmd.Parameters.AddWithValue("@Depto", Trim(Depto))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    ' An unknown department returns False and leaves Glb_Ctactb_Gastos as it was.
                    If Not dr.Read() Then Return False
                    ' The expense account is stored before the flag is read, so it is set whenever
                    ' the department exists.
                    Glb_Ctactb_Gastos = Trim(dr("Ctactb_Gastos").ToString)
                    ' CBool converts the UsaSublibroEmpleado column to the returned flag.
                    Return CBool(dr("UsaSublibroEmpleado"))
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( UsarSublibroEmpleado )")
            Return False
        End Try
    End Function

    ' Actualiza (contabiliza) un pedido sin inventario en captura y autorizado: genera su poliza
    ' (cargo a la cuenta de cada renglon, o a la del sublibro del empleado, cargo a cada impuesto
    ' trasladado, abono a cada retencion y al proveedor por el total) y lo deja Actualizad.
    Public Function PRO_SP_ActualizaPedidosComprasSinInv(ByVal Empresa As String, ByVal Sucursal As String, ByVal Pedido As String) As Boolean
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Tr As SqlTransaction = cnn.BeginTransaction()
            Try
                ' The INNER JOIN with Proveedores means an order whose provider is missing from
                ' that table is reported as not existing.
                Dim Cmd As New SqlCommand("SELECT P.Estatus, P.Confirmo, P.Total, P.Proveedor, PR.CtaPro1 FROM Pedidos P INNER JOIN Proveedores PR ON P.Proveedor = PR.Proveedor AND P.Id_Empresa = PR.Id_Empresa WHERE P.Id_Empresa = @Empresa AND P.Id_Sucursal = @Sucursal AND P.Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(Sucursal))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Dim Total As Decimal, CtaProveedor As String = ""
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    ' The checks run in order: existence, then status CAPTURA, then Confirmo SI.
                    ' The first failure is thrown, rolled back, shown, and turned into False.
                    If Not dr.Read() Then Throw New Exception("El pedido " & Pedido & " no existe")
                    If UCase(Trim(dr("Estatus").ToString)) <> "CAPTURA" Then Throw New Exception("El pedido " & Pedido & " no esta en captura")
                    If UCase(Trim(dr("Confirmo").ToString)) <> "SI" Then Throw New Exception("El pedido " & Pedido & " no esta autorizado")
                    ' The header Total is taken as is for the provider credit; it is not
                    ' recomputed from the lines.
                    Total = CDec(dr("Total"))
                    CtaProveedor = Trim(dr("CtaPro1").ToString)
                End Using
                Dim Lineas As New DataTable
                Cmd = New SqlCommand("SELECT ctactb_concepto, Sublibro, ctactb_Sublibro, Concepto, Costo, Aplica_Imp, Aplica_Ret FROM PedidoServicios WHERE Id_Empresa = @Empresa AND Pedido = @Pedido ORDER BY Renglon", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    Lineas.Load(dr)
                End Using
                ' An order without lines is refused before any policy is written.
                If Lineas.Rows.Count = 0 Then Throw New Exception("El pedido " & Pedido & " no tiene renglones")
                Dim Partidas As New DataTable
                ' The columns match what InsertaPoliza expects. Cargo and Abono are Decimal so
                ' Compute can sum them.
                Partidas.Columns.Add("CtaCtb") : Partidas.Columns.Add("Concepto")
                Partidas.Columns.Add("Cargo", GetType(Decimal)) : Partidas.Columns.Add("Abono", GetType(Decimal))
                Dim BaseImp As Decimal = 0, BaseRet As Decimal = 0
                For Each L As DataRow In Lineas.Rows
                    ' The line is charged to the sublibro account when Sublibro is not blank, and
                    ' otherwise to the concept's account.
                    Partidas.Rows.Add(If(Trim(L("Sublibro").ToString) <> "", L("ctactb_Sublibro"), L("ctactb_concepto")), L("Concepto"), CDec(L("Costo")), 0D)
                    ' Only the exact flag "S" after trimming adds the cost to a base; "s" or "SI"
                    ' does not.
                    If Trim(L("Aplica_Imp").ToString) = "S" Then BaseImp += CDec(L("Costo"))
                    If Trim(L("Aplica_Ret").ToString) = "S" Then BaseRet += CDec(L("Costo"))
                Next
                Cmd = New SqlCommand("SELECT ctactb_Imp, Concepto, Tipo_Imp, Porc_Imp FROM pedidosimpuestos WHERE Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Using dr As SqlDataReader = Cmd.ExecuteReader()
                    While dr.Read()
                        ' Tipo_Imp "R" is a withholding, credited on the withholding base. Every
                        ' other type is charged on the tax base. For example, lines of 1000 (tax
                        ' S, ret S) and 500 (tax S, ret N) with 16% tax and 10% withholding give a
                        ' 240 charge and a 100 credit.
                        If Trim(dr("Tipo_Imp").ToString) = "R" Then
                            Partidas.Rows.Add(dr("ctactb_Imp"), dr("Concepto"), 0D, Math.Round(BaseRet * CDec(dr("Porc_Imp")) / 100, 2))
                        Else
                            Partidas.Rows.Add(dr("ctactb_Imp"), dr("Concepto"), Math.Round(BaseImp * CDec(dr("Porc_Imp")) / 100, 2), 0D)
                        End If
                    End While
                End Using
                ' The provider is credited the header Total. In the example, a Total of 1640
                ' brings both sides to 1740.
                Partidas.Rows.Add(CtaProveedor, "PROVEEDOR", 0, Total)
                ' The policy is inserted in the same transaction, so a failure in the status
                ' update below also removes it.
                Dim Poliza As String = InsertaPoliza(cnn, Tr, Empresa, "PEDIDO SIN INVENTARIO " & Pedido, Partidas)
                Cmd = New SqlCommand("UPDATE Pedidos SET Estatus = 'Actualizad', Formato = 'ORDEN', Poliza = @Poliza, Fum = @Fum, Id_Usuario = @Usuario WHERE Id_Empresa = @Empresa AND Pedido = @Pedido", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Poliza", Poliza)
                Cmd.Parameters.AddWithValue("@Fum", Now)
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Empresa))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.ExecuteNonQuery()
                Tr.Commit()
                Return True
            Catch ex As Exception
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( PRO_SP_ActualizaPedidosComprasSinInv )")
                Return False
            End Try
        End Using
    End Function

    ' Muestra el aviso de espera (destino de un hilo: corre su propio ciclo de mensajes).
    Public Sub MostrarBoxLoading()
        ' Application.Run keeps the calling thread in this form's message loop until the form
        ' closes. With ControlBox off there is no close button, so the code running on that thread
        ' has to close it.
        Application.Run(New Form With {.Text = "Cargando...", .Size = New Size(240, 60), .StartPosition = FormStartPosition.CenterScreen, .ControlBox = False, .TopMost = True})
    End Sub


End Module
