' Stand-in for Microsoft Excel's interop library (Microsoft.Office.Interop.Excel), which needs Excel
' through COM and cannot be had on these machines. It reads the workbook (.xlsx or .xls) with the
' ExcelDataReader package and offers only the members fenroLix calls: Application.Workbooks.Open,
' ScreenUpdating, Quit; Workbook.Worksheets(n), Close; Worksheet.Select, Cells(r, c).Value. The
' objects are plain .NET objects, not COM wrappers.
Imports System.IO
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public Property ScreenUpdating As Boolean = True

        Public Sub Quit()
            Workbooks.Abiertos.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Abiertos As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            Dim Libro As New Workbook(Filename)
            Abiertos.Add(Libro)
            Return Libro
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Hojas As New List(Of Worksheet)

        Friend Sub New(ByVal Archivo As String)
            Using fs As FileStream = File.Open(Archivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using rd As IExcelDataReader = ExcelReaderFactory.CreateReader(fs)
                    Do
                        Dim Hoja As New Worksheet(rd.Name)
                        While rd.Read()
                            Dim Valores(rd.FieldCount - 1) As Object
                            For i As Integer = 0 To rd.FieldCount - 1
                                Valores(i) = rd.GetValue(i)
                            Next
                            Hoja.Filas.Add(Valores)
                        End While
                        Hojas.Add(Hoja)
                    Loop While rd.NextResult()
                End Using
            End Using
        End Sub

        ' Hoja por numero (desde 1) o por nombre.
        Public ReadOnly Property Worksheets(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then Return Hojas.Find(Function(h) String.Equals(h.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Hojas(CInt(Index) - 1)
            End Get
        End Property

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, Optional ByVal RouteWorkbook As Object = Nothing)
            Hojas.Clear()
        End Sub
    End Class

    Public Class Worksheet
        Public ReadOnly Property Name As String
        Friend ReadOnly Filas As New List(Of Object())

        Friend Sub New(ByVal Nombre As String)
            Name = Nombre
        End Sub

        Public Sub [Select]()
        End Sub

        ' Celda por renglon y columna, desde 1 como en Excel; fuera de los datos esta vacia.
        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Dim Valor As Object = Nothing
                If RowIndex >= 1 AndAlso RowIndex <= Filas.Count AndAlso ColumnIndex >= 1 AndAlso ColumnIndex <= Filas(RowIndex - 1).Length Then
                    Valor = Filas(RowIndex - 1)(ColumnIndex - 1)
                End If
                Return New Range With {.Value = Valor}
            End Get
        End Property
    End Class

    Public Class Range
        Public Property Value As Object
    End Class

End Namespace
