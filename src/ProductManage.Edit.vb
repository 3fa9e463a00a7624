' Manages the product catalogue on a form backed by OleDb queries against ProductClass and
' ProductMain. Categories are read recursively into a tree, and selecting a node fills the grid
' with that category's valid products. The Add and Change buttons store an edit mode in buttonMode
' and fill an indented category drop-down, so one of them must run before SubmitButton_Click.
' Submit reads that mode to build an insert or an update, rejects a barcode held by another
' product, runs the statement, rebuilds the tree and then clears the mode. Delete removes one
' product by the ID in IDTextBox and resets the entry fields.
Imports System.Data.OleDb

Partial Public Class ProductManage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The category tree is loaded before the buttons are set up. All five action buttons get the
    ''' same RoleCheck result for "ProductManage", so a user has either every editing action or none
    ''' of them.
    ''' </summary>
    Private Sub ProductManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sender.ImeMode = Windows.Forms.ImeMode.OnHalf  '输入法中英文权限控制，打开时，只能是中文
        ClassTreeView.Nodes.Clear()

        Call ShowClassList()
        '权限控制
        AddButton.Enabled = RoleCheck(UserLevel, "ProductManage")
        ChangeButton.Enabled = RoleCheck(UserLevel, "ProductManage")
        DeleteButton.Enabled = RoleCheck(UserLevel, "ProductManage")
        ExcelButton.Enabled = RoleCheck(UserLevel, "ProductManage")
        CountTotalPriceButton.Enabled = RoleCheck(UserLevel, "ProductManage")
        ' With no blank new row in the grid, CurrentRow cannot be the empty placeholder row when
        ' a row click reads it.
        ProductDataGridView.AllowUserToAddRows = False

        '以上控件的初始化

        UnitComboBox.Items.Clear()
        ' The list is cleared before units are added, so loading the form again does not duplicate
        ' entries. The default "个" is the same value that DeleteButton_Click restores after a
        ' deletion.
        UnitComboBox.Text = "个"
        UnitComboBox.Items.Add("个")
        UnitComboBox.Items.Add("只")
        UnitComboBox.Items.Add("件")
        UnitComboBox.Items.Add("把")
        UnitComboBox.Items.Add("斤")
        UnitComboBox.Items.Add("条")
        UnitComboBox.Items.Add("根")
        UnitComboBox.Items.Add("块")
        UnitComboBox.Items.Add("台")
        UnitComboBox.Items.Add("支")
        UnitComboBox.Items.Add("张")
        UnitComboBox.Items.Add("片")
        UnitComboBox.Items.Add("对")
        UnitComboBox.Items.Add("套")
        UnitComboBox.Items.Add("盒")
        UnitComboBox.Items.Add("箱")
        UnitComboBox.Items.Add("副")
        UnitComboBox.Items.Add("打")
        UnitComboBox.Items.Add("捆")
        UnitComboBox.Items.Add("扎")
        UnitComboBox.Items.Add("瓶")
        UnitComboBox.Items.Add("罐")
        UnitComboBox.Items.Add("杯")
        UnitComboBox.Items.Add("尺")
        UnitComboBox.Items.Add("寸")
        UnitComboBox.Items.Add("丈")
        UnitComboBox.Items.Add("厘")
        UnitComboBox.Items.Add("分")
        UnitComboBox.Items.Add("磅")
        UnitComboBox.Items.Add("毫米")
        UnitComboBox.Items.Add("厘米")
        UnitComboBox.Items.Add("分米")
        UnitComboBox.Items.Add("米")
        UnitComboBox.Items.Add("千米")
        UnitComboBox.Items.Add("平方厘米")
        UnitComboBox.Items.Add("平方米")
        UnitComboBox.Items.Add("平方公里")
        UnitComboBox.Items.Add("立方厘米")
        UnitComboBox.Items.Add("立方分米")
        UnitComboBox.Items.Add("立方米")
        UnitComboBox.Items.Add("厘升")
        UnitComboBox.Items.Add("分升")
        UnitComboBox.Items.Add("升")
        UnitComboBox.Items.Add("克")
        UnitComboBox.Items.Add("千克")
        UnitComboBox.Items.Add("吨")
        UnitComboBox.Items.Add("KW")
        UnitComboBox.Items.Add("T")
        UnitComboBox.Items.Add("PH")
        UnitComboBox.Items.Add("L")

        '标题
        Me.Text = "商品管理" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
        ' The form starts in barcode lookup mode, with focus on the search box and the barcode
        ' entry field empty.
        BarcodeTextBox.Text = ""
        ByBarcodeCheckBox.Checked = True
        ByBarcodeTextBox.Focus()

    End Sub

    ''' <summary>
    ''' Only the top-level categories (ParentID=0) are queried here, and LoadClassTreeView walks
    ''' down from them. The connection stays open for the whole recursion and is closed afterwards.
    ''' </summary>
    Sub ShowClassList()
        If obj.OpenDB = True Then
            '读取数据显示分类结构
            Call LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If
    End Sub

    '读取分类树状结构
    Private Sub LoadClassTreeView(ByVal StrSql As String, ByVal TTnode As TreeNode)
        ' Each call adds one level of children. With TTnode Nothing the rows become root nodes;
        ' otherwise they go under TTnode. Every added node then triggers another call for its own
        ' ClassID, so the tree is built depth first with one query per node.
        Dim ada As DataTable
        Dim tnode As New TreeNode
        Dim i As Integer
        ada = obj.GetDataSetNoName(StrSql).Tables(0)
        ' A category with no children returns here, which is what ends the recursion.
        If ada.Rows.Count = 0 Then Exit Sub
        For i = 0 To ada.Rows.Count - 1
            If TTnode Is Nothing Then
                '如果不存在子类
                tnode = ClassTreeView.Nodes.Add(ada.Rows(i).Item("ClassName").ToString())
                ' The ClassID kept in Tag is the value that ClassTreeView_AfterSelect filters
                ' products by.
                tnode.Tag = ada.Rows(i).Item("ClassID").ToString()
                '递归
                Call LoadClassTreeView("select * from ProductClass where ParentID=" & Val(ada.Rows(i).Item("ClassID").ToString()), tnode)
            Else
                '如果存在子类
                tnode = TTnode.Nodes.Add(ada.Rows(i).Item("ClassName").ToString())
                tnode.Tag = ada.Rows(i).Item("ClassID").ToString()
                ' Val turns the stored ClassID string into a number, so the query ends in a
                ' numeric literal such as ParentID=5.
                Call LoadClassTreeView("select * from ProductClass where ParentID=" & Val(ada.Rows(i).Item("ClassID").ToString()), tnode)
                ' Each parent is expanded as its children are added, so every level below the
                ' roots is open. The root nodes themselves are not expanded here.
                TTnode.Expand()
            End If

        Next
    End Sub

    Private Sub ClassTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ClassTreeView.AfterSelect
        Dim KclassData As New ClassData
        Dim sqlStr As String
        If KclassData.OpenDB = True Then
            ' The join with ProductClass lists only products whose ClassID matches an existing
            ' category and whose IsValid is 1. Products in subcategories of the selected node are
            ' not included. The Chinese aliases become the grid's column headers.
            sqlStr = "select A.ID as 产品ID,A.Barcode as 条形码,A.MyName as 产品名称,B.ClassName as 类别,A.Brand as 品牌,A.Model as 型号,A.Standard as 规格,A.PackageNum as 包装数,A.Unit as 单位,A.StoreNum as 库存,A.NormalStoreNum as 正常库存,A.PriceIn as 进货价,A.PriceWholeSale as 批发价,A.PriceWholeSale2 as 批发价2,A.PriceWholeSale3 as 批发价3,A.PriceOut as 销售价,A.PriceOutVip as 会员价,A.MyDescribe as 产品描述,A.RecordTime as 录入时间,A.IsValid as 是否有效 from ProductMain A,ProductClass B where A.ClassID=B.ClassID  And A.IsValid=1 And A.ClassID=" & Val(ClassTreeView.SelectedNode.Tag)
            Dim MyDataSet As DataSet = KclassData.GetDataSet(sqlStr, "Product")

            ' Binding a new DefaultView replaces the grid's previous contents on every selection.
            ProductDataGridView.DataSource = MyDataSet.Tables("Product").DefaultView
            KclassData.CloseDB()
        End If

    End Sub
    '读取分类下拉菜单
    Private Sub LoadClassComboBox(ByVal StrSql As String, ByVal HeadStr As String)
        ' This works like LoadClassTreeView, but it flattens the hierarchy into drop-down text
        ' with box-drawing prefixes. HeadStr is the prefix inherited from the ancestors; a Nothing
        ' HeadStr joins as an empty string. Example: root A with children B and C, then root Z,
        ' gives the items "┣A", "┃┣B", "┃┗C" and "┗Z".
        Dim ada As DataTable
        Dim Str As String = HeadStr
        Dim tmpStr As String
        Dim i As Integer    '定义循环变量
        ada = obj.GetDataSetNoName(StrSql).Tables(0)
        If ada.Rows.Count = 0 Then Exit Sub
        For i = 0 To ada.Rows.Count - 1 '循环查出全部节点
            ' The last sibling gets ┗ and passes two spaces down to its children. Earlier siblings
            ' get ┣ and pass ┃, so the vertical line continues past their subtrees.
            If i = ada.Rows.Count - 1 Then
                tmpStr = "┗"
                Str = HeadStr & "  "
            Else
                tmpStr = "┣"
                Str = HeadStr & "┃"
            End If

            ' Each entry pairs the ClassID, which SubmitButton_Click reads back, with the indented
            ' display text.
            ClassComboBox.Items.Add(New item(ada.Rows(i).Item("ClassID").ToString, HeadStr & tmpStr & ada.Rows(i).Item("ClassName").ToString))
            Call LoadClassComboBox("select * from ProductClass where ParentID=" & Val(ada.Rows(i).Item("ClassID").ToString()), Str)  '递归
        Next
    End Sub

    '添加按钮
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        ' "Add" tells SubmitButton_Click to build an insert. The refilled combo has no selected
        ' item until the user picks one.
        buttonMode = "Add"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = "0"
        If obj.OpenDB = True Then
            '读取数据显示分类结构
            Call LoadClassComboBox("select * from ProductClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If

        '其它控件初始化
        IDTextBox.Text = ""
        ' Only the ID, package count, prices and validity are reset. Name, barcode, brand and the
        ' other text fields keep whatever they last held.
        PackageNumTextBox.Text = "0"
        PriceInTextBox.Text = ""
        PriceWholeSaleTextBox.Text = ""
        PriceWholeSaleTextBox2.Text = ""
        PriceWholeSaleTextBox3.Text = ""
        PriceOutTextBox.Text = ""
        PriceOutVipTextBox.Text = ""
        IsValidCheckBox.Checked = True
        ' SubmitButton_Click disables this button again only at its end, so a submission cancelled
        ' or rejected earlier leaves it enabled for another try.
        SubmitButton.Text = "确认提交（录入）"
        SubmitButton.Enabled = True


    End Sub

    '修改按钮
    Private Sub ChangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeButton.Click

        '特殊情况检测
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个商品！")
            Exit Sub
        End If

        '正常情况
        buttonMode = "Change"
        ' Unlike Add, Change does not clear the fields, so the loaded product is edited in place.
        ' If the combo is left unselected, the update omits ClassID and the product keeps its
        ' current category.
        ClassComboBox.Items.Clear()
        If obj.OpenDB = True Then
            '读取数据显示分类结构
            Call LoadClassComboBox("select * from ProductClass where ParentID=0", Nothing)
            obj.CloseDB()
        End If

        '以上控件的初始化
        SubmitButton.Text = "确认提交（更改）"
        SubmitButton.Enabled = True
    End Sub


    '提交按钮
    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        '特殊情况检测
        If MessageBox.Show("确定提交该数据？！", "注意", MessageBoxButtons.OKCancel, _
        MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
            Exit Sub
        End If

        ' Only an insert warns about a missing category, because an update without one leaves
        ' ClassID as it is.
        If buttonMode = "Add" And ClassComboBox.SelectedIndex = -1 Then
            If MessageBox.Show("未选择分类！可能会导至该数据无效！是否继续？", "注意", MessageBoxButtons.OKCancel, _
    MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Exit Sub
            End If
        End If

        '正常情况
        Dim sqlStr As String = ""
        Dim ClassIDStr As String = "" '类别子句
        Dim ClassIDNumStr As String = ""
        Dim IsValidStr As String = ""
        Dim IsValidNumStr As String = ""
        Dim MyclassData As ClassData
        Dim sqlCheckStr As String = ""
        Dim ProductIDNum As Integer
        Dim myitem As item

        '类别
        If ClassComboBox.SelectedIndex = -1 Then
            ' With no category chosen, an insert stores ClassID 1 and the update gets no ClassID
            ' clause. A selected item supplies both the bare number for the insert and the
            ' ",ClassID=n" clause for the update.
            ClassIDNumStr = "1"
            ClassIDStr = ""
        Else
            myitem = TryCast(ClassComboBox.Items(ClassComboBox.SelectedIndex), item)
            If myitem IsNot Nothing Then
                ClassIDNumStr = myitem.value
                ClassIDStr = "," & "ClassID=" & myitem.value
            End If
        End If

        '是否有效
        If IsValidCheckBox.Checked = True Then
            ' Validity is prepared in two shapes: a bare value for the insert's value list and a
            ' SET clause for the update.
            IsValidNumStr = "1"
            IsValidStr = ",IsValid=1"
        Else
            IsValidNumStr = "0"
            IsValidStr = ",IsValid=0"
        End If

        ' These checks run after the confirmation dialogs, so the user can confirm and still be
        ' stopped here.
        If NameTextBox.Text = "" Then
            MsgBox("名称未填写！")
            Exit Sub
        End If
        If BarcodeTextBox.Text = "" Then
            MsgBox("条形码未填写！")
            Exit Sub
        End If

        If Not IsNumeric(IDTextBox.Text) Or IDTextBox.Text = "" Then
            ProductIDNum = 0
        Else
            ProductIDNum = CInt(IDTextBox.Text)
        End If


        If buttonMode = "Add" Then

            ' For an insert, any existing row with this barcode counts as a clash.
            sqlCheckStr = "select * From ProductMain where Barcode='" & InStringFormat(BarcodeTextBox.Text) & "'"
            ' The two inserts differ only in how RecordTime is stamped: getdate() is SQL Server
            ' syntax and Now() is Access syntax, and SoftVersion chooses between them.
            If SoftVersion = True Then
                sqlStr = "insert into ProductMain (ClassID,Barcode,MyName,Brand,Model,Standard,PackageNum,Unit,StoreNum,NormalStoreNum,PriceIn,PriceWholeSale,PriceWholeSale2,PriceWholeSale3,PriceOut,PriceOutVip,MyDescribe,RecordTime,IsValid) values(" & InNumFormat(ClassIDNumStr) & ",'" & InStringFormat(BarcodeTextBox.Text) & "','" & InStringFormat(NameTextBox.Text) & "','" & InStringFormat(BrandTextBox.Text) & "','" & InStringFormat(ModelTextBox.Text) & "','" & InStringFormat(StandardTextBox.Text) & "'," & InNumFormat(PackageNumTextBox.Text) & ",'" & InStringFormat(UnitComboBox.Text) & "'," & InNumFormat(StoreNumTextBox.Text) & "," & InNumFormat(NormalStoreNumTextBox.Text) & "," & InNumFormat(PriceInTextBox.Text) & "," & InNumFormat(PriceWholeSaleTextBox.Text) & "," & InNumFormat(PriceWholeSaleTextBox2.Text) & "," & InNumFormat(PriceWholeSaleTextBox3.Text) & "," & InNumFormat(PriceOutTextBox.Text) & "," & InNumFormat(PriceOutVipTextBox.Text) & ",'" & InStringFormat(DescribeTextBox.Text) & "',getdate()," & InNumFormat(IsValidNumStr) & ") "
            Else
                sqlStr = "insert into ProductMain (ClassID,Barcode,MyName,Brand,Model,Standard,PackageNum,Unit,StoreNum,NormalStoreNum,PriceIn,PriceWholeSale,PriceWholeSale2,PriceWholeSale3,PriceOut,PriceOutVip,MyDescribe,RecordTime,IsValid) values(" & InNumFormat(ClassIDNumStr) & ",'" & InStringFormat(BarcodeTextBox.Text) & "','" & InStringFormat(NameTextBox.Text) & "','" & InStringFormat(BrandTextBox.Text) & "','" & InStringFormat(ModelTextBox.Text) & "','" & InStringFormat(StandardTextBox.Text) & "'," & InNumFormat(PackageNumTextBox.Text) & ",'" & InStringFormat(UnitComboBox.Text) & "'," & InNumFormat(StoreNumTextBox.Text) & "," & InNumFormat(NormalStoreNumTextBox.Text) & "," & InNumFormat(PriceInTextBox.Text) & "," & InNumFormat(PriceWholeSaleTextBox.Text) & "," & InNumFormat(PriceWholeSaleTextBox2.Text) & "," & InNumFormat(PriceWholeSaleTextBox3.Text) & "," & InNumFormat(PriceOutTextBox.Text) & "," & InNumFormat(PriceOutVipTextBox.Text) & ",'" & InStringFormat(DescribeTextBox.Text) & "',Now()," & InNumFormat(IsValidNumStr) & ") "
            End If

        ElseIf buttonMode = "Change" Then

            ' Excluding the product's own ID lets an update keep its current barcode while still
            ' refusing a barcode held by another product.
            sqlCheckStr = "select * From ProductMain where Barcode='" & InStringFormat(BarcodeTextBox.Text) & "' And ID <> " & InNumFormat(IDTextBox.Text) & ""
            ' RecordTime is not updated, so the original entry time is kept.
            sqlStr = "update ProductMain set Barcode='" & InStringFormat(BarcodeTextBox.Text) & "',MyName='" & InStringFormat(NameTextBox.Text) & "'" & ClassIDStr & ",Brand='" & InStringFormat(BrandTextBox.Text) & "',Model='" & InStringFormat(ModelTextBox.Text) & "',Standard='" & InStringFormat(StandardTextBox.Text) & "',PackageNum=" & InNumFormat(PackageNumTextBox.Text) & ",Unit='" & InStringFormat(UnitComboBox.Text) & "',StoreNum=" & InNumFormat(StoreNumTextBox.Text) & ",NormalStoreNum=" & InNumFormat(NormalStoreNumTextBox.Text) & ",PriceIn=" & InNumFormat(PriceInTextBox.Text) & ",PriceWholeSale=" & InNumFormat(PriceWholeSaleTextBox.Text) & ",PriceWholeSale2=" & InNumFormat(PriceWholeSaleTextBox2.Text) & ",PriceWholeSale3=" & InNumFormat(PriceWholeSaleTextBox3.Text) & ",PriceOut=" & InNumFormat(PriceOutTextBox.Text) & ",PriceOutVip=" & InNumFormat(PriceOutVipTextBox.Text) & ",MyDescribe='" & InStringFormat(DescribeTextBox.Text) & "'" & IsValidStr & " where ID=" & InNumFormat(IDTextBox.Text) & ""
        Else
            ' This branch is reached when buttonMode is Nothing or "Delete", meaning neither Add
            ' nor Change preceded this submission.
            MsgBox("请选择一个操作")
            Exit Sub
        End If

        MyclassData = New ClassData
        If MyclassData.OpenDB = True Then
            Dim MyDatareader As OleDbDataReader
            MyDatareader = MyclassData.GetDataReader(sqlCheckStr)
            ' Any returned row means the barcode is already taken. The reader and the connection
            ' are both closed before leaving.
            If MyDatareader.Read Then
                '查询成功说明码已存在
                MyDatareader.Close()
                MyclassData.CloseDB()
                MsgBox("条码已经存在！请重新输入！")
                Exit Sub
            End If
            ' The reader is closed first so that the write does not run while the reader still
            ' holds the connection.
            MyDatareader.Close()
            If MyclassData.ExecuteCommand(sqlStr) Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
            End If

            '更新树状图 
            ClassTreeView.Nodes.Clear()
            ' The tree is rebuilt whether the command succeeded or failed. Its nodes hold only
            ' categories, so a changed product appears in the grid when a category is selected
            ' again.
            Call LoadClassTreeView("select * from ProductClass where ParentID=0", Nothing)
            MyclassData.CloseDB()
        End If

        ' With the mode cleared and Submit disabled, the next submission must go through Add or
        ' Change again.
        buttonMode = Nothing
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""
        SubmitButton.Enabled = False

    End Sub

    '删除按钮
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click


        '特殊情况检测
        If MessageBox.Show("确定删除该数据？注意！", "注意", MessageBoxButtons.OKCancel, _
        MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
            Exit Sub
        End If

        ' The confirmation comes before this check, so with no product loaded the user confirms
        ' first and is then told to pick one.
        If IDTextBox.Text = "" Or IDTextBox.Text = Nothing Then
            MsgBox("请选择一个产品！")
            Exit Sub
        End If

        '正常情况
        Dim sqlStr As String
        ' Only the ProductMain row is removed; categories are left untouched.
        sqlStr = "Delete From ProductMain where ID=" & InNumFormat(IDTextBox.Text) & " "
        Dim Kfclass As New ClassData
        If Kfclass.OpenDB = True Then
            If Kfclass.ExecuteCommand(sqlStr) Then
                MsgBox("删除成功!")
            Else
                MsgBox("删除失败!")
            End If
            Kfclass.CloseDB()
        End If


        ' With the mode set to "Delete", a later Submit reaches the "choose an operation" message
        ' instead of repeating an insert or update.
        buttonMode = "Delete"
        ClassComboBox.Items.Clear()
        ClassComboBox.Text = ""

        '删除成功后初始化
        IDTextBox.Text = ""
        ' The fields are reset whether or not the delete succeeded. The defaults are package count
        ' and stock values of "0" and unit "个".
        BarcodeTextBox.Text = ""
        NameTextBox.Text = ""
        BrandTextBox.Text = ""
        ModelTextBox.Text = ""
        StandardTextBox.Text = ""
        PackageNumTextBox.Text = "0"
        UnitComboBox.Text = "个"
        StoreNumTextBox.Text = "0"
        NormalStoreNumTextBox.Text = "0"
        PriceInTextBox.Text = ""
        PriceWholeSaleTextBox.Text = ""
        PriceWholeSaleTextBox2.Text = ""
        PriceWholeSaleTextBox3.Text = ""
        PriceOutTextBox.Text = ""
        PriceOutVipTextBox.Text = ""
        DescribeTextBox.Text = ""
        IsValidCheckBox.Checked = True

        SubmitButton.Enabled = False

    End Sub


End Class
