Option Strict Off
Option Explicit On

' Variables globales de la sesion y estado compartido entre formas.
Public Module NetVariables

    ' Sesion (los llena Inicio.IniciaSesion)
    Public Glb_Usuario As String = ""
    ''' <summary>
    ''' Holds the Id column of Gob_Usuarios as text, while the employee id below is converted to
    ''' Integer.
    ''' </summary>
    Public Glb_Id_Usuario As String = ""
    Public Glb_NombreUsuario As String = ""
    Public Glb_Id_Empresa As String = ""
    Public Glb_TipoPerfil As String = ""
    ''' <summary>
    ''' Filled with CInt, so a NULL Id_Empleado makes IniciaSesion throw, report the error and
    ''' return False.
    ''' </summary>
    Public Glb_Id_Empleado_Logueado As Integer
    ''' <summary>
    ''' Nothing until IniciaSesion runs. An empty TipoSucursales column gives a one-element array
    ''' holding an empty string.
    ''' </summary>
    Public Glb_TipoSucursales_Clientes As String()
    Public Glb_Modulo As String = ""
    Public Glb_Prefijo_Reporte As String = ""
    Public GlbRutaAccesoReportes As String = ""

    ' Empresa (los llena DatosEmpresa)
    Public GLb_NombreEmpresa As String = ""
    ''' <summary>
    ''' GeneraReportePedidoSinInv calls DatosEmpresa and then copies these fields, trimmed, into
    ''' every report row.
    ''' </summary>
    Public Glb_CiudadEdoPaisEmpresa As String = ""
    Public Glb_DomicilioEmpresa As String = ""
    Public Glb_Rfc_Empresa As String = ""
    Public Glb_TelefonoEmpresa As String = ""

    ' Valores que devuelven los selectores
    Public Glb_Articulo As String = ""
    Public Glb_Proveedor As String = ""
    Public Glb_EstatusProveedor As String = ""
    Public Glb_CtaPro1 As String = ""
    Public Glb_CtaPro_dd As String = ""
    Public Glb_IdCliente As String = ""
    Public Glb_NombreCliente As String = ""
    Public Glb_RelCliente As Integer
    Public Glb_Id_Empleado As String = ""
    Public Glb_Nombre_Empleado As String = ""
    Public Glb_Ctactb_Empleado As String = ""
    Public Glb_Ctactb_Gastos As String = ""
    ''' <summary>
    ''' FrmSelCtaCtbConceptos sets this and NumCuentaContable: it clears both when shown and fills
    ''' both only on Aceptar or a row double-click.
    ''' </summary>
    Public NomConceptoDetalle As String = ""
    Public NumCuentaContable As String = ""
    Public Glb_TipoImpuesto As String = ""
    Public Glb_ConceptoImpuesto As String = ""
    Public Glb_CtaCtbImpuesto As String = ""
    Public Glb_Porc_Impuesto As Decimal

    ' Costos
    Public CostoArticuloNew As String = ""
    Public RefrescaCostoArticuloNew As Boolean

    ' Pedidos
    Public AccionPedidos As Integer
    ''' <summary>
    ''' frmPedidosSinInv sets 3 for a consult, 5 for a cancel and 6 for an update before running the
    ''' handlers that share this value.
    ''' </summary>
    Public AccionPedidosSinInv As Integer
    Public AccionArticulosPedidoSDet As Integer
    Public iAccion As Integer
    Public NumPedido As String = ""
    Public GlbTipoPedido As String = ""
    ''' <summary>
    ''' These two have no initializer, so they start as Nothing, unlike the other strings that start
    ''' empty.
    ''' </summary>
    Public EstatusPedidoNew As String
    Public FormatoPedidoNew As String
    Public RefrescaEstatusPedidoNew As Boolean
    Public RefrescaEstatusImpresionPedidoNew As Boolean
    Public NombreReporteCrystal As String = ""
    ''' <summary>
    ''' Text, not Boolean, with "NO" as its starting value.
    ''' </summary>
    Public Supervisor As String = "NO"
    Public BtnCancelar As Boolean
    ''' <summary>
    ''' Fila and Columna record the grid cell from which frmPedidosSinInv last launched a consult,
    ''' cancel or update.
    ''' </summary>
    Public Fila As Integer
    Public Columna As Integer

    ''' <summary>
    ''' The members have explicit values, so ModificarGastos is 7, not 1.
    ''' </summary>
    Public Enum Accion
        Ninguno = 0
        ModificarGastos = 7
    End Enum

    Public Enum Union
        EnteroHora = 3
    End Enum

End Module
