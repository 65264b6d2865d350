' Holds the order form's shared working tables and helpers, builds its controls in the constructor
' and releases designer components on disposal.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports WinForms = System.Windows.Forms
Imports System.Data
Imports System.Globalization.CultureInfo
Imports Newtonsoft.Json

Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim dtTempPedidosSinInv As New dsReportest.dtPedidosSinInvDataTable()
    Dim RecalcularTotales As Boolean = True
    Dim dtImpuestos As New DataTable("dtImpuestos")
    Dim dtDetallePedido As New DataTable("DetallePedido")
    Dim dtDetallePedidoTempo As New DataTable("DetallePedidoTempo")
    Dim _consultasGenerales As New consultaGlobalPedidos()
    ''' <summary>
    ''' Only a delegate is created here; Conexiones.MostrarBoxLoading runs once a thread is started
    ''' with it.
    ''' </summary>
    Private procesoLoading As Threading.ThreadStart = New Threading.ThreadStart(AddressOf Conexiones.MostrarBoxLoading)

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base Form cleanup still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
