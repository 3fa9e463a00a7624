Imports System.Drawing.Printing
''' <summary>
''' Prints a DataTable: its column names as a header row on every page, then its rows, page
''' after page.
''' </summary>
Public Class PrintDataTable
    Inherits PrintDocument
    Private PrintTable As DataTable
    Private PrintFont As Font = New Font("宋体", 10)
    Private HeadFont As Font = New Font("黑体", 10, FontStyle.Bold)
    Private RowIndex As Integer

    Public Sub New(ByVal PrintTable As DataTable)
        Me.PrintTable = PrintTable
    End Sub

    Protected Overrides Sub OnBeginPrint(ByVal ev As PrintEventArgs)
        MyBase.OnBeginPrint(ev)
        RowIndex = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal ev As PrintPageEventArgs)
        MyBase.OnPrintPage(ev)
        ' Laid out in points (the margins are in hundredths of an inch): Mono's printer page sets
        ' text in points whatever the page unit.
        ev.Graphics.PageUnit = GraphicsUnit.Point
        Dim Area As New RectangleF(ev.MarginBounds.X * 0.72F, ev.MarginBounds.Y * 0.72F, ev.MarginBounds.Width * 0.72F, ev.MarginBounds.Height * 0.72F)
        ' Each column is as wide as its widest text; when they overrun the page, the table and its
        ' fonts shrink alike to the page's width.
        Dim Widths(PrintTable.Columns.Count - 1) As Single
        For c = 0 To PrintTable.Columns.Count - 1
            Widths(c) = ev.Graphics.MeasureString(PrintTable.Columns(c).ColumnName, HeadFont).Width + 6
            For Each Row As DataRow In PrintTable.Rows
                Widths(c) = Math.Max(Widths(c), ev.Graphics.MeasureString(Row(c).ToString, PrintFont).Width + 6)
            Next
        Next
        Dim Scale As Single = Math.Min(1, Area.Width / Math.Max(Widths.Sum, 1))
        Dim CellFont As New Font(PrintFont.FontFamily, PrintFont.SizeInPoints * Scale)
        Dim HeadCellFont As New Font(HeadFont.FontFamily, HeadFont.SizeInPoints * Scale, HeadFont.Style)
        Dim LineHeight As Single = CellFont.GetHeight(ev.Graphics) * 1.5
        Dim OneLine As New StringFormat(StringFormatFlags.NoWrap)
        Dim CurrentLine As Single = Area.Top
        Dim Cell As RectangleF
        Dim Left As Single = Area.Left
        For c = 0 To PrintTable.Columns.Count - 1
            Cell = New RectangleF(Left, CurrentLine, Widths(c) * Scale, LineHeight)
            ev.Graphics.DrawString(PrintTable.Columns(c).ColumnName, HeadCellFont, Brushes.Black, Cell, OneLine)
            Left += Cell.Width
        Next
        CurrentLine += LineHeight
        ev.Graphics.DrawLine(Pens.Black, Area.Left, CurrentLine, Area.Right, CurrentLine)
        While RowIndex < PrintTable.Rows.Count And CurrentLine + LineHeight <= Area.Bottom
            Left = Area.Left
            For c = 0 To PrintTable.Columns.Count - 1
                Cell = New RectangleF(Left, CurrentLine, Widths(c) * Scale, LineHeight)
                ev.Graphics.DrawString(PrintTable.Rows(RowIndex)(c).ToString, CellFont, Brushes.Black, Cell, OneLine)
                Left += Cell.Width
            Next
            CurrentLine += LineHeight
            RowIndex += 1
        End While
        ev.HasMorePages = RowIndex < PrintTable.Rows.Count
    End Sub
End Class
