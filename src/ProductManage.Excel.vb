' ProductExcel exports the product grid to a new Excel workbook through late-bound COM calls, then
' leaves Excel open and visible without saving. startLine is the one row cursor. It moves down
' through a merged title row, a header row of column header texts, one bordered row per grid row,
' and a merged footer holding ProductCountInfo and the Modcon contact details. Each block formats
' and writes at the cursor before advancing it, so the order of the steps fixes where every row
' lands.
Partial Class ProductManage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Excel member call is resolved at run time because the objects are typed Object, and
    ''' CreateObject throws if no Excel COM server is registered.
    ''' </summary>
    Public Sub ProductExcel()
        '声明类型
        Dim application As Object

        '声明数据类型
        Dim i As Integer

        Dim workBook As Object
        Dim workSheet As Object
        ' Example: a grid with 3 columns and 5 rows puts the title in row 1, the headers in row 2,
        ' the data in rows 3 to 7 and the footer in row 8.
        Dim column, row As Integer
        '创建EXC对象
        application = CreateObject("Excel.Application")
        '设置是否显示EXCEL界面(一般设置显示 '在不显示情况下存储文件，再次打开提示文件已损坏)
        application.visible = True
        '定义列
        column = ProductDataGridView.Columns.Count
        '定义行
        row = ProductDataGridView.Rows.Count
        '设置起始行
        Dim startLine As Integer = 1
        '设置起始列
        Dim startCol As Integer = 0


        '新建一个工作簿文件

        workBook = application.Workbooks.Add

        '改变EXC标题
        workBook.Application.ActiveWindow.Caption = Modcon.CompanyName & "产品表" & Now.ToString("yyyyMMdd")

        '当前工作薄：
        workSheet = workBook.Worksheets("sheet1")

        '加标题 
        With workSheet
            '选择区域
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Select()
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Font.Name = "黑体"
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Font.Bold = True
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Borders.LineStyle = 1
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).RowHeight = 60
        End With
        ' Selection refers to the title range selected just above, so that Select call must come
        ' before this block, and merging makes the title span the table's width.
        With application.Selection
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False '是否自动换行
            .Orientation = 0 '旋转度数
            .AddIndent = False '是否自动缩小填充
            .IndentLevel = 0 '缩进字符数量
            .ShrinkToFit = False '是否缩小字体填充
            .ReadingOrder = -5002 '顺序阅读上下文（根据第一个字符另一种是从左到右，从右到左）
            .MergeCells = True '是否合并单元格
        End With


        Dim titleStr As String
        ' Only the first cell is written, because a merged range shows its top-left cell's value.
        titleStr = "" & Modcon.CompanyName & "产品表（日期：" & Now.ToString("yyyy-MM-dd") & "）" & vbLf
        application.Cells(startLine, 1) = titleStr
        startLine = startLine + 1

        '设置标题
        For startCol = 0 To column - 1
            ' Grid columns are 0-based and Excel cells are 1-based, hence startCol + 1.
            application.Cells(startLine, startCol + 1) = ProductDataGridView.Columns(startCol).HeaderText
        Next

        '设置所有单元格的字体
        With workSheet
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Font.Name = "黑体"
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Font.Bold = True
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Borders.LineStyle = 1
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).ColumnWidth = 15
        End With

        For i = 0 To row - 1
            startLine = startLine + 1
            For startCol = 0 To column - 1
                ' A cell whose Value is Nothing throws here, which stops the export partway with
                ' Excel already shown.
                application.Cells(startLine, startCol + 1) = ProductDataGridView.Rows(i).Cells(startCol).Value.ToString
            Next
            workSheet.Range(workSheet.Cells(startLine, 1), workSheet.Cells(startLine, column)).Borders.LineStyle = 1
        Next
        ' After the loop startLine is still on the last data row, so the footer goes one row below
        ' it.
        startLine = startLine + 1

        With workSheet
            '选择区域
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Select()
            '设置所有单元格的字体
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Font.Name = "黑体"
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Font.Bold = True
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).Borders.LineStyle = 1
            .Range(.Cells(startLine, 1), .Cells(startLine, column)).RowHeight = 50
        End With

        '设置所有单元格的水平垂直居中
        With application.Selection
            ' These settings apply to the footer range selected above, in the same way as for the
            ' title row.
            .HorizontalAlignment = -4108
            .VerticalAlignment = -4108
            .WrapText = False '是否自动换行
            .Orientation = 0 '旋转度数
            .AddIndent = False '是否自动缩小填充
            .IndentLevel = 0 '缩进字符数量
            .ShrinkToFit = False '是否缩小字体填充
            .ReadingOrder = -5002 '顺序阅读上下文（根据第一个字符另一种是从左到右，从右到左）
            .MergeCells = True '是否合并单元格
        End With

        '设置标题
        application.Cells(startLine, 1) = vbLf & ProductCountInfo & vbLf & vbLf & Modcon.CompanyName & "  电话：" & Modcon.Telephone & " 地址：" & Modcon.Address & vbLf

        '设置页边距

        With workSheet.PageSetup

        End With


        '设置可显示
        application.Visible = True


    End Sub

End Class
