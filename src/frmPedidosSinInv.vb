' Holds the second half of a designer-generated form class, declaring two grids, their text-box
' columns, the totals boxes, a Crystal Reports document and the form's own state fields. The
' columns show one grid holding detail lines and a second holding taxes and withholdings. The only
' shared state is the private fields, and the Excel interop objects kept for export.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are Friend and WithEvents, other code in the same assembly can reach
    ''' them, and any handler bound with a Handles clause is rewired when a field is reassigned.
    ''' </summary>
    Friend WithEvents txt_PorcImp As System.Windows.Forms.TextBox
    Friend WithEvents rbtnRetenciones As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnImpuestos As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each column's field name ends in Imp, which sets these apart from the GridArti columns.
    ''' </summary>
    Friend WithEvents gridImpuestos As System.Windows.Forms.DataGridView
    Friend WithEvents ColPedidoImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColctactbImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTipoImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColImpuesto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPorcImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    ''' <summary>
    ''' The subtotal, tax, withholding and total boxes hold their amounts as text, so any arithmetic
    ''' on them must parse the text first.
    ''' </summary>
    Friend WithEvents TxtSubtotal As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtImpuestos As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRetenciones As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Pnl_TableDet As System.Windows.Forms.Panel
    ''' <summary>
    ''' Besides the amount columns, the detail grid has flag columns Col_Apl_Imp and Col_Apl_Ret.
    ''' </summary>
    Friend WithEvents GridArti As System.Windows.Forms.DataGridView
    Friend WithEvents ColPedidoDet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRenglon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSucDet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCtaCtb_Concepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSublibro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colctactb_Sublibro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNombreSublibro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSubtotalDet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Apl_Imp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Apl_Ret As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnEliminarXML As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Being WithEvents, the report document can raise events to handlers that name Reporte in a
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents Reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' Form-level state, private to this class.
    ''' </summary>
    Private Pedido As String
    Private TipoPedido As String
    Private FechaPedido As Date
    Private Sucursal As String
    Private CveEmpresa As Integer
    Private CveSucursal As Integer
    Private EstatusPedido As String
    Private EstatusConfirmoPedido As String
    Private EstatusImpresion As String
    Private DeptoPedido As String
    Private Id_Autorizacion As String
    Private AutoNumSuc As String
    ''' <summary>
    ''' AutoNumero is a Double while Folio is an Integer, so code moving values between them needs
    ''' an explicit conversion.
    ''' </summary>
    Private AutoNumero As Double
    Private Folio As Integer
    Private ConfirmoPedidoSolicitud As String
    ''' <summary>
    ''' A Dim at class level in Visual Basic declares a private field, just like the Private fields
    ''' above.
    ''' </summary>
    Dim RowTemDetalle As DataRow
    Dim rowTemp As DataRow
    ''' <summary>
    ''' This date is stored as a String, unlike FechaPedido, which is a Date.
    ''' </summary>
    Dim dpFechaMovto As String
#Region "VARIABLES PARA EXPORTAR A EXCEL"
    Private XlApp As Microsoft.Office.Interop.Excel.Application
    Private xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
    ''' <summary>
    ''' Typed as Object, so every member call on the worksheet is late-bound and is checked only at
    ''' run time.
    ''' </summary>
    Private xlWorkSheet As Object
    ''' <summary>
    ''' WinForms controls belong to the thread that created them, so code running on this thread
    ''' must not touch the form's controls directly.
    ''' </summary>
    Private hiloLoading As Threading.Thread
#End Region
End Class
