' Exports the outgoing-product grid to a new, visible Excel workbook through late-bound COM
' automation. It writes four blocks in order: a merged title row, a header row from the grid's
' column headers, one bordered row per grid row, and a merged footer row. The title holds the
' company name, PLID, the print time and customer details. Customer details are read from
' SellerMain when a seller is selected; otherwise blank placeholders are written. StartRow tracks
' the current sheet row, and ProductCount() runs just before the footer reads
' ProductCountLabel.Text.
Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    Public Sub ProductListExcel()
        Dim xlApp '定义对象
        ' CreateObject binds late, so every member call on xlApp, xlBook and xlSheeta is resolved
        ' at run time, and a mistyped member only fails when that line executes.
        xlApp = CreateObject("Excel.Application") 'EXCEL应用程序
        xlApp.visible = True 'EXCEL程序可见
        Dim xlBook, xlSheeta
        Dim ColEx1, RowExl, i, j As Integer
        Dim mstr As String
        ColEx1 = ProductOutDataGridView.Columns.Count 'DataGridView列数
        RowExl = ProductOutDataGridView.Rows.Count 'DataGridView行数
        Dim StartRow As Integer '开始行
        StartRow = 1
        i = 0
        xlBook = xlApp.Workbooks.Add
        xlBook.Application.ActiveWindow.Caption = Modcon.CompanyName + "出库单" + Now.ToString("yyyyMMdd") 'EXCEL的表名

        xlSheeta = xlBook.Worksheets("sheet1")

        'EXCEL标题
        With xlSheeta
            ' Select is required because the alignment and merge settings below are applied to
            ' xlApp.Selection, not to this range directly.
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Select()
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Font.Name = "黑体"
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Font.Bold = True
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Borders.LineStyle = 1
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).RowHeight = 80 '给行&列赋初始值
        End With
        ' Turns the title row into one centred, merged cell spanning every grid column; with 6
        ' columns, A1:F1 is merged and the title text goes in A1.
        With xlApp.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = -5002
            .MergeCells = True
        End With

        ' This default text with blank customer fields stays in place when no seller is selected,
        ' the cast fails, the database does not open, or no SellerMain record matches.
        mstr = vbLf + Modcon.CompanyName & "出库单" & vbLf
        mstr = mstr & "单号：" & PLID & "   打印时间：" + Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
        mstr = mstr & "客户：_____ 联系人：_____ 客户电话：_____ 地址：__________" & vbLf
        If SellerComboBox.SelectedIndex <> -1 Then
            Dim temp_a As item = TryCast(SellerComboBox.Items(SellerComboBox.SelectedIndex), item)
            If temp_a IsNot Nothing Then
                Dim thisDataObj As New ClassData
                If thisDataObj.OpenDB Then
                    Dim thissql As String = "select * From SellerMain where ID=" & CInt(temp_a.value) & ""
                    Dim thisDataReader As OleDb.OleDbDataReader = thisDataObj.GetDataReader(thissql)
                    If thisDataReader.Read Then
                        ' The whole string is rebuilt rather than appended to, so the placeholder
                        ' customer line is replaced instead of duplicated.
                        mstr = vbLf + Modcon.CompanyName & "出库单" & vbLf
                        mstr = mstr & "单号：" & PLID & "   打印时间：" + Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
                        mstr = mstr & "客户：" & thisDataReader("MyName").ToString & " 联系人：" & thisDataReader("ContactName").ToString & " 客户电话：" & thisDataReader("Telephone").ToString & " 地址：" & thisDataReader("Address").ToString & vbLf
                    End If
                    thisDataObj.CloseDB()
                End If
            End If
        End If
        ' xlApp.Cells writes to the active sheet of the new workbook.
        xlApp.Cells(StartRow, 1) = mstr
        'EXCEL标题结束

        StartRow += 1
        For i = 0 To ColEx1 - 1
            ' Excel columns are 1-based, so grid column i goes to sheet column i + 1.
            xlApp.Cells(StartRow, i + 1) = ProductOutDataGridView.Columns(i).HeaderText
        Next
        With xlSheeta
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Font.Name = "黑体"
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Font.Bold = True
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Borders.LineStyle = 1
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).ColumnWidth = 12
        End With

        'EXCEL行列添加开始
        For i = 0 To RowExl - 1
            ' Data rows start at sheet row 3, after the title (row 1) and the header (row 2); grid
            ' row i lands on sheet row i + 3.
            StartRow += 1
            j = 0
            For j = 0 To ColEx1 - 1  '写列项目
                xlApp.Cells(StartRow, j + 1) = ProductOutDataGridView.Rows(i).Cells(j).Value.ToString()
            Next
            xlSheeta.Range(xlSheeta.Cells(StartRow, 1), xlSheeta.Cells(StartRow, ColEx1)).Borders.LineStyle = 1 '外边框
        Next
        'EXCEL行列添加结束
        StartRow += 1
        ' The footer row comes right after the last data row; with 10 grid rows it is row 13, and
        ' it is merged and centred like the title.
        With xlSheeta
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Select()
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Font.Name = "黑体"
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Font.Bold = True
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).Borders.LineStyle = 1
            .Range(.Cells(StartRow, 1), .Cells(StartRow, ColEx1)).RowHeight = 120
        End With
        With xlApp.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = -5002
            .MergeCells = True
        End With
        ' This runs before ProductCountLabel.Text is read into the footer below.
        ProductCount()
        If CreatorComboBox.SelectedIndex <> -1 Then
            Dim temp_a As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
            If temp_a IsNot Nothing Then
                ' When no creator is selected or the cast fails, CreatorName keeps whatever value
                ' it already had.
                CreatorName = temp_a.text.ToString
            End If
        End If
        ' The footer joins the count label, the copy-colour legend, the signature blanks and the
        ' company contact fields, with Describe formatted by CompanyDescribeFormat.
        xlApp.Cells(StartRow, 1) = ProductCountLabel.Text & vbLf & "白单(存根)          红单(客户)          黄单(回单)" & vbLf & "打单员：" & CreatorName & " 业务员：_____ 仓管员：_____ 检货员：_____ (收/发)货员：_____" & vbLf & "  电话：" + Telephone + "  传真：" + Facsimile + _
        " 地址：" + Address + vbLf + CompanyDescribeFormat(Describe) + vbLf + vbLf
        With xlSheeta.PageSetup
        End With
        xlApp.Visible = True
    End Sub


End Class
