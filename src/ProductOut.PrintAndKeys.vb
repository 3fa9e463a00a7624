Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    '打印函数
    Public Function ProductListPrint() As Boolean
        ' PrintType is passed unchanged into StringPrintDocument below, together with every
        ' content string and line count built here.
        Dim PrintType As Integer = 3

        Dim TitleContents As String = "" '"标题"显示的内容
        Dim DrawContents As String = "" '该字符串是具体打印的内容（即在标题下面显示的内容）
        Dim OutListContent As String = ""
        '文本开始打印位置：该值乘以20可得出表格线露出纸面的的长度，间接可获知需要打印的纸张长度
        Dim TitleDrawLineNum As Integer = 0 '标题从第几行开始显示
        Dim DrawContentLineNum As Integer = 0 '具体内容从第几行开始显示
        Dim OutListContentLineNum As Integer = 0
        Dim OpContents As String = ""
        Dim OpContentsLineNum As Integer = 0
        Dim Visits As String = ""
        Dim VisitsDrawLineNum As Integer = 0

        ' CreatorName is set only when a creator is selected in the list. Otherwise it keeps
        ' whatever value it already held.
        If CreatorComboBox.SelectedIndex <> -1 Then
            Dim CreatorItem As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
            If CreatorItem IsNot Nothing Then
                CreatorName = CreatorItem.text.ToString()
            End If
        End If

        '自定义标题
        TitleContents = Modcon.CompanyName & "出库单"
        ' Each line count set here adds 25 to the page height worked out further down.
        TitleDrawLineNum = 2
        '自定义具体详细内容
        DrawContents = "    单号：" & PLID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
        ' This placeholder text is printed when no dealer is selected, or when the dealer's row is
        ' not found.
        DrawContents = DrawContents & "    客户：________ 联系人：_____ 客户电话：________ 地址：____________________ " & vbLf
        DrawContentLineNum = 2
        ' When a dealer row is found, the whole header is rebuilt with that dealer's name,
        ' contact, phone and address in place of the blanks. It also ends with two line feeds
        ' instead of one.
        If SellerComboBox.SelectedIndex <> -1 Then
            Dim SellerItem As item = TryCast(SellerComboBox.Items(SellerComboBox.SelectedIndex), item)
            If SellerItem IsNot Nothing Then
                Dim Db As New ClassData()
                Dim SqlStr As String
                Dim ADOrd As OleDbDataReader
                If Db.OpenDB Then
                    ' CInt keeps only a number in the query text. A value that cannot convert
                    ' throws here, before the Try below, so this function does not catch it.
                    SqlStr = "select * From SellerMain where ID=" & CInt(SellerItem.value) & ""
                    ADOrd = Db.GetDataReader(SqlStr)
                    If ADOrd.Read Then
                        TitleContents = Modcon.CompanyName & "出库单"

                        DrawContents = "    单号：" & PLID & "   打印时间：" & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf
                        DrawContents = DrawContents & "    客户：" & ADOrd("MyName").ToString() & " 联系人：" & ADOrd("ContactName").ToString() & " 客户电话：" & ADOrd("Telephone").ToString() & " 地址：" & ADOrd("Address").ToString() & vbLf & vbLf
                    End If
                    Db.CloseDB()
                End If
            End If
        End If
        '产品数+总价
        ProductCount()
        ' This reads ProductCountLabel right after ProductCount() runs, so the summary line
        ' matches the grid as it is when printing starts.
        OutListContent = "       " & ProductCountLabel.Text
        OpContents = vbLf & "白单(存根)          红单(客户)          黄单(回单)" & vbLf & "打单员：" & CreatorName & " 业务员：________ 仓管员：________ 检货员：________ (收/发)货员：________"
        OpContents = OpContents & vbLf & "电话：" & Telephone & "  传真：" & Facsimile & " 地址：" & Address & vbLf
        ' Set to 4 because OpContents is a leading blank line plus three text lines: the copy
        ' colours, the staff signatures and the company contact line.
        OpContentsLineNum = 4

        Dim TotalPrintHeight As Integer
        Try

            Dim myPageSettings As New PageSettings()
            ' The grid itself is passed, so the rows printed are the ones on screen at this
            ' moment, not a copy.
            Dim myDocument As New StringPrintDocument(TitleContents, TitleDrawLineNum, DrawContents, DrawContentLineNum, OutListContent, OutListContentLineNum, Visits, VisitsDrawLineNum, OpContents, OpContentsLineNum, "", 0, ProductOutDataGridView, PrintType, PLID)
            ' Stored page settings are reused if present, but the margins and paper size set below
            ' replace theirs in any case.
            If storedPageSettings IsNot Nothing Then
                myDocument.DefaultPageSettings = storedPageSettings
            End If

            '声明一个边距，是为了让文本排的开一些，五个参数分别为：（经测试，这个边距是相对纸张左上角而言的，而上面的文本开始打印位置DrawContentLineNum是相对于由页边距的边缘开始的）
            ' 页边距的左边缘。默认值是 0.1 英寸。
            ' 页边距的上边缘。默认值是 0.1 英寸。
            ' 页边距的右边缘。默认值是 0.1 英寸。
            ' 页边距的下边缘。默认值是 0.1 英寸。
            Dim myMargins As New Margins()
            ' All four margins are zero, so the line positions used by StringPrintDocument are
            ' measured from the paper's own corner.
            myMargins.Left = 0
            myMargins.Right = 0
            myMargins.Top = 0
            myMargins.Bottom = 0
            myDocument.DefaultPageSettings.Margins = myMargins
            '定义文本边距是要使用每社空接口必须使用StringPrintDocument类的DefaultPageSettings
            '因为纸张大小可以随意定义并且不是1比1映射到真实纸张所以需要设定文本边距，不然默认边
            '距会直接切掉一大块文本


            '自定义纸张为长900，宽不定的纸张，该值（宽）根据行数动态产生，！特别注意：自定义纸张的大小不能大于真实纸张大小，不然打印的文本将超出纸张所显示的范围
            Dim type As Type = GetType(Math)
            Dim info As String = "Ceiling"
            ' 参数值设置为"Ceiling", "Floor", "Round", 或者 "Truncate,
            Dim args(0) As Object
            ' Math.Ceiling is called through reflection on this Double. For example, a length of
            ' 170 from StrLen gives 2.125, which rounds up to 3 extra lines.
            args(0) = StrLen(Describe) / 80
            ' Each row and each counted line adds 25. For example, 3 grid rows with an empty
            ' Describe give 75+50+50+0+100+0 = 275.
            TotalPrintHeight = ProductOutDataGridView.Rows.Count * 25 + TitleDrawLineNum * 25 + DrawContentLineNum * 25 + OutListContentLineNum * 25 + OpContentsLineNum * 25 + type.InvokeMember(info, Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, args) * 25
            ' The height is rounded up to a whole multiple of 575. For example, 275 becomes 575
            ' and 600 becomes 1150.
            TotalPrintHeight = Math.Ceiling((TotalPrintHeight) / 575) * 575
            ' PaperSize takes hundredths of an inch, so the page is 9 inches wide and
            ' TotalPrintHeight hundredths tall.
            Dim MyPageSize As New PaperSize("自定义纸张大小", 900, TotalPrintHeight)
            ' 接下来设置默认页面
            myDocument.DefaultPageSettings.PaperSize = MyPageSize

            '声明一个打印对话框
            Dim myprintdialog As New PrintDialog()
            myprintdialog.Document = myDocument
            '获取打印对话框返回值
            Dim pdresult As DialogResult = myprintdialog.ShowDialog()
            ' Cancelling the dialog skips Print but still reaches Return True. False comes back
            ' only from the Catch.
            If pdresult = System.Windows.Forms.DialogResult.OK Then
                '进行打印操作。
                myDocument.Print()
            End If
        Catch ex As Exception
            MsgBox("打印错误，打印失败！请联系相关技术人员。", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
        Return True
    End Function

    '按产品ID搜索
    Private Sub ByIDTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The trailing % in LIKE matches every product whose ID starts with the typed text. The
        ' handler below matches the ID exactly.
        Dim Db As New ClassData
        Dim SqlStr As String
        Dim MyDataSet As DataSet
        If Db.OpenDB Then
            SqlStr = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.ID like '" & InNumFormat(ByIDTextBox.Text.Trim) & "%' "
            MyDataSet = Db.GetDataSet(SqlStr, "Product")
            ProductDataGridView.DataSource = MyDataSet.Tables("Product").DefaultView
            Db.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' F8 saves the stock-out and then prints, F5 readies the barcode box, and F6 opens the totals
    ''' dialog.
    ''' </summary>
    Private Sub ProductOut_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F8 Then
            If ProductOutDataGridView.Rows.Count <= 0 Then
                MsgBox("当前没有出库的商品！")
            Else
                If ProductOutDatabase() = True Then
                    ' If printing throws, only the stock-out message shows and the sub exits. The
                    ' grid then keeps its rows, so closing the form will still ask for
                    ' confirmation.
                    If Not ProductListPrint() Then MsgBox("出库成功！") : Exit Sub
                    MsgBox("出库并发送打印成功！")
                    ProductOutDataGridView.Rows.Clear()
                    ProductOutDataGridView.Refresh()
                    ' PLID is reset to "O-", then the four-digit current year, then a blank number
                    ' for the next slip.
                    PLID = "O-" & Now.ToString("yyyy") & "-________"
                Else
                    MsgBox("出库失败！")
                End If
            End If
        End If
        ' Same reset as in ProductOut_Load, which puts the focus back in the barcode box for
        ' scanning.
        If e.KeyCode = Keys.F5 Then   '设置打印条码
            ByBarcodeTextBox.Text = ""
            ByBarcodeCheckBox.Checked = True
            ByBarcodeTextBox.Focus()
        End If
        If e.KeyCode = Keys.F6 Then '合计
            ' ProductCount runs before TotalPrice is read, in the same order as
            ' MoneyCountButton_Click.
            ProductCount()
            MoneyCount = TotalPrice
            MoneyCountForm.ShowDialog()
        End If
    End Sub

    '按产品条形码搜索产品
    Private Sub ByBarcodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByBarcodeTextBox.TextChanged
        Dim Db As New ClassData
        Dim SqlStr As String
        Dim MyDataSet As DataSet
        If Db.OpenDB Then
            ' This search has no IsValid filter, unlike the class and name searches, so invalid
            ' products also show up here.
            SqlStr = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.Barcode like '" & InStringFormat(ByBarcodeTextBox.Text.Trim) & "%'"
            MyDataSet = Db.GetDataSet(SqlStr, "Product")
            ProductDataGridView.DataSource = MyDataSet.Tables("Product").DefaultView
            Db.CloseDB()
        End If
    End Sub

    Private Sub ByBarcodeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByBarcodeTextBox.KeyPress
        ' Every key is blocked first and then allowed only if it passes. Letters, digits and
        ' Backspace are typed, and Enter is swallowed and calls BarCodeAddProduct. A scanner that
        ' ends each code with Enter therefore adds the product straight away.
        e.Handled = True
        If Regex.IsMatch(e.KeyChar, "[A-Za-z0-9]") Or e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False
        Else
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
                BarCodeAddProduct()
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub ByPriceInTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByPriceInTextBox2.KeyPress, ByPriceInTextBox1.KeyPress
        e.Handled = True
        ' The pattern passes a single digit or a dot. A dot is refused when the box is empty or
        ' already has one. For example, "12" takes "." but "12.5" does not.
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "") Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = True
        End If

    End Sub


    '按产品名称/品牌/型号/描述搜索
    Private Sub ByNameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByNameTextBox.TextChanged
        Dim Db As New ClassData
        Dim SqlStr As String = ""
        Dim MyDataSet As DataSet
        Dim StrArray() As String
        Dim i As Integer = 0
        Dim SearchStr As String = ""
        ' Each space-separated word adds its own AND group over name, brand, model and
        ' description. For example, "red cup" needs both words, each found in any of the four
        ' columns.
        StrArray = Split(ByNameTextBox.Text.Trim, " ")
        For i = 0 To UBound(StrArray)
            SearchStr = SearchStr & " And (A.MyName like '%" & CommonReplace(StrArray(i)) & "%' or A.Brand like '%" & CommonReplace(StrArray(i)) & "%' or A.Model like '%" & CommonReplace(StrArray(i)) & "%' or A.MyDescribe like '%" & CommonReplace(StrArray(i)) & "%')"
        Next i
        If Db.OpenDB Then
            SqlStr = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 " & SearchStr

            MyDataSet = Db.GetDataSet(SqlStr, "Product")
            ProductDataGridView.DataSource = MyDataSet.Tables("Product").DefaultView
            Db.CloseDB()
        End If

    End Sub

    '按产品ID搜索
    Private Sub ByIDTextBox_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByIDTextBox.TextChanged
        Dim Db As New ClassData
        Dim SqlStr As String
        Dim MyDataSet As DataSet
        If Db.OpenDB Then
            ' Unlike the prefix search above, this one needs an exact ID match.
            SqlStr = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.ID=" & InNumFormat(ByIDTextBox.Text.Trim)
            MyDataSet = Db.GetDataSet(SqlStr, "Product")
            ProductDataGridView.DataSource = MyDataSet.Tables("Product").DefaultView
            Db.CloseDB()
        End If
    End Sub


    '结算和产品合计
    Private Sub MoneyCountButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoneyCountButton.Click
        ProductCount()
        MoneyCount = TotalPrice '单位/人名币总价
        MoneyCountForm.ShowDialog()
    End Sub


    '下面的函数仅允许输入数字
    Private Sub ByStoreNumTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByStoreNumTextBox2.KeyPress, ByStoreNumTextBox1.KeyPress
        e.Handled = True
        ' This follows the same digit-and-dot rule as the price boxes, and also allows "-" while
        ' the box is empty. For example, "-5" can be typed, but "5-" cannot.
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "") Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            If e.KeyChar = "-" And sender.Text = "" Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub ByIDTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByIDTextBox.KeyPress
        ' Only digits and Backspace reach the ID box, so its text is always a plain run of digits.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ProductOut_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The grid is cleared after a successful F8, so a form with no pending items closes
        ' without asking.
        If ProductOutDataGridView.Rows.Count > 0 Then
            If MsgBox("出库表中还有商品，请问是否确定关闭？", MsgBoxStyle.OkCancel, "提示！") = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub


End Class
