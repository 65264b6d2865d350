' Declares the order form's constructor, disposal and shared fields: colors for buttons, tabs and
' warning or error displays, a few flags and an empty "DetallePedido" table. The constructor
' builds the designer controls through InitializeComponent, and Dispose releases the designer's
' component container before the base form cleans up.
Imports System
Imports System.Net.Mail
Imports System.Drawing
Imports System.Xml.Serialization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Azure.Storage.Blobs
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports PuppeteerSharp
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports System.Security.Cryptography
Imports System.Web.HttpUtility
Imports System.Data
Imports Microsoft.Extensions.Logging

Partial Public Class FrmLibraPedidos
    Inherits System.Windows.Forms.Form

    'Windows Form Designer required

    Public actfijo As Boolean = True
    Private Comporbante As String = ""
    Private EsXml As Boolean = False

    Private iSelectTab As Integer = 0

    Private bgbutton As System.Drawing.Color = Color.FromArgb(0, 160, 157)
    Private bgSelectedbutton As System.Drawing.Color = Color.FromArgb(0, 192, 188)
    ''' <summary>
    ''' Background and foreground colors come in matching pairs, one pair for warnings and one for
    ''' errors.
    ''' </summary>
    Private bgWarrning As Color = Color.FromArgb(255, 243, 205)
    Private bgError As Color = Color.FromArgb(248, 215, 218)
    Private fcWarrning As Color = Color.FromArgb(162, 100, 4)
    Private fcError As Color = Color.FromArgb(114, 28, 67)
    Private ColorTabSeleccionado As Color = Color.FromArgb(0, 158, 100)


    ''' <summary>
    ''' The table is only named here and gets no columns in this file.
    ''' </summary>
    Private dtDetallePedido As New DataTable("DetallePedido")

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Finally makes sure MyBase.Dispose runs even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, and only if a container
            ' was created.
            If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

End Class
