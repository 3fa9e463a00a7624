' Runs the product searches for the ProductManage form and loads a clicked product into the edit
' fields. Each search handler builds SQL against ProductMain and ProductClass, runs it through a
' new ClassData (OpenDB, GetDataSet, CloseDB) and binds the Product table's DefaultView to
' ProductDataGridView. The search button ANDs one clause for each ticked checkbox. The barcode,
' name and ID boxes each rerun their own query on every text change. KeyPress filters limit the
' price, quantity and barcode boxes to the characters those queries build into SQL.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class ProductManage
    Inherits System.Windows.Forms.Form

#Region "模糊查询 ShowButton_Click"
    ''' <summary>
    ''' Starts from a base query of valid products and appends one " And ..." clause for each ticked
    ''' checkbox, so the filters narrow each other. The comma join with ProductClass drops products
    ''' whose ClassID has no ProductClass row.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click

        '模糊查询
        Dim MyDs As DataSet
        Dim MyObj As ClassData
        Dim sub_str As String, i As Integer
        Dim str1 As String
        Dim MyArray As System.Array

        sub_str = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌," & _
                    "A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.NormalStoreNum as 正常库存," & _
                    "A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2," & _
                    "A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间,A.IsValid as 是否有效 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 "

        If ByClassCheckBox.Checked = True Then
            If Not ClassTreeView.SelectedNode Is Nothing Then
                ' Val reads the node's Tag as a number. A Tag that does not start with digits
                ' gives 0.
                sub_str = sub_str & " And A.ClassID=" & InNumFormat(Val(ClassTreeView.SelectedNode.Tag)) & ""
            End If
        End If

        If ByNameCheckBox.Checked = True Then

            str1 = ""
            ' Splits on single spaces, and each word must appear in at least one of name, brand,
            ' model or description. For example, "red pen" gives two ANDed groups. An empty box
            ' still yields one empty word, and consecutive spaces also yield empty words; their
            ' '%%' pattern matches any non-null column.
            MyArray = Split(ByNameTextBox.Text.Trim, " ")
            For i = 0 To UBound(MyArray)
                str1 = str1 + " And (A.MyName like '%" & CommonReplace(MyArray(i)) & "%'" & _
                            " or A.Brand like '%" & CommonReplace(MyArray(i)) & "%'" & _
                            " or A.Model like '%" & CommonReplace(MyArray(i)) & "%'" & _
                            " or A.MyDescribe like '%" & CommonReplace(MyArray(i)) & "%')"
            Next
            sub_str = sub_str & str1
        End If

        If ByIDCheckBox.Checked = True Then
            sub_str = sub_str & " And A.ID=" & InNumFormat(ByIDTextBox.Text) & ""
        End If

        If ByBarcodeCheckBox.Checked = True Then
            ' Prefix match on barcode. Single quotes are doubled so they stay inside the SQL
            ' literal.
            sub_str = sub_str & "  And A.Barcode like '" & Replace(ByBarcodeTextBox.Text.Trim, "'", "''") & "%'"
        End If

        If ByPriceInCheckBox.Checked = True Then
            ' Between includes both bounds. If the first box holds the larger value, no rows come
            ' back.
            sub_str = sub_str & " And A.PriceIn Between " & InNumFormat(ByPriceInTextBox1.Text) & " and " & InNumFormat(ByPriceInTextBox2.Text) & ""
        End If

        If ByStoreNumCheckBox.Checked = True Then
            sub_str = sub_str & " And A.StoreNum Between " & InNumFormat(ByStoreNumTextBox1.Text) & " and " & InNumFormat(ByStoreNumTextBox2.Text) & ""
        End If

        If ByLessNormalStoreCheckBox.Checked = True Then
            ' Compares two columns, so no input is read. This lists products whose stock is below
            ' their normal level.
            sub_str = sub_str & " And A.StoreNum<A.NormalStoreNum "
        End If

        MyObj = New ClassData()
        IDTextBox.Text = ""
        ' The grid is rebound only when OpenDB returns True; otherwise the previous result stays
        ' on screen.
        If MyObj.OpenDB = True Then
            MyDs = MyObj.GetDataSet(sub_str, "Product")
            ProductDataGridView.DataSource = MyDs.Tables("Product").DefaultView
            MyObj.CloseDB()
        End If

    End Sub
#End Region
#Region "显示所有的商品 ShowAllButton_Click"
    Private Sub ShowAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllButton.Click
        Dim MyObj As ClassData
        Dim MyDs As DataSet

        MyObj = New ClassData()
        IDTextBox.Text = ""
        If MyObj.OpenDB = True Then
            ' Unlike the other queries, this one uses a left join, so products with no matching
            ' class are still listed with an empty 类别. It also has no IsValid filter, so invalid
            ' products appear too.
            MyDs = MyObj.GetDataSet("select distinct A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.NormalStoreNum as 正常库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间,A.IsValid as 是否有效 from ProductMain A left Join ProductClass B On A.ClassID=B.ClassID", "Product")
            ProductDataGridView.DataSource = MyDs.Tables("Product").DefaultView
            MyObj.CloseDB()
        End If
    End Sub
#End Region
#Region "只能输入数字和小数点 PriceInTextBox_KeyPress"
    ''' <summary>
    ''' Accepts digits, a dot and backspace (Asc 8). For a single character, the pattern
    ''' "^[0-9]|\.$" matches either a digit or a dot. A dot is refused when the box is empty or
    ''' already holds a dot, anywhere in the text. For example, "12" then "." is accepted, but
    ''' "12.5" then "." is refused. Because sender is Object, sender.Text is late bound.
    ''' </summary>
    Private Sub PriceInTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PriceInTextBox.KeyPress, PriceWholeSaleTextBox.KeyPress, PriceWholeSaleTextBox2.KeyPress, PriceWholeSaleTextBox3.KeyPress, PriceOutTextBox.KeyPress, PriceOutVipTextBox.KeyPress, PackageNumTextBox.KeyPress, ByPriceInTextBox1.KeyPress, ByPriceInTextBox2.KeyPress

        ' Starts as refused, so any key that no branch below allows is swallowed.
        e.Handled = True

        '只能输入数字或者是小数点
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If (e.KeyChar = ".") And ((InStr(sender.Text, ".") > 0) Or sender.Text = "") Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = True
        End If

    End Sub
#End Region
#Region "只能输入数字、小数点和负号 ByStoreNumTextBox1_KeyPress"
    ''' <summary>
    ''' Adds a minus sign to the price filter's rules, allowed only while the box is empty. This
    ''' makes "-3.5" possible, but never a minus after the first character.
    ''' </summary>
    Private Sub ByStoreNumTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NormalStoreNumTextBox.KeyPress, StoreNumTextBox.KeyPress, ByStoreNumTextBox1.KeyPress, ByStoreNumTextBox2.KeyPress
        e.Handled = True
        '只能输入数字、小数点或者是负号
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If (e.KeyChar = ".") And ((InStr(sender.Text, ".") > 0) Or sender.Text = "") Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        ElseIf e.KeyChar = "-" And sender.Text = "" Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
#End Region
#Region "单击datagrid事件 ProductDataGridView_MouseClick"
    ''' <summary>
    ''' Cells(0) is the 产品ID column, because every query in this form lists A.ID first. The row is
    ''' reread from ProductMain through the obj field, not a new ClassData.
    ''' </summary>
    Private Sub ProductDataGridView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ProductDataGridView.MouseClick
        Dim objDr As OleDbDataReader
        Dim sql As String

        ' Leaves early on an empty grid, where there is no current row to read.
        If ProductDataGridView.RowCount <= 0 Then Exit Sub
        If obj.OpenDB = True Then
            sql = "select * From ProductMain where ID=" & InNumFormat(ProductDataGridView.CurrentRow.Cells(0).Value.ToString()) & ""
            objDr = obj.GetDataReader(sql)
            If objDr.Read Then
                IDTextBox.Text = objDr("ID").ToString
                ' Puts the raw ClassID into the combo box's text, not the class name.
                ClassComboBox.Text = objDr("ClassID").ToString
                BarcodeTextBox.Text = objDr("Barcode").ToString
                NameTextBox.Text = objDr("MyName").ToString
                BrandTextBox.Text = objDr("Brand").ToString
                ModelTextBox.Text = objDr("Model").ToString
                StandardTextBox.Text = objDr("Standard").ToString
                PackageNumTextBox.Text = objDr("PackageNum").ToString
                UnitComboBox.Text = objDr("Unit").ToString
                StoreNumTextBox.Text = objDr("StoreNum").ToString
                NormalStoreNumTextBox.Text = objDr("NormalStoreNum").ToString
                PriceInTextBox.Text = objDr("PriceIn").ToString
                PriceWholeSaleTextBox.Text = objDr("PriceWholeSale").ToString
                PriceWholeSaleTextBox2.Text = objDr("PriceWholeSale2").ToString
                PriceWholeSaleTextBox3.Text = objDr("PriceWholeSale3").ToString
                PriceOutTextBox.Text = objDr("PriceOut").ToString
                PriceOutVipTextBox.Text = objDr("PriceOutVip").ToString
                DescribeTextBox.Text = objDr("MyDescribe").ToString
                ' IsValid equal to 1 ticks the box; any other number clears it.
                If CInt(objDr("IsValid").ToString) = 1 Then
                    IsValidCheckBox.Checked = True
                Else
                    IsValidCheckBox.Checked = False
                End If
            End If
            obj.CloseDB()
        End If
        ' Runs whether or not a row was found or the database opened.
        SubmitButton.Enabled = False
    End Sub
#End Region
#Region "根据类别"
    Private Sub ByClassRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region
#Region "GroupBox1_Enter"
    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
#End Region
#Region "按照条形码或名称进行模糊查询 ByBarcodeTextBox_TextChanged"
    ''' <summary>
    ''' Reruns a barcode prefix search on every change. It has no IsValid filter, so invalid
    ''' products appear, and it omits the 正常库存 and 是否有效 columns.
    ''' </summary>
    Private Sub ByBarcodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByBarcodeTextBox.TextChanged
        Dim MyObj As New ClassData()

        Dim MyDs As DataSet
        IDTextBox.Text = ""
        SubmitButton.Enabled = False

        If MyObj.OpenDB = True Then
            MyDs = MyObj.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.Barcode like '" & Replace(ByBarcodeTextBox.Text.Trim(), "'", "''") & "%'", "Product")
            ProductDataGridView.DataSource = MyDs.Tables("Product").DefaultView
            MyObj.CloseDB()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same word-by-word clause as the search button, always with IsValid=1 and no other
    ''' filters.
    ''' </summary>
    Private Sub ByNameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByNameTextBox.TextChanged
        Dim MyObj As New ClassData()
        Dim sub_str As String, i As Integer
        Dim MyDs As DataSet
        Dim MyArray As System.Array

        IDTextBox.Text = ""
        SubmitButton.Enabled = False

        sub_str = ""
        MyArray = Split(ByNameTextBox.Text.Trim, " ")
        For i = 0 To UBound(MyArray)
            sub_str = sub_str + " And (A.MyName like '%" & CommonReplace(MyArray(i)) & "%'" & _
                        " or A.Brand like '%" & CommonReplace(MyArray(i)) & "%'" & _
                        " or A.Model like '%" & CommonReplace(MyArray(i)) & "%'" & _
                        " or A.MyDescribe like '%" & CommonReplace(MyArray(i)) & "%')"
        Next

            If MyObj.OpenDB = True Then
                MyDs = MyObj.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 " & sub_str & "", "Product")
                ProductDataGridView.DataSource = MyDs.Tables("Product").DefaultView
                MyObj.CloseDB()
            End If

    End Sub
#End Region

#Region "输入的只能是数字或字母 ByBarcodeTextBox_KeyPress"
   ''' <summary>
   ''' Lets only ASCII letters, digits and backspace through, so typed spaces and punctuation never
   ''' reach the barcode boxes.
   ''' </summary>
   Private Sub ByBarcodeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ByBarcodeTextBox.KeyPress, BarcodeTextBox.KeyPress
        e.Handled = True
        '只能输入数字或者是字母
        If Regex.IsMatch(e.KeyChar, "[A-Za-z0-9]") Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
#End Region
#Region "按照商品ID进行查询 ByIDTextBox_TextChanged"
    Private Sub ByIDTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByIDTextBox.TextChanged
        Dim MyObj As New ClassData()
        Dim MyDs As DataSet
        IDTextBox.Text = ""
        SubmitButton.Enabled = False

        If MyObj.OpenDB = True Then
            ' Exact ID match with no IsValid filter, so an invalid product can still be found by
            ' its ID.
            MyDs = MyObj.GetDataSet("select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间 from ProductMain A,ProductClass B where A.ClassID=B.ClassID And A.ID=" & InNumFormat(ByIDTextBox.Text.Trim()) & "", "Product")
            ProductDataGridView.DataSource = MyDs.Tables("Product").DefaultView
            MyObj.CloseDB()
        End If
    End Sub
#End Region
#Region "导入Excel表 ExcelButton_Click"
    Private Sub ExcelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelButton.Click
        ' The grid has no columns until a query has been bound to it, so the export stops with a
        ' message. Otherwise ProductCount runs before ProductExcel.
        If ProductDataGridView.Columns.Count <= 0 Then MsgBox("当前没有商品！") : Exit Sub

        ProductCount()
        ProductExcel()

    End Sub


#End Region

End Class
