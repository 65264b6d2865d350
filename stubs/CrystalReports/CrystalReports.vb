' Stand-in for the Crystal Reports runtime (SAP Crystal Reports for .NET), which cannot be had on
' these machines. It renders no .rpt layout: it keeps the report's name, its formula fields and the
' rows of its data source. ExportToDisk writes them as text; the viewer shows them in a grid.
' A report that reads its data from the database (no SetDataSource) names it in its .rpt file, a
' text stand-in: lines Conexion=<connection string> and Tabla=<table>; Refresh reads that table.
' Only the members fenroLix calls are here.
Imports System.IO
Imports System.Text

Namespace CrystalDecisions.Shared
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
    End Enum
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class FormulaFieldDefinition
        Public Property Name As String
        Public Property Text As String = ""
    End Class

    Public Class FormulaFieldDefinitions
        Private ReadOnly campos As New List(Of FormulaFieldDefinition)

        ' A Crystal report declares its formula fields; here a field exists once it is named.
        Default Public ReadOnly Property Item(nombre As String) As FormulaFieldDefinition
            Get
                For Each f In campos
                    If String.Equals(f.Name, nombre, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Dim nuevo As New FormulaFieldDefinition With {.Name = nombre}
                campos.Add(nuevo)
                Return nuevo
            End Get
        End Property

        Public ReadOnly Property Lista As List(Of FormulaFieldDefinition)
            Get
                Return campos
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property Datos As DataTable

        Private Conexion, Tabla As String

        Public Sub Load(fileName As String)
            _FileName = fileName
            _DataDefinition = New DataDefinition
            _Datos = Nothing
            Conexion = Nothing
            Tabla = Nothing
            If Not File.Exists(fileName) Then Return
            For Each linea In File.ReadAllLines(fileName)
                If linea.StartsWith("Conexion=") Then Conexion = linea.Substring(9)
                If linea.StartsWith("Tabla=") Then Tabla = linea.Substring(6).Trim()
            Next
        End Sub

        Public Sub SetDataSource(dataSet As Object)
            If TypeOf dataSet Is DataSet Then
                _Datos = If(CType(dataSet, DataSet).Tables.Count > 0, CType(dataSet, DataSet).Tables(0), Nothing)
            Else
                _Datos = CType(dataSet, DataTable)
            End If
        End Sub

        Public Sub Refresh()
            If Tabla Is Nothing OrElse Conexion Is Nothing Then Return
            Using cnn As New SqlClient.SqlConnection(Conexion)
                cnn.Open()
                Dim t As New DataTable
                t.Load(New SqlClient.SqlCommand("SELECT * FROM " & Tabla, cnn).ExecuteReader())
                _Datos = t
            End Using
        End Sub

        ' The report as text: its name, each formula field, then the data-source rows (tab separated).
        Public Function ComoTexto() As String
            Dim sb As New StringBuilder
            sb.AppendLine("Reporte: " & Path.GetFileName(FileName))
            For Each f In DataDefinition.FormulaFields.Lista
                sb.AppendLine(f.Name & " = " & f.Text)
            Next
            If Datos IsNot Nothing Then
                Dim nombres As New List(Of String)
                For Each c As DataColumn In Datos.Columns
                    nombres.Add(c.ColumnName)
                Next
                sb.AppendLine(String.Join(vbTab, nombres))
                For Each r As DataRow In Datos.Rows
                    Dim valores As New List(Of String)
                    For Each c As DataColumn In Datos.Columns
                        valores.Add(Convert.ToString(r(c)))
                    Next
                    sb.AppendLine(String.Join(vbTab, valores))
                Next
            End If
            Return sb.ToString()
        End Function

        Public Sub ExportToDisk(formatType As CrystalDecisions.Shared.ExportFormatType, fileName As String)
            File.WriteAllText(fileName, ComoTexto(), Encoding.UTF8)
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ' The viewer: the formula fields above, the data-source rows in a grid below.
    Public Class CrystalReportViewer
        Inherits UserControl

        Public ReadOnly Formulas As New ListBox With {.Dock = DockStyle.Top, .Height = 110}
        Public ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
        Private _reporte As Object

        Public Sub New()
            Controls.Add(Grid)
            Controls.Add(Formulas)
        End Sub

        Public Property ReportSource As Object
            Get
                Return _reporte
            End Get
            Set(value As Object)
                _reporte = value
                Formulas.Items.Clear()
                Grid.DataSource = Nothing
                Dim doc = TryCast(value, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                If doc Is Nothing Then Return
                Formulas.Items.Add("Reporte: " & IO.Path.GetFileName(doc.FileName))
                For Each f In doc.DataDefinition.FormulaFields.Lista
                    Formulas.Items.Add(f.Name & " = " & f.Text)
                Next
                If doc.Datos IsNot Nothing Then Grid.DataSource = doc.Datos.Copy()
            End Set
        End Property
    End Class

End Namespace
