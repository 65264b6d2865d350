' Sets up the order form's grids, in-memory tables and which controls are enabled. It aligns and
' sets fonts on the two grids and builds the column layouts of the order-detail and tax tables.
' Paired routines switch two groups of command buttons on and off, and one routine opens the
' header and detail controls for editing or for a new entry. Reset empties the fields and table
' rows but keeps each table's columns, so the column setup runs once and Reset can run any number
' of times.
Imports fenroLix.ModGlobal
Imports fenroLix.ModDeclaraciones
Imports fenroLix.ModFuncionesGenerales
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports Recursos

Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that event handlers elsewhere in the class can attach to these
    ''' controls with Handles clauses.
    ''' </summary>
    Private WithEvents btnBuscarImpuesto As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents BtnGenerarOCMasivo As System.Windows.Forms.Button

    ''' <summary>
    ''' Applies fixed alignment and font to the detail grid by position and to the main grid by
    ''' column name. With On Error, the first failing line jumps to the message box and skips every
    ''' later setting.
    ''' </summary>
    Private Sub FormateaGrid()
        On Error GoTo OcurrioError

        ' GridArti is addressed by index 0 to 9, so it must already have at least ten columns. A
        ' missing index raises an error that the handler reports as a message.
        GridArti.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter       'npedido
        GridArti.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight       'Importe    
        GridArti.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight       'impuestos
        GridArti.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight       'Retenciones
        GridArti.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight       'Subtotal det
        GridArti.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        GridArti.DefaultCellStyle.Font = New Font("Arial", 8.25, FontStyle.Regular)


        ' A column name not found in Grid returns Nothing, so the property access fails and stops
        ' the remaining formatting.
        Grid.Columns("ColEstatusImp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'Estatus
        Grid.Columns("ColAutorizado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'Autorizado
        Grid.Columns("ColFecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter         'Fecha
        Grid.Columns("ColPedido").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter        'Pedido
        Grid.Columns("ColTipo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColTipoDocto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColRfc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter           'RFC
        Grid.Columns("ColProveedor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColArticulos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColFum").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColCantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight       'Cantidad
        Grid.Columns("ColSubtotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight       'Subtotal
        Grid.Columns("ColTotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight          'Total
        Grid.Columns("ColImpuestos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight      'Impuestos
        Grid.Columns("ColImpuestosRet").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight   'Retenciones

        Grid.DefaultCellStyle.Font = New Font("Arial", 8.25, FontStyle.Regular)

        Exit Sub
OcurrioError:
        MsgBox(Err.Description, vbCritical, "Error ( FormateaGrid )")
    End Sub

    ''' <summary>
    ''' Each Columns.Add fails on a name the table already holds. This routine must therefore run
    ''' only once per table, and Reset clears rows rather than rebuilding the layout.
    ''' </summary>
    Sub CrearDtDetalleArticulos()
        dtDetallePedido.Columns.Add("Pedido", GetType(System.String))
        dtDetallePedido.Columns.Add("Renglon", GetType(System.Int32))
        dtDetallePedido.Columns.Add("ctactb_concepto", GetType(System.String))
        dtDetallePedido.Columns.Add("sucursal", GetType(System.String))
        dtDetallePedido.Columns.Add("departamento", GetType(System.String))
        dtDetallePedido.Columns.Add("concepto", GetType(System.String))
        dtDetallePedido.Columns.Add("Importe", GetType(System.Double))
        dtDetallePedido.Columns.Add("Impuestos", GetType(System.Double))
        dtDetallePedido.Columns.Add("Retenciones", GetType(System.Double))
        dtDetallePedido.Columns.Add("Subtotal", GetType(System.Double))
        dtDetallePedido.Columns.Add("Sublibro", GetType(System.String))
        dtDetallePedido.Columns.Add("ctactb_Sublibro", GetType(System.String))
        dtDetallePedido.Columns.Add("Nombre_Sublibro", GetType(System.String))
        dtDetallePedido.Columns.Add("Aplica_Imp", GetType(System.String))
        dtDetallePedido.Columns.Add("Aplica_Ret", GetType(System.String))

        ' The temporary detail table gets exactly the same column names, types and order as
        ' dtDetallePedido, so rows match field for field between the two.
        dtDetallePedidoTempo.Columns.Add("Pedido", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("Renglon", GetType(System.Int32))
        dtDetallePedidoTempo.Columns.Add("ctactb_concepto", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("sucursal", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("departamento", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("concepto", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("Importe", GetType(System.Double))
        dtDetallePedidoTempo.Columns.Add("Impuestos", GetType(System.Double))
        dtDetallePedidoTempo.Columns.Add("Retenciones", GetType(System.Double))
        dtDetallePedidoTempo.Columns.Add("Subtotal", GetType(System.Double))
        dtDetallePedidoTempo.Columns.Add("Sublibro", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("ctactb_Sublibro", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("Nombre_Sublibro", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("Aplica_Imp", GetType(System.String))
        dtDetallePedidoTempo.Columns.Add("Aplica_Ret", GetType(System.String))

        ' Porc_Impuesto is Decimal while the detail amounts are Double, so arithmetic that mixes
        ' them needs a conversion.
        dtImpuestos.Columns.Add("Pedido", GetType(System.String))
        dtImpuestos.Columns.Add("ctactb_Imp", GetType(System.String))
        dtImpuestos.Columns.Add("Tipo", GetType(System.String))
        dtImpuestos.Columns.Add("Concepto", GetType(System.String))
        dtImpuestos.Columns.Add("Porc_Impuesto", GetType(System.Decimal))
    End Sub

    ''' <summary>
    ''' Enables the same seven main commands that DesActivaAcciones disables.
    ''' </summary>
    Private Sub ActivaAcciones()

        CmdNuevo.Enabled = True
        CmdModificar.Enabled = True
        CmdConsultar.Enabled = True
        CmdCancelar.Enabled = True
        CmdActualizar.Enabled = True
        CmdRefrescar.Enabled = True
        CmdReporte.Enabled = True
    End Sub

    ''' <summary>
    ''' Enables Accept, Cancel and Exit for an edit in progress.
    ''' </summary>
    Private Sub ActivaOpciones()
        CmdAceptar.Enabled = True
        CmdCancela.Enabled = True
        CmdSalir.Enabled = True
    End Sub

    Private Sub DesActivaAcciones()

        CmdNuevo.Enabled = False
        CmdModificar.Enabled = False
        CmdConsultar.Enabled = False
        CmdCancelar.Enabled = False

        CmdActualizar.Enabled = False
        CmdReporte.Enabled = False
        CmdRefrescar.Enabled = False
    End Sub

    ''' <summary>
    ''' Only Accept and Cancel are disabled here, so CmdSalir keeps whatever state ActivaOpciones
    ''' gave it.
    ''' </summary>
    Private Sub DesActivaOpciones()

        CmdAceptar.Enabled = False
        CmdCancela.Enabled = False
    End Sub
    ''' <summary>
    ''' Clears rows in all three tables and unbinds GridArti and gridImpuestos, then blanks the
    ''' header fields.
    ''' </summary>
    Private Sub Reset()
        ' An index of -1 leaves the branch combo with no selection.
        cboSuc.SelectedIndex = -1

        dtDetallePedido.Rows.Clear()
        dtDetallePedidoTempo.Rows.Clear()
        GridArti.DataSource = Nothing

        dtImpuestos.Rows.Clear()
        gridImpuestos.DataSource = Nothing

        TxtPedido.Text = ""
        TxtRenglones.Text = ""

        TxtSubtotal.Text = ""
        TxtTotal.Text = ""
        TxtEstatus.Text = ""
        ' The date is reset to today with no time part.
        DpFecha.Value = DateTime.Today
        TxtCodProveedor.Text = ""
        TxtNomProveedor.Text = ""
        txt_XML_Filename.Clear()
        ' Selecting index 0 requires the currency combo to hold at least one item; with an empty
        ' list this assignment raises an error.
        CmbMoneda.SelectedIndex = 0

        TxtConcepto.Text = ""
    End Sub


    ''' <summary>
    ''' The value "MODIFICAR" locks branch, currency and order type and opens the taxes, concepts
    ''' and payment areas. Any other value does the reverse, so a new entry can set the header
    ''' first. For example, ActivaControles("NUEVO") enables cboSuc and disables
    ''' pnl_conceptos_general.
    ''' </summary>
    Private Sub ActivaControles(ByVal Opcion As String)
        If Opcion = "MODIFICAR" Then
            cboSuc.Enabled = False
            CmbMoneda.Enabled = False
            cmbTipoPedido.Enabled = False

            ' gpImpuestos is called with True to open the tax area while modifying and with False
            ' otherwise.
            gpImpuestos(True)
            pnl_conceptos_general.Enabled = True
            gpb_pago.Enabled = True
        Else
            gpImpuestos(False)
            pnl_conceptos_general.Enabled = False
            gpb_pago.Enabled = False

            cboSuc.Enabled = True
            CmbMoneda.Enabled = True
            cmbTipoPedido.Enabled = True
        End If
        ' Date, supplier code, supplier search and concept stay editable in both modes.
        DpFecha.Enabled = True
        TxtCodProveedor.Enabled = True
        BtnBuscaProv.Enabled = True
        TxtConcepto.Enabled = True
    End Sub
    ''' <summary>
    ''' Locks only the header controls; the tax area, concepts panel and payment group keep the
    ''' state they were last given by ActivaControles.
    ''' </summary>
    Private Sub DesActivaControles()
        cboSuc.Enabled = False
        DpFecha.Enabled = False
        TxtCodProveedor.Enabled = False
        BtnBuscaProv.Enabled = False
        CmbMoneda.Enabled = False
        cmbTipoPedido.Enabled = False
        TxtConcepto.Enabled = False
    End Sub

End Class
