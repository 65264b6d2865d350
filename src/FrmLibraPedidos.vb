<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmLibraPedidos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtCodigoArticulo As System.Windows.Forms.TextBox
    Friend WithEvents txtCostoMax As TextBox
    Friend WithEvents txtCostoMin As TextBox
    Friend WithEvents chkPrestamo As CheckBox
    Friend WithEvents cmbPrestamo As ComboBox
    Friend WithEvents Label31 As Label

    ''' <summary>
    ''' Public fields can be set by any caller before or after the form is shown, with no validation
    ''' on assignment. Strings start as Nothing and actfijo starts as True.
    ''' </summary>
    Public idVehiculoseleccionado As String
    Public ABC As String
    Public Pedido As String


    ''' <summary>
    ''' These two buttons are plain Public fields, not WithEvents, so no Handles clause can name
    ''' them. Any handler has to be attached with AddHandler and is not moved automatically when
    ''' another Button is assigned.
    ''' </summary>
    Public btnGuardar As Button
    Public btnCrear As Button
    Dim sucursal_vehiculo As String
    Dim Concepto As String
    ''' <summary>
    ''' These start as Nothing. Reading a column or adding rows before they are assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Dim RowTemDetalle As DataRow
    Dim rowTemp As DataRow
    ''' <summary>
    ''' Starts at 0 and Estatus starts as Nothing. Code reading id_proveedor cannot tell an unset
    ''' supplier from an id of 0 without other state.
    ''' </summary>
    Dim id_proveedor As Integer
    Dim Estatus As String
End Class
