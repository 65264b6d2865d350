Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Rutinas de acceso a la base de datos y utilerias que usan las formas.
Public Module Conexiones

    ' Conexion abierta nueva (del pool) en cada llamada: las formas mantienen lectores abiertos
    ' mientras ejecutan otros comandos.
    Public Function Glb_cnnServer() As SqlConnection
        Dim cnn As New SqlConnection(My.Settings.CadenaConexion)
        cnn.Open()
        Return cnn
    End Function

    ' Fecha como texto para SQL: 0 la fecha, 1 inicio del dia, 2 fin del dia, EnteroHora fecha y hora.
    Public Function Pub_FechayHora_Str(ByVal Fecha As Date, ByVal Formato As Integer) As String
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
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Cmd As New SqlCommand("SELECT Valor FROM Parametros WHERE Parametro = @Parametro AND Sucursal = @Sucursal", cnn)
            Cmd.Parameters.AddWithValue("@Parametro", Parametro)
            Cmd.Parameters.AddWithValue("@Sucursal", Sucursal)
            Dim Valor As Object = Cmd.ExecuteScalar()
            If Valor Is Nothing OrElse IsDBNull(Valor) Then Return ""
            Return Trim(Valor.ToString)
        End Using
    End Function

    ' Partidas de pedidos de combustible (Resultado 1) o movimientos del portal (Resultado 2) de la
    ' empresa en el rango, pendientes de conciliar; el proveedor 0 / SELECCIONAR son todos.
    Public Function ACT_SP_CombustiblePedidosPortal(ByVal Proveedor As Object, ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Resultado As Integer) As SqlDataReader
        Return CombustiblePedidosPortal(Proveedor, FechaInicio, FechaFin, Resultado, False)
    End Function

    ' Igual que ACT_SP_CombustiblePedidosPortal, pero las ya conciliadas, con su Folio_conc.
    Public Function ACT_SP_CombustiblePedidosPortalConc(ByVal Proveedor As Object, ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Resultado As Integer) As SqlDataReader
        Return CombustiblePedidosPortal(Proveedor, FechaInicio, FechaFin, Resultado, True)
    End Function

    Private Function CombustiblePedidosPortal(ByVal Proveedor As Object, ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Resultado As Integer, ByVal Conciliados As Boolean) As SqlDataReader
        Dim Sql As String
        If Resultado = 1 Then
            Sql = "SELECT D.FolioTicket AS Folio, P.Pedido, COALESCE(D.fechaCarga, P.Fecha) AS fecha, P.Proveedor, PC.nombre AS [Nom Proveedor], D.Cantidad, D.Subtotal, COALESCE(D.Folio_conc, 0) AS Folio_conc" &
                  " FROM ActFijos_Pedidos P INNER JOIN ActFijos_Pedidosdet D ON D.Pedido = P.Pedido" &
                  " LEFT JOIN ProveedorCombustible PC ON PC.id_empresa = P.Id_Empresa AND PC.Id_Proveedor = P.Proveedor" &
                  " WHERE P.Id_Empresa = @Empresa AND P.Tipo = 'COMBUSTIBLE' AND COALESCE(D.fechaCarga, P.Fecha) BETWEEN @FechaInicio AND @FechaFin" &
                  " AND (@Proveedor = '0' OR P.Proveedor = @Proveedor) AND COALESCE(D.Folio_conc, 0) " & If(Conciliados, "<> 0", "= 0") &
                  " ORDER BY P.Pedido, D.FolioTicket"
        Else
            Sql = "SELECT M.Folio, M.Movimiento, M.Fecha, M.Id_Proveedor AS id_Proveedor, PC.nombre AS [Nom Proveedor], M.Litros, M.Total, COALESCE(M.Folio_conc, 0) AS Folio_conc" &
                  " FROM ActFijos_PortalCombustible M" &
                  " LEFT JOIN ProveedorCombustible PC ON PC.id_empresa = M.Id_Empresa AND PC.Id_Proveedor = M.Id_Proveedor" &
                  " WHERE M.Id_Empresa = @Empresa AND M.Fecha BETWEEN @FechaInicio AND @FechaFin" &
                  " AND (@Proveedor = '0' OR M.Id_Proveedor = @Proveedor) AND COALESCE(M.Folio_conc, 0) " & If(Conciliados, "<> 0", "= 0") &
                  " ORDER BY M.Fecha, M.Folio"
        End If
        If Proveedor Is Nothing OrElse IsDBNull(Proveedor) OrElse Not IsNumeric(Proveedor) Then Proveedor = 0
        Dim Cmd As New SqlCommand(Sql, Glb_cnnServer())
        Cmd.Parameters.AddWithValue("@Empresa", CStr(Glb_Id_Empresa))
        Cmd.Parameters.AddWithValue("@FechaInicio", FechaInicio)
        Cmd.Parameters.AddWithValue("@FechaFin", FechaFin)
        Cmd.Parameters.AddWithValue("@Proveedor", CStr(Proveedor))
        Return Cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ' Concilia las partidas de pedidos y los movimientos del portal marcados bajo un folio nuevo, en
    ' una transaccion. Un renglon ya conciliado rechaza todo (False); un error de la base se
    ' deshace y se propaga.
    Public Function ACT_SP_ConciliacionCombustible(ByVal dtPedidos As DataTable, ByVal dtPortal As DataTable) As Boolean
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Trans As SqlTransaction = cnn.BeginTransaction()
            Try
                Dim Folio As Integer = NuevoFolioConciliacion(Trans)
                For Each Renglon As DataRow In dtPedidos.Rows
                    If Not MarcaConciliado(Trans, Folio, 1, Renglon("Pedido"), Renglon("Folio")) Then
                        Trans.Rollback()
                        MsgBox("El pedido " & Renglon("Pedido") & " folio " & Renglon("Folio") & " ya esta conciliado.", MsgBoxStyle.Exclamation, "Conciliacion")
                        Return False
                    End If
                Next
                For Each Renglon As DataRow In dtPortal.Rows
                    If Not MarcaConciliado(Trans, Folio, 2, Renglon("Movimiento"), Renglon("Folio")) Then
                        Trans.Rollback()
                        MsgBox("El movimiento " & Renglon("Movimiento") & " ya esta conciliado.", MsgBoxStyle.Exclamation, "Conciliacion")
                        Return False
                    End If
                Next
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
        Dim Pedidos As New DataTable, Portal As New DataTable
        Dim Pares As Integer
        Try
            Using cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT D.Pedido, D.FolioTicket AS Folio, P.Proveedor, D.Cantidad FROM ActFijos_Pedidos P INNER JOIN ActFijos_Pedidosdet D ON D.Pedido = P.Pedido" &
                                          " WHERE P.Id_Empresa = @Empresa AND P.Tipo = 'COMBUSTIBLE' AND COALESCE(D.Folio_conc, 0) = 0 ORDER BY COALESCE(D.fechaCarga, P.Fecha), D.Pedido", cnn)
                Cmd.Parameters.AddWithValue("@Empresa", CStr(Glb_Id_Empresa))
                Pedidos.Load(Cmd.ExecuteReader())
                Cmd = New SqlCommand("SELECT Movimiento, Folio, Id_Proveedor, Litros FROM ActFijos_PortalCombustible WHERE Id_Empresa = @Empresa AND COALESCE(Folio_conc, 0) = 0 ORDER BY Fecha, Folio", cnn)
                Cmd.Parameters.AddWithValue("@Empresa", CStr(Glb_Id_Empresa))
                Portal.Load(Cmd.ExecuteReader())
                Dim Trans As SqlTransaction = cnn.BeginTransaction()
                Try
                    For Each Ped As DataRow In Pedidos.Rows
                        For Each Mov As DataRow In Portal.Rows
                            If Mov.RowState <> DataRowState.Deleted AndAlso CStr(Mov("Id_Proveedor")) = CStr(Ped("Proveedor")) AndAlso Math.Round(CDbl(Mov("Litros")), 2) = Math.Round(CDbl(Ped("Cantidad")), 2) Then
                                Dim Folio As Integer = NuevoFolioConciliacion(Trans)
                                MarcaConciliado(Trans, Folio, 1, Ped("Pedido"), Ped("Folio"))
                                MarcaConciliado(Trans, Folio, 2, Mov("Movimiento"), Mov("Folio"))
                                Mov.Delete()
                                Pares += 1
                                Exit For
                            End If
                        Next
                    Next
                    Trans.Commit()
                Catch
                    Trans.Rollback()
                    Throw
                End Try
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Conciliacion automatica )")
            Return False
        End Try
        MsgBox("Se conciliaron " & Pares & " partidas.", MsgBoxStyle.Information, "Conciliacion automatica")
        Return True
    End Function

    ' Folio de conciliacion nuevo (encabezado con empresa, usuario y fecha) dentro de la transaccion.
    Private Function NuevoFolioConciliacion(ByVal Trans As SqlTransaction) As Integer
        Dim Cmd As New SqlCommand("INSERT INTO ActFijos_ConciliacionCombustible (Folio_conc, Id_Empresa, Usuario, Fecha) SELECT COALESCE(MAX(Folio_conc), 0) + 1, @Empresa, @Usuario, @Fecha FROM ActFijos_ConciliacionCombustible", Trans.Connection, Trans)
        Cmd.Parameters.AddWithValue("@Empresa", CStr(Glb_Id_Empresa))
        Cmd.Parameters.AddWithValue("@Usuario", CStr(Glb_Usuario))
        Cmd.Parameters.AddWithValue("@Fecha", Pub_FechayHora_Str(Date.Now, Union.EnteroHora))
        Cmd.ExecuteNonQuery()
        Cmd = New SqlCommand("SELECT MAX(Folio_conc) FROM ActFijos_ConciliacionCombustible", Trans.Connection, Trans)
        Return CInt(Cmd.ExecuteScalar())
    End Function

    ' Pone el folio de conciliacion a una partida de pedido (Lado 1: pedido y folio de ticket) o a un
    ' movimiento del portal (Lado 2: movimiento y folio) aun sin conciliar; False si no habia tal renglon.
    Private Function MarcaConciliado(ByVal Trans As SqlTransaction, ByVal Folio As Integer, ByVal Lado As Integer, ByVal Registro As Object, ByVal FolioRegistro As Object) As Boolean
        Dim Sql As String
        If Lado = 1 Then
            Sql = "UPDATE ActFijos_Pedidosdet SET Folio_conc = @Folio WHERE Pedido = @Registro AND FolioTicket = @FolioRegistro AND COALESCE(Folio_conc, 0) = 0"
        Else
            Sql = "UPDATE ActFijos_PortalCombustible SET Folio_conc = @Folio WHERE Id_Empresa = @Empresa AND Movimiento = @Registro AND Folio = @FolioRegistro AND COALESCE(Folio_conc, 0) = 0"
        End If
        Dim Cmd As New SqlCommand(Sql, Trans.Connection, Trans)
        Cmd.Parameters.AddWithValue("@Folio", Folio)
        Cmd.Parameters.AddWithValue("@Empresa", CStr(Glb_Id_Empresa))
        Cmd.Parameters.AddWithValue("@Registro", CStr(Registro))
        Cmd.Parameters.AddWithValue("@FolioRegistro", CInt(FolioRegistro))
        Return Cmd.ExecuteNonQuery() > 0
    End Function

    ' Corrige un pedido por error: Opcion 1 los datos de la solicitud (proveedor, litros, odometro,
    ' fecha y concepto); Opcion 2 regresa la comprobacion a captura. Guarda la correccion y su razon.
    Public Sub ACT_SP_Modificacion_Pedido_X_Error(ByVal Opcion As Integer, ByVal Pedido As String, ByVal Proveedor As Integer, ByVal Litros As Double, ByVal Odometro As Double, ByVal Fecha As String, ByVal Concepto As String, ByVal Razon As String)
        Using cnn As SqlConnection = Glb_cnnServer()
            Dim Trans As SqlTransaction = cnn.BeginTransaction()
            Try
                Dim Cmd As SqlCommand
                If Opcion = 1 Then
                    Cmd = New SqlCommand("UPDATE ActFijos_Pedidos SET Proveedor = @Proveedor, CantidadSolicitada = @Litros, Kilometraje = @Odometro, Fecha = @Fecha, Concepto = @Concepto WHERE Pedido = @Pedido", cnn, Trans)
                Else
                    Cmd = New SqlCommand("UPDATE ActFijos_Pedidos SET Estatus = 'CAPTURA' WHERE Pedido = @Pedido", cnn, Trans)
                End If
                Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
                Cmd.Parameters.AddWithValue("@Proveedor", Proveedor)
                Cmd.Parameters.AddWithValue("@Litros", Litros)
                Cmd.Parameters.AddWithValue("@Odometro", Odometro)
                Cmd.Parameters.AddWithValue("@Fecha", Fecha)
                Cmd.Parameters.AddWithValue("@Concepto", Concepto)
                Cmd.ExecuteNonQuery()
                Cmd.CommandText = "INSERT INTO ActFijos_PedidosModificacion (Pedido, Opcion, Proveedor, Litros, Kilometraje, Fecha, Concepto, Razon, Usuario, Fum) VALUES (@Pedido, @Opcion, @Proveedor, @Litros, @Odometro, @Fecha, @Concepto, @Razon, @Usuario, @Fum)"
                Cmd.Parameters.AddWithValue("@Opcion", Opcion)
                Cmd.Parameters.AddWithValue("@Razon", Razon)
                Cmd.Parameters.AddWithValue("@Usuario", CStr(Glb_Usuario))
                Cmd.Parameters.AddWithValue("@Fum", Pub_FechayHora_Str(Date.Now, Union.EnteroHora))
                Cmd.ExecuteNonQuery()
                Trans.Commit()
                MsgBox("El pedido " & Trim(Pedido) & " se modifico correctamente.", MsgBoxStyle.Information, "Modificacion de Pedido")
            Catch ex As Exception
                Trans.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Modificacion de Pedido )")
            End Try
        End Using
    End Sub

    ' Vehiculos, con "SELECCIONAR" (valor 0) primero; el valor es el Id_Vehiculo.
    Public Sub CargaVehiculos(ByVal Cbo As ComboBox)
        LlenaComboSeleccionar(Cbo, "SELECT id_vehiculo AS Valor, matricula AS Texto FROM ActFijos_Vehiculo ORDER BY matricula")
    End Sub

    ' Empleados que tienen vehiculo, con "SELECCIONAR" (valor 0) primero; el valor es el Id_Vehiculo del empleado.
    Public Sub CargaEmpleadosConIdVehiculo(ByVal Cbo As ComboBox)
        LlenaComboSeleccionar(Cbo, "SELECT B.id_vehiculo AS Valor, RTRIM(CONCAT(C.Nombre, ' ', C.App, ' ', C.Apm)) AS Texto FROM ActFijos_Vehiculo B INNER JOIN Nom_Empleados C ON C.Id_Empleado = B.Id_Empleado ORDER BY Texto")
    End Sub

    Private Sub LlenaComboSeleccionar(ByVal Cbo As ComboBox, ByVal Sql As String)
        Dim Tabla As New DataTable
        Using cnn As SqlConnection = Glb_cnnServer()
            Tabla.Load(New SqlCommand(Sql, cnn).ExecuteReader())
        End Using
        Dim Renglon As DataRow = Tabla.NewRow()
        Renglon("Valor") = 0
        Renglon("Texto") = "SELECCIONAR"
        Tabla.Rows.InsertAt(Renglon, 0)
        Cbo.DataSource = Tabla
        Cbo.DisplayMember = "Texto"
        Cbo.ValueMember = "Valor"
    End Sub

    ' Rendimiento por pedido de combustible del vehiculo (0: todos) en el rango: lectura del odometro,
    ' la lectura anterior del vehiculo, distancia, litros cargados y kilometros por litro.
    Public Function ACT_SP_Rpt_Rendimiento(ByVal FechaInicio As String, ByVal FechaFin As String, ByVal Id_Vehiculo As String) As SqlDataReader
        Dim Sql As String = "SELECT X.*, X.Kilometraje - X.KmAnterior AS Distancia," &
            " CASE WHEN X.Consumo > 0 THEN ROUND((X.Kilometraje - X.KmAnterior) * 1.0 / X.Consumo, 2) ELSE 0 END AS Rendimiento FROM" &
            " (SELECT A.Id_Vehiculo, B.matricula AS Vehiculo, B.conductor AS Responsable, A.Pedido, A.Fecha, A.Concepto, A.Kilometraje," &
            " COALESCE((SELECT MAX(K.Kilometraje) FROM ActFijos_Pedidos K WHERE K.Id_Empresa = A.Id_Empresa AND K.Tipo = 'COMBUSTIBLE' AND K.Id_Vehiculo = A.Id_Vehiculo" &
            " AND (K.Fecha < A.Fecha OR (K.Fecha = A.Fecha AND K.Pedido < A.Pedido))), A.Kilometraje) AS KmAnterior, A.CantidadReal AS Consumo" &
            " FROM ActFijos_Pedidos A INNER JOIN ActFijos_Vehiculo B ON B.id_vehiculo = A.Id_Vehiculo" &
            " WHERE A.Id_Empresa = @Empresa AND A.Tipo = 'COMBUSTIBLE' AND A.Fecha BETWEEN @FechaInicio AND @FechaFin AND (@Vehiculo = '0' OR A.Id_Vehiculo = @Vehiculo)) X" &
            " ORDER BY X.Id_Vehiculo, X.Fecha, X.Pedido"
        Dim Cmd As New SqlCommand(Sql, Glb_cnnServer())
        Cmd.Parameters.AddWithValue("@Empresa", CStr(Glb_Id_Empresa))
        Cmd.Parameters.AddWithValue("@FechaInicio", FechaInicio)
        Cmd.Parameters.AddWithValue("@FechaFin", FechaFin)
        Cmd.Parameters.AddWithValue("@Vehiculo", Id_Vehiculo)
        Return Cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

End Module
