' Plain stand-in for Excel, a host program that can't run here and whose interop types no registry
' here serves. It holds only what Form1 calls. A user sees a workbook here as a text file: every
' time one of its cells is set, the workbook is written to BookN.txt in the current folder, a line
' a row from row 1 to its last, cells separated by tabs, numbers in the invariant culture.
Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        ' Counts the workbooks added during the run, so they are named Book1, Book2, ... in turn.
        Private Shared added As Integer

        Public Function Add() As Workbook
            added += 1
            Return New Workbook("Book" & added & ".txt")
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property ActiveSheet As Worksheet

        Friend Sub New(fileName As String)
            ActiveSheet = New Worksheet(fileName)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly fileName As String
        Private ReadOnly values As New Dictionary(Of (Integer, Integer), Object)
        Private lastRow, lastColumn As Integer

        Friend Sub New(fileName As String)
            Me.fileName = fileName
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1)
            End Get
        End Property

        Friend Function GetValue(row As Integer, column As Integer) As Object
            Dim value As Object = Nothing
            values.TryGetValue((row, column), value)
            Return value
        End Function

        Friend Sub SetValue(row As Integer, column As Integer, value As Object)
            values((row, column)) = value
            lastRow = Math.Max(lastRow, row)
            lastColumn = Math.Max(lastColumn, column)
            File.WriteAllLines(fileName,
                From r In Enumerable.Range(1, lastRow)
                Select String.Join(vbTab, From c In Enumerable.Range(1, lastColumn)
                                          Select Convert.ToString(GetValue(r, c), CultureInfo.InvariantCulture)))
        End Sub
    End Class

    ''' <summary>A cell, or the cells from it on, as Worksheet.Cells answers them.</summary>
    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly row, column As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
        End Sub

        ''' <summary>The cell at that row and column, counted from this one as 1, 1.</summary>
        Default Public Property Item(rowIndex As Object, columnIndex As Object) As Object
            Get
                Return New Range(sheet, row + CInt(rowIndex) - 1, column + CInt(columnIndex) - 1)
            End Get
            Set(value As Object)
                DirectCast(Item(rowIndex, columnIndex), Range).Value = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Return sheet.GetValue(row, column)
            End Get
            Set(value As Object)
                sheet.SetValue(row, column, value)
            End Set
        End Property
    End Class

End Namespace
