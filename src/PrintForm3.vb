' Shows up to 80 rows of the ProductOut table in a grid and can send the same query's rows to
' PrintDataTable for printing. On load, and again on Button1, a ClassData connection is opened,
' the query result is bound to ProductDataGridView and the connection is closed. Button1 also
' fills a separate DataTable through an OleDb adapter for the same command and prints it before
' closing. ListviewToDatatable copies a ListView into a DataTable but is not called here.
Imports System.Data.OleDb

Public Class PrintForm3

    ''' <summary>
    ''' Creates one column per ListView header, named by the trimmed header text, then copies each
    ''' item's subitems into them in column order. Two headers that trim to the same text make
    ''' Columns.Add throw, and an item with fewer subitems than columns makes SubItems(ictint)
    ''' throw.
    ''' </summary>
    Public Function ListviewToDatatable(ByVal Listview1 As ListView)
        Dim Datatable1 As New DataTable()
        Dim dc As DataColumn
        Dim dr As DataRow
        Dim ictint, idaint As Integer
        For ictint = 0 To Listview1.Columns.Count - 1
            dc = New DataColumn
            dc.DataType = Type.GetType("System.Object")
            dc.ColumnName = Listview1.Columns(ictint).Text.Trim
            Datatable1.Columns.Add(dc)
        Next
        For idaint = 0 To Listview1.Items.Count - 1
            dr = Datatable1.NewRow
            For ictint = 0 To Listview1.Columns.Count - 1
                ' Cells are addressed by the trimmed header name, so this lookup must match the
                ' name given at column creation.
                dr(Listview1.Columns(ictint).Text.Trim) = Listview1.Items(idaint).SubItems(ictint).Text.ToString
            Next
            Datatable1.Rows.Add(dr)
        Next
        Return (Datatable1)
    End Function

    ''' <summary>
    ''' The adapter's select command decides the rows, and the table is returned under TableName
    ''' from a fresh DataSet; with no declared return type the result is typed Object.
    ''' </summary>
    Public Function DataBaseToDataTable(ByVal SqlDataAdapter1 As OleDbDataAdapter, ByVal TableName As String)

        Dim Datatable1 As New DataTable()
        Dim DataSet1 As DataSet
        DataSet1 = New DataSet
        DataSet1.Clear()
        SqlDataAdapter1.Fill(DataSet1, TableName)
        Datatable1 = DataSet1.Tables(TableName)
        Return Datatable1

    End Function

    ''' <summary>
    ''' Nothing happens unless OpenDB returns True.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myDataProduct As New ClassData

        Dim cmdString As Object = "select top 80 *  from ProductOut"

        If myDataProduct.OpenDB() = True Then
            Dim myDataSetLook As DataSet = myDataProduct.GetDataSet(cmdString, "ProductShow") '产品表 '将产品的销售信息表，装入dataset

            ProductDataGridView.DataSource = myDataSetLook.Tables("ProductShow").DefaultView
            Dim MyDataAdapter As OleDbDataAdapter = myDataProduct.GetDataAdapter(cmdString)

            ' The query runs a second time here, so the printed rows come from this fill rather
            ' than from the grid's DataSet.
            Dim myPrintDataTable As New PrintDataTable(DataBaseToDataTable(MyDataAdapter, "ProductShow"))
            myPrintDataTable.Print()


            myDataProduct.CloseDB()

        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with the same query as Button1 but does not print.
    ''' </summary>
    Private Sub PrintForm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim myDataProduct As New ClassData

        Dim cmdString As Object = "select top 80 *  from ProductOut"

        If myDataProduct.OpenDB() = True Then
            Dim myDataSetLook As DataSet = myDataProduct.GetDataSet(cmdString, "ProductShow") '产品表 '将产品的销售信息表，装入dataset

            ProductDataGridView.DataSource = myDataSetLook.Tables("ProductShow").DefaultView
            myDataProduct.CloseDB()

        End If
    End Sub
End Class
