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
        Dim LineHeight As Single = PrintFont.GetHeight(ev.Graphics) * 1.5
        Dim ColWidth As Single = ev.MarginBounds.Width / Math.Max(PrintTable.Columns.Count, 1)
        Dim CurrentLine As Single = ev.MarginBounds.Top
        Dim Cell As RectangleF
        For c = 0 To PrintTable.Columns.Count - 1
            Cell = New RectangleF(ev.MarginBounds.Left + c * ColWidth, CurrentLine, ColWidth, LineHeight)
            ev.Graphics.DrawString(PrintTable.Columns(c).ColumnName, HeadFont, Brushes.Black, Cell)
        Next
        CurrentLine += LineHeight
        ev.Graphics.DrawLine(Pens.Black, ev.MarginBounds.Left, CurrentLine, ev.MarginBounds.Right, CurrentLine)
        While RowIndex < PrintTable.Rows.Count And CurrentLine + LineHeight <= ev.MarginBounds.Bottom
            For c = 0 To PrintTable.Columns.Count - 1
                Cell = New RectangleF(ev.MarginBounds.Left + c * ColWidth, CurrentLine, ColWidth, LineHeight)
                ev.Graphics.DrawString(PrintTable.Rows(RowIndex)(c).ToString, PrintFont, Brushes.Black, Cell)
            Next
            CurrentLine += LineHeight
            RowIndex += 1
        End While
        ev.HasMorePages = RowIndex < PrintTable.Rows.Count
    End Sub
End Class
