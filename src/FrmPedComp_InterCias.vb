Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Web.HttpUtility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ColTotal_Pedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboProveedor As System.Windows.Forms.ComboBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtComprador As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Like the other String fields here, this is Nothing until assigned, not an empty string.
    ''' </summary>
    Private Pedido As String
    Private sSucursal As String

    'VARIABLES PARA ALMACENAR EL PEDIDO EN CABECERA
    Private TipoPedido As String
    ''' <summary>
    ''' String fields start as Nothing. VB's = operator treats Nothing as equal to "", but calling
    ''' .Trim, .Length or .ToUpper on Nothing throws NullReferenceException.
    ''' </summary>
    Private EstatusPedido As String
    ''' <summary>
    ''' Until assigned, this holds Date.MinValue rather than today's date. Code reading it before a
    ''' pedido is loaded sees that minimum value.
    ''' </summary>
    Private FechaPedido As Date
    Private EstatusConfirmoPedido As String
    Private EstatusImpresion As String
    Private DeptoPedido As String
    Private CodDwhPedido As String
    Private AutoNumSuc As String
    ''' <summary>
    ''' Whole numbers in a Double stay exact only up to 2^53 (9,007,199,254,740,992). Above that,
    ''' neighbouring values collapse: 9,007,199,254,740,993 is stored as ...992, so equality checks
    ''' and increments on this counter lose meaning past that point.
    ''' </summary>
    Private AutoNumero As Double

    'VARIABLES DE USO GENERAL
    Private CveEmpresa As Integer
    Private CveSucursal As Integer
    ''' <summary>
    ''' Integer tops out at 2,147,483,647. Unless the project turns off integer overflow checks,
    ''' going one past that raises OverflowException instead of wrapping around.
    ''' </summary>
    Private Folio As Integer
    Private EstatusPedidoSolicitud As String
    Private ConfirmoPedidoSolicitud As String


    'VARIABLE PARA ALMACENAR EL PEDIDO EN EL GRID DE ARTICULOS
    ''' <summary>
    ''' A DataRow belongs to exactly one DataTable. A row made with NewRow is not part of that table
    ''' until Rows.Add is called. Adding the row to a different table throws ArgumentException.
    ''' </summary>
    Private rowTemp As DataRow

    Private iSelectTab As Integer
    ''' <summary>
    ''' Like rowTemp, this row is tied to the table that created it. Holding it after that table is
    ''' cleared or replaced leaves a detached or deleted row, and reading it then can throw.
    ''' </summary>
    Private RowTemFact As DataRow

    ''' <summary>
    ''' This date is kept as text, so comparing or sorting two of these values orders them character
    ''' by character, not chronologically. Converting it back to a Date depends on the culture used
    ''' to parse it.
    ''' </summary>
    Private dFechaMovto As String

    Private ProveedorPedido As String

    ' Mono deja oculta la pestaña que queda elegida cuando ResetTABS quita la que estaba antes de
    ' ella (no cambia el indice elegido); se muestra al terminar el cambio de pestañas.
    Private Sub SSTab_ControlRemoved(ByVal sender As Object, ByVal e As ControlEventArgs) Handles SSTab.ControlRemoved
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() If SSTab.SelectedTab IsNot Nothing Then SSTab.SelectedTab.Show()))
    End Sub

End Class
