' Totals the outgoing products listed in the grid and saves them to the database as one list
' record plus one detail row per grid row. ProductCount reads price from column 4 and quantity
' from column 5, writes each line total to column 7 and fills the summary label.
' ProductOutDatabase resolves the seller and creator IDs and inserts the list record. It then
' reads that record's identity to build PLID and link each detail insert, and lowers
' ProductMain.StoreNum by each row's quantity.
Imports System.Data.OleDb
Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    Sub ProductCount()
        Dim Row As Integer
        Dim RowCount As Integer
        Dim TotalNum As Double

        ' TotalPrice is a class-level field, so it is reset here to stop repeated calls from
        ' accumulating; rows 2.5×4 and 10×1 give TotalPrice 20 and TotalNum 5.
        TotalPrice = 0.0
        TotalNum = 0.0
        RowCount = ProductOutDataGridView.Rows.Count
        For Row = 0 To RowCount - 1
            ' The cell strings are multiplied through Visual Basic's implicit string-to-number
            ' conversion.
            TotalPrice = TotalPrice + ProductOutDataGridView.Rows(Row).Cells(4).Value.ToString * ProductOutDataGridView.Rows(Row).Cells(5).Value.ToString
            TotalNum = TotalNum + ProductOutDataGridView.Rows(Row).Cells(5).Value.ToString
            ProductOutDataGridView.Rows(Row).Cells(7).Value = ProductOutDataGridView.Rows(Row).Cells(4).Value.ToString * ProductOutDataGridView.Rows(Row).Cells(5).Value.ToString
        Next
        ' The label shows the row count, total quantity and formatted total, followed by
        ' CapitalRMB's text for the same total.
        ProductCountLabel.Text = "共 " & RowCount & " 种  " & TotalNum & " 件    总价格为 " & TotalPrice.ToString("￥#,##0.00") & " 元  大写：" & CapitalRMB(TotalPrice)
    End Sub

    Function ProductOutDatabase() As Boolean
        Dim cde As ClassData
        Dim SQL As String
        Dim sr As OleDbDataReader
        Dim row As Integer
        Dim cell As Integer
        Dim SellerID As Integer
        Dim CreatorID As Integer
        Dim n As Integer

        ' The seller falls back to ID 1, and the creator to UserID, when nothing is selected or
        ' the entry is not an item.
        SellerID = 1
        If SellerComboBox.SelectedIndex <> -1 Then
            Dim myItem As item = TryCast(SellerComboBox.Items(SellerComboBox.SelectedIndex), item)
            If Not myItem Is Nothing Then
                SellerID = myItem.value
            End If
        End If

        CreatorID = UserID
        If CreatorComboBox.SelectedIndex <> -1 Then
            Dim myItem As item = TryCast(CreatorComboBox.Items(CreatorComboBox.SelectedIndex), item)
            If Not myItem Is Nothing Then
                CreatorID = myItem.value
                CreatorName = myItem.text.ToString
            End If
        End If

        cde = New ClassData
        If cde.OpenDB = True Then
            cell = ProductOutDataGridView.Columns.Count
            row = ProductOutDataGridView.Rows.Count
            ' An empty grid closes the connection and returns False before anything is inserted.
            If row <= 0 Then
                MsgBox("当前没有出库的商品！")
                cde.CloseDB()
                Return False
            End If
            ' The two SoftVersion branches differ only in the SQL expression used for the current
            ' time.
            If SoftVersion = True Then
                SQL = "insert into ProductOutList (CreatorID,SellerID,RecordTime) values(" & InNumFormat(CreatorID) & "," & InNumFormat(SellerID) & ",convert(varchar(100),getdate(),120)) "
            Else
                SQL = "insert into ProductOutList (CreatorID,SellerID,RecordTime) values(" & InNumFormat(CreatorID) & "," & InNumFormat(SellerID) & ",Now()) "
            End If
            cde.ExecuteCommand(SQL)

            '取最后插入项目
            SQL = "select @@IDENTITY as ID"
            ' @@IDENTITY gives the ID from the insert just run on this connection, so nothing may
            ' execute in between; n stays 0 if no row is read.
            sr = cde.GetDataReader(SQL)
            If sr.Read = True Then
                PLID = "O-" & Now.ToString("yyyy") & "-" & PLIDStringFormat(sr("ID"), 8)
                n = CInt(sr("ID"))
            End If
            sr.Close()

            ' The bound row - 1 is evaluated once, before row is reused as the loop counter.
            For row = 0 To row - 1
                If SoftVersion = True Then
                    ' Appending "" turns an empty cell into a string, and Mid keeps at most 50
                    ' characters of column 9.
                    SQL = "insert into ProductOut (ProductID,OutPrice,OutNum,ProductOutListID,RecordTime,IsValid,MyDescribe) values(" & InNumFormat(CInt(ProductOutDataGridView.Rows(row).Cells(0).Value.ToString)) & "," & InNumFormat(CDbl(ProductOutDataGridView.Rows(row).Cells(4).Value.ToString)) & "," & InNumFormat(CDbl(ProductOutDataGridView.Rows(row).Cells(5).Value.ToString)) & "," & InNumFormat(n) & ",getdate(),1,'" & InStringFormat(Mid(ProductOutDataGridView.Rows(row).Cells(9).Value & "", 1, 50)) & "') "
                Else
                    SQL = "insert into ProductOut (ProductID,OutPrice,OutNum,ProductOutListID,RecordTime,IsValid,MyDescribe) values(" & InNumFormat(CInt(ProductOutDataGridView.Rows(row).Cells(0).Value.ToString)) & "," & InNumFormat(CDbl(ProductOutDataGridView.Rows(row).Cells(4).Value.ToString)) & "," & InNumFormat(CDbl(ProductOutDataGridView.Rows(row).Cells(5).Value.ToString)) & "," & InNumFormat(n) & ",Now(),1,'" & InStringFormat(Mid(ProductOutDataGridView.Rows(row).Cells(9).Value & "", 1, 50)) & "') "
                End If
                cde.ExecuteCommand(SQL)

                '对库存进行操作
                SQL = "update ProductMain set StoreNum=StoreNum-" & InNumFormat(CDbl(ProductOutDataGridView.Rows(row).Cells(5).Value.ToString)) & " where ID=" & InNumFormat(CInt(ProductOutDataGridView.Rows(row).Cells(0).Value.ToString)) & ""
                cde.ExecuteCommand(SQL)
            Next row
            cde.CloseDB()
            Return True
        Else
            ' If OpenDB fails, nothing is written and False is returned.
            Return False
        End If
    End Function

End Class
