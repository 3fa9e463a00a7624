' Prints the rows of a DataGridView as a bordered ten-column table on one page, with heading text
' above and closing text below. The constructor only stores the caller's texts, line counts, grid,
' PrintType and PLID. All drawing happens in OnPrintPage, which moves a vertical cursor
' (CurrentLine) down the page through an optional top note, the title, a second heading, the
' header row, one row per grid row, a full-width body line, optional notes and the closing text.
' Column widths are multiples of X_unit and row heights of Y_unit, both fixed from the initial
' table font when the object is made. PrintType decides whether cells are read by position or by
' column name.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
Public Class StringPrintDocument
    Inherits PrintDocument
    ''' <summary>
    ''' StrHeadRow, StrHeadRow2 and StrEndRow are multiplied by the drawing font's line height to
    ''' move the cursor past StrHead, StrHead2 and StrEnd. A value of 2 after one-line text leaves
    ''' one blank line.
    ''' </summary>
    Private StrHeadRow, StrHeadRow2, StrBodyRow, StrBodyRow2, StrEndRow, StrEndRow2 As Integer
    Private StrHead, StrHead2, StrBody, StrBody2, StrEnd, StrEnd2 As String
    Private PrintType As Integer
    Private PLID As String
    Private StringToPrint As String
    Private PrintFont As Font = New Font("宋体", 10)
    Private TableFont As Font = New Font("宋体", 10)
    Private HeadFont As Font = New Font("黑体", 12, FontStyle.Underline)
    Private SubHeadFont As Font = New Font("楷体_GB2312", 10, FontStyle.Regular)
    Private HeadText As String
    Private SubHeadLeftText As String
    Private SubHeadRightText As String
    Private HeadHeight As Integer = 40
    Private SubHeadHeight As Integer = 30
    Private FootFont As Font = New Font("黑体", 12, FontStyle.Underline)
    Private SubFootFont As Font = New Font("楷体_GB2312", 10, FontStyle.Regular)
    Private FootText As String
    Private SubFootLeftText As String
    Private SubfootRightText As String
    Private FootHeight As Integer = 40
    Private SubFootHeight As Integer = 30
    ''' <summary>
    ''' Horizontal grid unit, set once from the initial 10-point TableFont: 10 × 0.72 = 7.2, stored
    ''' in an Integer as 7. Later replacements of TableFont don't change it, so every column width
    ''' stays fixed.
    ''' </summary>
    Private X_unit As Integer = TableFont.SizeInPoints * 0.72
    ''' <summary>
    ''' Row height is one and a half times the initial TableFont's line height, rounded to an
    ''' Integer and fixed for the life of the object. Every table row, header cell and note line
    ''' uses it.
    ''' </summary>
    Private Y_unit As Integer = TableFont.Height * 1.5
    ''' <summary>
    ''' Text of the current side label, rebuilt whenever a row starts a page.
    ''' </summary>
    Private PrintPageCount As String
    Private PrintingLineNumber As Integer = 0
    Private PageRecordNumber As Integer
    Private PrintingPageNumber As Integer = 0
    Private PageNumber As Integer
    Private PrintRecordLeave As Integer
    Private PrintRecordComplete As Integer = 0
    ''' <summary>
    ''' Rows per page after the first. It is set to 23 each time OnPrintPage runs.
    ''' </summary>
    Private PrintRecordNumber As Integer
    ''' <summary>
    ''' Page total, worked out in OnPrintPage from the grid's row count and shown in each side
    ''' label.
    ''' </summary>
    Private Totalpage As Integer
    Private DataGridColumn As Data.DataColumn
    Private DataGridRow As Data.DataRow
    Private InPutDataTable As New DataTable
    ''' <summary>
    ''' Replaced by the grid passed to the constructor. OnPrintPage reads its rows and cells when
    ''' printing, not when the object is made.
    ''' </summary>
    Private PrintDataGridView As New DataGridView
    Private Cols As Integer
    ''' <summary>
    ''' Rows is the counter of the data-row loop in OnPrintPage, so after a print it holds the
    ''' grid's row count.
    ''' </summary>
    Private Rows As Integer = 0
    Private Pleft As Integer
    Private Ptop As Integer
    Private Pright As Integer
    Private Pbottom As Integer
    Private Pwidth As Integer
    Private Pheigh As Integer
    ''' <summary>
    ''' Shared black brush for the table text. It lives as long as the object and isn't released in
    ''' OnPrintPage.
    ''' </summary>
    Private DrawBrush As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Stores the texts, their line counts, the grid, PrintType and PLID without drawing anything.
    ''' PLID appears in the side label beside the rows.
    ''' </summary>
    Public Sub New(ByVal StrHead As String, ByVal StrHeadRow As Integer, ByVal StrHead2 As String, ByVal StrHeadRow2 As Integer, ByVal StrBody As String, ByVal StrBodyRow As Integer, ByVal StrBody2 As String, ByVal StrBodyRow2 As Integer, ByVal StrEnd As String, ByVal StrEndRow As Integer, ByVal StrEnd2 As String, ByVal StrEndRow2 As Integer, ByVal PrintDataGridView As DataGridView, ByVal PrintType As Integer, ByVal PLID As String)
        Me.StrHead = StrHead
        Me.StrHead2 = StrHead2
        Me.StrBody = StrBody
        Me.StrBody2 = StrBody2
        Me.StrEnd = StrEnd
        Me.StrEnd2 = StrEnd2
        Me.StrHeadRow = StrHeadRow
        Me.StrHeadRow2 = StrHeadRow2
        Me.StrBodyRow = StrBodyRow
        Me.StrBodyRow2 = StrBodyRow2
        Me.StrEndRow = StrEndRow
        Me.StrEndRow2 = StrEndRow2
        Me.PrintDataGridView = PrintDataGridView
        Me.PrintType = PrintType
        Me.PLID = PLID
    End Sub
    ''' <summary>
    ''' Only forwards to the base class so BeginPrint handlers still run. No counters are reset
    ''' here.
    ''' </summary>
    Protected Overrides Sub OnBeginPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnBeginPrint(ev)
    End Sub
    ''' <summary>
    ''' Draws the whole form in one pass. Each block adds its own height to CurrentLine before the
    ''' next block is drawn. The top note, the side labels and the lower note don't add to
    ''' CurrentLine, so they share lines with what follows them.
    ''' </summary>
    Protected Overrides Sub OnPrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(ev)
        ' Hundredths of an inch drawn as points scaled by 0.72: Mono's printer page sets text in
        ' points whatever the page unit, so only this keeps text, its clip and the lines together.
        ev.Graphics.PageUnit = GraphicsUnit.Point
        ev.Graphics.ScaleTransform(0.72F, 0.72F)
        Dim CurrentLine As Single = 0
        Dim firstMargin As Single
        Dim topMargin As Single
        ' Every block starts from firstMargin, 10 units right of Modcon.LeftMargin. The cursor
        ' starts at Modcon.TopMargin, and both values are in the scaled units set above.
        firstMargin = Modcon.LeftMargin + 10
        topMargin = Modcon.TopMargin
        CurrentLine = topMargin
        ' 右对齐
        Dim ColRight As StringFormat = New StringFormat()
        ColRight.LineAlignment = StringAlignment.Center
        ColRight.FormatFlags = StringFormatFlags.LineLimit
        ' Each FormatFlags assignment replaces the one before, so ColRight keeps
        ' DirectionRightToLeft as its only flag, plus Far alignment and vertical centering.
        ColRight.FormatFlags = StringFormatFlags.DirectionRightToLeft
        ColRight.Alignment = StringAlignment.Far
        ' 左对齐
        Dim ColLeft As StringFormat = New StringFormat()
        ColLeft.LineAlignment = StringAlignment.Center
        ColLeft.FormatFlags = StringFormatFlags.LineLimit
        ' ColLeft has no direction flag, so Near puts text at the left edge. Only the quantity
        ' column uses it.
        ColLeft.Alignment = StringAlignment.Near
        ' 中对齐
        Dim ColCenter As StringFormat = New StringFormat()
        ColCenter.LineAlignment = StringAlignment.Center
        ColCenter.FormatFlags = StringFormatFlags.LineLimit
        ColCenter.FormatFlags = StringFormatFlags.FitBlackBox
        ' As with ColRight, the last assignment wins: ColCenter keeps DirectionRightToLeft only
        ' and is centered both ways.
        ColCenter.FormatFlags = StringFormatFlags.DirectionRightToLeft
        ColCenter.Alignment = StringAlignment.Center
        ' ClinCenter holds text at the top-left of its box so wrapped notes begin on the first
        ' line. firstClinCenter does the same but centers each line across its narrow strip.
        Dim ClinCenter As StringFormat = New StringFormat()
        ClinCenter.LineAlignment = StringAlignment.Near
        ClinCenter.FormatFlags = StringFormatFlags.LineLimit
        Dim firstClinCenter As StringFormat = New StringFormat()
        firstClinCenter.LineAlignment = StringAlignment.Near
        firstClinCenter.Alignment = StringAlignment.Center
        firstClinCenter.FormatFlags = StringFormatFlags.LineLimit
        Dim PrintRect As New Rectangle
        Dim rectanglePen As Pen = New Pen(Brushes.Black, 1)
        PrintRecordNumber = 23
        ' Page total assumes 18 rows fit the first page and 23 fit each later page. With 41 rows,
        ' 41 − 18 = 23 divides evenly, so 23 \ 23 + 1 = 2 pages. With 42 rows, 24 leaves a
        ' remainder, so 24 \ 23 + 1 + 1 = 3 pages. With 18 or fewer rows the total is 1.
        If PrintDataGridView.Rows.Count > 18 Then
            If (PrintDataGridView.Rows.Count - 18) Mod PrintRecordNumber = 0 Then
                Totalpage = ((PrintDataGridView.Rows.Count - 18) \ PrintRecordNumber) + 1
            Else
                Totalpage = ((PrintDataGridView.Rows.Count - 18) \ PrintRecordNumber) + 1 + 1
            End If
        Else
            Totalpage = 1
        End If
        ' PrintRecordNumber为PrintDataGridView的总行数- 18 之后能一页显示的行数，其中18为第一页中一共有18行已经被占用的。

        If String.IsNullOrEmpty(MyNote) Or MyNote = "" Then
        Else
            ' MyNote goes in a box on the right, 78 units in and 30 units wide. It sits at the
            ' title's top because CurrentLine isn't moved. Its height is one row per 50 counted by
            ' StrLen, rounded up, so a count of 120 gives 3 rows.
            PrintRect.X = firstMargin
            PrintFont = New Font("宋体", 8)
            PrintRect.X = PrintRect.X + X_unit * 78
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 30
            PrintRect.Height = Y_unit * Math.Ceiling(StrLen(MyNote) / 50)
            ev.Graphics.DrawString(MyNote, PrintFont, DrawBrush, PrintRect, ClinCenter)
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        End If
        '定位标题位置
        PrintRect.X = firstMargin
        PrintFont = New Font("宋体", 14, FontStyle.Bold)
        PrintRect.X = PrintRect.X
        PrintRect.Y = CurrentLine
        ' 106 units is the sum of the ten column widths below (6+14+18+12+18+8+8+6+8+8), so the
        ' title is centered over the table.
        PrintRect.Width = X_unit * 106
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString(StrHead, PrintFont, DrawBrush, PrintRect, ColCenter)
        ' The cursor moves by the title font's line height times StrHeadRow, not by the Y_unit box
        ' height used for drawing.
        CurrentLine += PrintFont.GetHeight(ev.Graphics) * StrHeadRow
        Dim newFont As New Font("黑体", 10, FontStyle.Underline, GraphicsUnit.Pixel)
        Dim myText As String = "(示例公司www.vendor.example)"
        ' myText sits 500 units right of the margin and one title line plus 8 below the top
        ' margin. It is placed from topMargin rather than CurrentLine, so StrHeadRow doesn't move
        ' it.
        ev.Graphics.DrawString(myText, newFont, Brushes.Black, firstMargin + 500, topMargin + 8 + PrintFont.GetHeight(ev.Graphics) * 1, New StringFormat)
        '定位第2个比题
        PrintFont = New Font("黑体", 10)
        ' Drawn from a point, not inside a box, so StrHead2 doesn't wrap. Any line breaks it holds
        ' must be counted in StrHeadRow2 to keep the cursor below it.
        ev.Graphics.DrawString(StrHead2, PrintFont, Brushes.Black, firstMargin, CurrentLine, New StringFormat)
        CurrentLine += PrintFont.GetHeight(ev.Graphics) * StrHeadRow2
        '定位数据头部
        PrintRect.X = firstMargin
        TableFont = New Font("黑体", 10, FontStyle.Bold)
        PrintRect.X = PrintRect.X
        PrintRect.Y = CurrentLine
        ' Each header cell draws its text, then its border, then moves X right by its own width.
        ' These widths must match the data cells below, cell for cell, or the columns won't line
        ' up.
        PrintRect.Width = X_unit * 6
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("序号", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 6
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 14
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("条型码", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 14
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 18
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("名称", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 18
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 12
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("类别", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 12
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 18
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("规格", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 18
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 8
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("价格", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 8
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 8
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("数量", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 8
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 6
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("单位", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 6
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 8
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("小计", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        PrintRect.X = PrintRect.X + X_unit * 8
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 8
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString("备注", TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        CurrentLine += Y_unit * 1
        ' 在这里输出数据行

        For Rows = 0 To PrintDataGridView.Rows.Count - 1
            ' The first pass releases the bold header font, and later passes release the previous
            ' row's font. An empty grid skips the loop, leaving only the header row above the body
            ' line.
            TableFont.Dispose()
            ' Rows 3, 6, 9 and so on, counted from one, print bold italic.
            If ((Rows + 1) Mod 3 = 0) Then
                TableFont = New Font("宋体", 10, FontStyle.Bold Or FontStyle.Italic)
            Else
                TableFont = New Font("宋体", 10)
            End If
            '序号
            PrintRect.X = firstMargin
            PrintRect.X = PrintRect.X
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 6
            PrintRect.Height = Y_unit
            ' One-based row number, converted to text implicitly.
            ev.Graphics.DrawString(Rows + 1, TableFont, DrawBrush, PrintRect, ColCenter)
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            '条码
            PrintRect.X = PrintRect.X + X_unit * 6
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 14
            PrintRect.Height = Y_unit
            ' PrintType 1 or 3 reads fixed cell positions: 8 here, then 1 to 7 and 9 for the later
            ' columns. PrintType 2 or 4 reads named columns. Any other value draws empty bordered
            ' cells. Each cell read must hold a value, since ToString is called on it.
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(8).Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("条形码").Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            '名称
            PrintRect.X = PrintRect.X + X_unit * 14
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 18
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(1).Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("产品名称").Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 18
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 12
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(2).Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("类别名称").Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 12
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 18
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(3).Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ' The three named cells are joined with single spaces, and Trim drops the spaces
                ' at the ends. An empty first or last cell therefore leaves no leading or trailing
                ' gap.
                ev.Graphics.DrawString(Trim(PrintDataGridView.Rows(Rows).Cells("产品品牌").Value.ToString & " " & PrintDataGridView.Rows(Rows).Cells("产品型号").Value.ToString & " " & PrintDataGridView.Rows(Rows).Cells("产品规格").Value.ToString), TableFont, DrawBrush, PrintRect, ColRight)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 18
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 8
            PrintRect.Height = Y_unit
            ' Price and quantity are the only columns where types 2 and 4 differ: type 2 reads the
            ' 入库 columns and type 4 the 出库 columns.
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(4).Value.ToString, TableFont, DrawBrush, PrintRect, ColCenter)
            ElseIf PrintType = 2 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("入库价").Value.ToString, TableFont, DrawBrush, PrintRect, ColCenter)
            ElseIf PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("出库价").Value.ToString, TableFont, DrawBrush, PrintRect, ColCenter)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 8
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 8
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(5).Value.ToString, TableFont, DrawBrush, PrintRect, ColLeft)
            ElseIf PrintType = 2 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("入库数量").Value.ToString, TableFont, DrawBrush, PrintRect, ColLeft)
            ElseIf PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("出库数量").Value.ToString, TableFont, DrawBrush, PrintRect, ColLeft)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 8
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 6
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(6).Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("单位").Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 6
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 8
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(7).Value.ToString, TableFont, DrawBrush, PrintRect, ColCenter)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("小计").Value.ToString, TableFont, DrawBrush, PrintRect, ColCenter)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            PrintRect.X = PrintRect.X + X_unit * 8
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 8
            PrintRect.Height = Y_unit
            If PrintType = 1 Or PrintType = 3 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells(9).Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            ElseIf PrintType = 2 Or PrintType = 4 Then
                ev.Graphics.DrawString(PrintDataGridView.Rows(Rows).Cells("备注").Value.ToString, TableFont, DrawBrush, PrintRect, ColRight)
            End If
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
            ' PrintFont is swapped for a small font on every row before the side label is drawn.
            PrintFont.Dispose()
            PrintFont = New Font("宋体", 8)
            PrintRect.X = PrintRect.X + X_unit * 8
            PrintRect.Y = CurrentLine
            ' The label strip sits just right of the last column, 1.8 units wide and 18 rows tall.
            ' Its text wraps inside a tall, narrow column that reaches down past the rows that
            ' follow.
            PrintRect.Width = X_unit * 1.8
            PrintRect.Height = Y_unit * 18
            ' Side labels appear only on the first row of each page, as counted by the page total.
            ' Row 1 labels page 1, and rows 19 and 42 label pages 2 and 3. For row 42, (42 − 18)
            ' Mod 23 = 1, then 24 \ 23 + 1 + 1 = 3. For rows 1 to 18, (Rows + 1) Mod 23 equals 1
            ' only for row 1.
            If Rows + 1 > 18 Then
                If (Rows + 1 - 18) Mod PrintRecordNumber = 1 Then
                    PrintPageCount = "第" & (Rows + 1 - 18) \ PrintRecordNumber + 1 + 1 & "页，共" & Totalpage & "页"
                    ev.Graphics.DrawString(" 单号：" & PLID & vbLf & "  " & PrintPageCount, PrintFont, DrawBrush, PrintRect, firstClinCenter)
                    ' StrHead is repeated in a strip of the same size just left of the table.
                    PrintRect.X = firstMargin - X_unit * 1.8
                    ev.Graphics.DrawString(StrHead, PrintFont, DrawBrush, PrintRect, firstClinCenter)
                End If
            ElseIf (Rows + 1) Mod PrintRecordNumber = 1 Then
                PrintPageCount = "第" & (Rows + 1) \ PrintRecordNumber + 1 & "页，共" & Totalpage & "页"
                ev.Graphics.DrawString(" 单号：" & PLID & vbLf & "  " & PrintPageCount, PrintFont, DrawBrush, PrintRect, firstClinCenter)
                PrintRect.X = firstMargin - X_unit * 1.8
                ev.Graphics.DrawString(StrHead, PrintFont, DrawBrush, PrintRect, firstClinCenter)
            End If
            CurrentLine += Y_unit * 1
        Next Rows

        ' The body line spans the full 106-unit table width directly under the last row.
        TableFont = New Font("宋体", 10, FontStyle.Bold)
        PrintRect.X = firstMargin
        PrintRect.X = PrintRect.X
        PrintRect.Y = CurrentLine
        PrintRect.Width = X_unit * 106
        PrintRect.Height = Y_unit
        ev.Graphics.DrawString(StrBody, TableFont, DrawBrush, PrintRect, ColRight)
        ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        CurrentLine += Y_unit * 1
        '定位备注
        If String.IsNullOrEmpty(OtherInfo) Or OtherInfo = "" Then
            ' When OtherInfo is empty, the note box is skipped and the closing text follows at
            ' once.
            GoTo a
        Else
            ' OtherInfo gets the same right-hand box as MyNote. CurrentLine isn't moved, so StrEnd
            ' starts on the same line at the left margin, beside the box.
            PrintRect.X = firstMargin
            PrintFont = New Font("宋体", 8)
            PrintRect.X = PrintRect.X + X_unit * 78
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 30
            PrintRect.Height = Y_unit * Math.Ceiling(StrLen(OtherInfo) / 50)
            ev.Graphics.DrawString(OtherInfo, PrintFont, DrawBrush, PrintRect, ClinCenter)
            ev.Graphics.DrawRectangle(rectanglePen, PrintRect)
        End If
a:      ' 定位第一个结尾位置
        ' StrEndRow line heights are added after the closing text, as with the headings.
        PrintFont = New Font("黑体", 10)
        ev.Graphics.DrawString(StrEnd, PrintFont, Brushes.Black, firstMargin, CurrentLine, New StringFormat)
        CurrentLine += PrintFont.GetHeight(ev.Graphics) * StrEndRow

        '定位联系方式
        If String.IsNullOrEmpty(Describe) Or Describe = "" Then
            ' An empty Describe skips to the end, where the drawing objects are still released.
            GoTo aa
        Else
            ' Describe spans the full table width, with one row per 80 counted by StrLen, rounded
            ' up. A count of 200 gives 3 rows.
            PrintRect.X = firstMargin
            PrintFont = New Font("黑体", 10)
            PrintRect.X = PrintRect.X
            PrintRect.Y = CurrentLine
            PrintRect.Width = X_unit * 106
            PrintRect.Height = Y_unit * Math.Ceiling(StrLen(Describe) / 80)
            ev.Graphics.DrawString(Describe, PrintFont, DrawBrush, PrintRect, ClinCenter)
            CurrentLine = CurrentLine + PrintRect.Height = Y_unit * Math.Ceiling(StrLen(Describe) / 80)
        End If
' Setting HasMorePages to False ends the job after this call, because every grid row has already
' been drawn in this one pass.
aa:     ev.HasMorePages = False
        ' Both GoTo targets lead here, so the pen, newFont and the five formats are released on
        ' every path.
        rectanglePen.Dispose() : newFont.Dispose()
        ColRight.Dispose() : ColLeft.Dispose() : ColCenter.Dispose() : ClinCenter.Dispose() : firstClinCenter.Dispose()
    End Sub 'OnPrintPage

End Class 'StringPrintDocument
