Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    Dim dtTempPedidosAlmacen As New dsReportest.dtPedidosAlmacenDataTable
    Dim dtTempPedidosTaller As New dsAlmacen.dtPedidosAlmacenDataTable
    Dim dtRelacionPedidoFacturas As New DataTable("dtRelacionPedidoFacturas")

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so components are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form still disposes even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms

End Class
