Imports System.Reflection

''' <summary>
''' The list prints and PrintDataTable, each through the windows as the program opens them, onto
''' the default printer (CUPS's PDF printer), read back from the PDF with pdftotext.
''' </summary>
Public Class PrintTests
    ''' <summary>
    ''' Year the list numbers carry, read once when the test object is built; the expected numbers
    ''' take the form I-yyyy-00000001 or O-yyyy-00000001.
    ''' </summary>
    Private ReadOnly Year As String = Now.ToString("yyyy")

    ''' <summary>
    ''' Each test starts from Ui.Fresh and adds class 饮料 with two products. 6901 可乐 is bought at 2.5
    ''' and sold at 3.5, and 6902 雪碧 is bought at 2 and sold at 3, each with 100 in stock. A list
    ''' with one of each therefore comes to 2.5 + 2 = 4.50 going in and 3.5 + 3 = 6.50 going out.
    ''' </summary>
    Public Sub New()
        Ui.Fresh()
        Dim Db As New CydeVik.ClassData
        Db.OpenDB()
        Db.ExecuteCommand("insert into ProductClass (ClassName,ParentID) values ('饮料',0)")
        Db.ExecuteCommand("insert into ProductMain (Barcode,ClassID,MyName,Brand,Model,Standard,MyDescribe,Unit,PriceIn,PriceOut,StoreNum,RecordTime,IsValid) values ('6901',1,'可乐','百事','罐装','330ml','','瓶',2.5,3.5,100,Now(),1)")
        Db.ExecuteCommand("insert into ProductMain (Barcode,ClassID,MyName,Brand,Model,Standard,MyDescribe,Unit,PriceIn,PriceOut,StoreNum,RecordTime,IsValid) values ('6902',1,'雪碧','可口','瓶装','500ml','','瓶',2,3,100,Now(),1)")
        Db.CloseDB()
    End Sub

    ''' <summary>
    ''' Runs the action, accepting the print dialog it shows (if Dialog), and returns the text of the one PDF
    ''' the printer wrote, with runs of white space made single spaces.
    ''' </summary>
    Private Function Printed(ByVal Action As Action, Optional ByVal Answers As String = "OK,Yes,确定,是", Optional ByVal Dialog As Boolean = True) As String
        ' The PDF printer is expected to write into the PDF folder under the user's home; creating
        ' the folder lets the first listing succeed even before anything has been printed.
        Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(Folder)
        ' PDFs already present are excluded later, so a file left by an earlier test is never read
        ' as this action's output.
        Dim Before As String() = IO.Directory.GetFiles(Folder, "*.pdf")
        Dim Dialogs As Integer = 0
        ' The handler recognises the print dialog by its runtime type name, counts it and clicks
        ' its accept button; it returns False for every other form.
        Ui.Answering(Action, Answers, Function(f)
                                          If f.GetType.FullName <> "System.Windows.Forms.CommonDialog+DialogForm" Then Return False
                                          Dialogs += 1
                                          CType(f.AcceptButton, Button).PerformClick()
                                          Return True
                                      End Function)
        ' A print from a list or records window must show exactly one print dialog, while
        ' PrintDataTable passes Dialog:=False and must show none.
        Assert.Equal(If(Dialog, 1, 0), Dialogs)
        ' Polls every 250 ms for up to 60 seconds. A new PDF alone is not enough, because lpstat
        ' -o must also print nothing, meaning no job is still queued, so the file is read only
        ' once the printer has finished it.
        Dim Until As Date = Now.AddSeconds(60)
        Do
            Threading.Thread.Sleep(250)
            Dim NewFiles As String() = IO.Directory.GetFiles(Folder, "*.pdf").Except(Before).ToArray
            If NewFiles.Length > 0 AndAlso Run("lpstat", "-o") = "" Then
                ' Exactly one new PDF is allowed, so an action that printed twice fails here.
                Assert.Single(NewFiles)
                ' pdftotext -raw writes the text in content order to standard output (the trailing
                ' -). Collapsing every run of white space to one space lets the asserts match
                ' cells separated by single spaces, as in " 可乐 饮料 ".
                Return Text.RegularExpressions.Regex.Replace(Run("pdftotext", "-raw """ & NewFiles(0) & """ -"), "\s+", " ")
            End If
        Loop While Now < Until
        Throw New TimeoutException("no PDF came out of the printer")
    End Function

    ''' <summary>
    ''' Starts the program without the shell so its output can be redirected, and returns the
    ''' trimmed standard output, which is empty when the program prints nothing.
    ''' </summary>
    Private Shared Function Run(ByVal Program As String, ByVal Arguments As String) As String
        Dim Info As New ProcessStartInfo(Program, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Process = Process.Start(Info)
            ' Reading the output to the end before WaitForExit keeps a process with a lot of
            ' output from blocking on a full pipe.
            Dim Output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Output.Trim
        End Using
    End Function

    ''' <summary>Types a barcode into the list window's barcode box and presses Enter.</summary>
    Private Shared Sub Scan(ByVal Box As TextBox, ByVal Barcode As String)
        Box.Text = Barcode
        ' ChrW(13) is the carriage return that the Enter key produces in KeyPress.
        Press(Box, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Shared Sub Press(ByVal Target As Control, ByVal Handler As String, ByVal Args As EventArgs)
        ' OnKeyPress and OnKeyUp are protected, so they are reached by reflection on Control;
        ' invoking the virtual method still runs any override in the window or box.
        GetType(Control).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    Private Shared Function Opened(ByVal Open As Func(Of CydeVik.MainManage, Object), ByVal Window As Func(Of Form)) As Form
        ' Signs in, then clicks the button or menu item the caller picks from the main window,
        ' late bound since the picker returns Object; Window then returns the form that the click
        ' opened.
        Dim Main = Ui.SignIn("admin", "123")
        Ui.Answering(Sub() Open(Main).PerformClick())
        Return Window()
    End Function

    ''' <summary>The window's control of that name.</summary>
    Private Shared Function Part(ByVal Form As Form, ByVal Name As String) As Object
        ' Searches nested containers too, and Single throws unless exactly one control has the
        ' name.
        Return Form.Controls.Find(Name, True).Single
    End Function

    ''' <summary>Opens a list window from the main window and scans both products into it.</summary>
    Private Shared Function Listed(ByVal Open As Func(Of CydeVik.MainManage, Object), ByVal Window As Func(Of Form)) As Form
        Dim Form = Opened(Open, Window)
        Ui.Answering(Sub()
                         ' 6901 is scanned before 6902, so 可乐 is the first line of the list.
                         Scan(Part(Form, "ByBarcodeTextBox"), "6901")
                         Scan(Part(Form, "ByBarcodeTextBox"), "6902")
                     End Sub)
        Return Form
    End Function

    Private Function StockIn() As CydeVik.ProductIn
        ' Listed returns a Form, which is narrowed to ProductIn on return.
        Return Listed(Function(m) m.ProductInButton, Function() CydeVik.My.Forms.ProductIn)
    End Function

    Private Function StockOut() As CydeVik.ProductOut
        Return Listed(Function(m) m.ProductOutButton, Function() CydeVik.My.Forms.ProductOut)
    End Function

    ''' <summary>Stores the records, shows them all in their records window and prints them.</summary>
    Private Function RecordsPrinted(ByVal Records As String(), ByVal Open As Func(Of CydeVik.MainManage, Object), ByVal Window As Func(Of Form)) As String
        Dim Db As New CydeVik.ClassData
        Db.OpenDB()
        For Each Record As String In Records
            Db.ExecuteCommand(Record)
        Next
        Db.CloseDB()
        Dim Form = Opened(Open, Window)
        ' Unchecking the date filter lets Show list the stored records whatever their RecordTime.
        Part(Form, "ByDateCheckBox").Checked = False
        Ui.Answering(Sub() Part(Form, "ShowButton").PerformClick())
        Return Printed(Sub() Part(Form, "PrintButton").PerformClick())
    End Function

    ''' <summary>The title, list number, both products and the totals with their capital amount.</summary>
    Private Shared Sub AssertPage(ByVal Page As String, ByVal Title As String, ByVal ListNumber As String, ByVal Totals As String)
        ' Printed has already collapsed white space, so every expected string uses single spaces;
        ' each product line is matched as name, class, brand, model and standard, in that order.
        Assert.Contains("ZS8进销存管理系统" & Title, Page)
        Assert.Contains("单号：" & ListNumber, Page)
        Assert.Contains(" 可乐 饮料 百事 罐装 330ml ", Page)
        Assert.Contains(" 雪碧 饮料 可口 瓶装 500ml ", Page)
        Assert.Contains(Totals, Page)
    End Sub

    <Fact>
    Public Sub StockInListPrintsFromItsButton()
        Dim Form = StockIn()
        ' Before saving, the list number prints with underscores in place of its eight digits.
        AssertPage(Printed(Sub() Form.PrintButton.PerformClick()), "入库单", "I-" & Year & "-________", "共 2 种 2 件 总价格为 ￥4.50 元 大写：肆元伍角")
    End Sub

    <Fact>
    Public Sub StockInListPrintsAfterItsSave()
        Dim Form = StockIn()
        ' Saving asks whether to print, and the printout carries the number the save assigned, the
        ' first of the year. Skip(2) passes over the first two recorded messages, leaving the four
        ' raised by the save.
        AssertPage(Printed(Sub() Form.InSubmitButton.PerformClick(), "OK,Yes,确定"), "入库单", "I-" & Year & "-00000001", "共 2 种 2 件 总价格为 ￥4.50 元 大写：肆元伍角")
        Assert.Equal({"确定入库？！", "入库成功！", "是否打印入库单？", "单号：I-" & Year & "-00000001 入库完成！" & vbLf & "是否清空当前入库表商品并进行下一单？"}, Ui.Messages.Skip(2))
    End Sub

    <Fact>
    Public Sub F7SavesPrintsAndClearsTheStockInList()
        Dim Form = StockIn()
        ' F7 on the window saves, prints through one print dialog and then empties the list grid.
        AssertPage(Printed(Sub() Press(Form, "OnKeyUp", New KeyEventArgs(Keys.F7))), "入库单", "I-" & Year & "-00000001", "共 2 种 2 件 总价格为 ￥4.50 元 大写：肆元伍角")
        Assert.Equal("入库并发送打印成功！", Ui.Messages.Last)
        Assert.Equal(0, Form.ProductInDataGridView.Rows.Count)
    End Sub

    <Fact>
    Public Sub StockOutListPrintsFromItsButton()
        Dim Form = StockOut()
        ' Stock-out totals use the selling prices: 3.5 + 3 = 6.50.
        AssertPage(Printed(Sub() Form.PrintButton.PerformClick()), "出库单", "O-" & Year & "-________", "共 2 种 2 件 总价格为 ￥6.50 元 大写：陆元伍角")
    End Sub

    <Fact>
    Public Sub StockOutListPrintsAfterItsSave()
        Dim Form = StockOut()
        AssertPage(Printed(Sub() Form.OutSubmitButton.PerformClick(), "OK,Yes,确定"), "出库单", "O-" & Year & "-00000001", "共 2 种 2 件 总价格为 ￥6.50 元 大写：陆元伍角")
        Assert.Equal({"确定出库？！", "出库成功！", "是否打印出库单？", "单号：O-" & Year & "-00000001 出库完成！" & vbLf & "是否清空当前出库表商品并进行下一单？"}, Ui.Messages.Skip(2))
    End Sub

    <Fact>
    Public Sub F8SavesPrintsAndClearsTheStockOutList()
        Dim Form = StockOut()
        ' F8 does for the stock-out window what F7 does for stock in.
        AssertPage(Printed(Sub() Press(Form, "OnKeyUp", New KeyEventArgs(Keys.F8))), "出库单", "O-" & Year & "-00000001", "共 2 种 2 件 总价格为 ￥6.50 元 大写：陆元伍角")
        Assert.Equal("出库并发送打印成功！", Ui.Messages.Last)
        Assert.Equal(0, Form.ProductOutDataGridView.Rows.Count)
    End Sub

    <Fact>
    Public Sub StockInRecordsPrint()
        ' Header 1 holds 可乐 x4 at 2.5 and 雪碧 x1 at 2, giving 2 kinds, 5 items and 4 × 2.5 + 1 × 2
        ' = 12.00; the records window prints the list number with underscores.
        Dim Page = RecordsPrinted({"insert into ProductInList (CreatorID,SupplierID,RecordTime) values (1,1,Now())",
                                   "insert into ProductIn (ProductID,InPrice,InNum,ProductInListID,RecordTime,IsValid,MyDescribe) values (1,2.5,4,1,Now(),1,'')",
                                   "insert into ProductIn (ProductID,InPrice,InNum,ProductInListID,RecordTime,IsValid,MyDescribe) values (2,2,1,1,Now(),1,'')"},
                                  Function(m) m.ProductInManageToolStripMenuItem, Function() CydeVik.My.Forms.ProductInManage)
        AssertPage(Page, "入库单", "I-" & Year & "-________", "共 2 种 5 件 总价格为 ￥12.00 元 大写：壹拾贰元")
    End Sub

    <Fact>
    Public Sub StockOutRecordsPrint()
        ' 可乐 x2 at 3.5 and 雪碧 x3 at 3 come to 7 + 9 = 16.00 for 5 items.
        Dim Page = RecordsPrinted({"insert into ProductOutList (CreatorID,SellerID,RecordTime) values (1,1,Now())",
                                   "insert into ProductOut (ProductID,OutPrice,OutNum,ProductOutListID,RecordTime,IsValid,MyDescribe) values (1,3.5,2,1,Now(),1,'')",
                                   "insert into ProductOut (ProductID,OutPrice,OutNum,ProductOutListID,RecordTime,IsValid,MyDescribe) values (2,3,3,1,Now(),1,'')"},
                                  Function(m) m.ProductOutManageToolStripMenuItem, Function() CydeVik.My.Forms.ProductOutManage)
        AssertPage(Page, "出库单", "O-" & Year & "-________", "共 2 种 5 件 总价格为 ￥16.00 元 大写：壹拾陆元")
    End Sub

    <Fact>
    Public Sub PrintDataTablePrintsTheColumnNamesAndRows()
        Dim Db As New CydeVik.ClassData
        Db.OpenDB()
        ' A single record whose ProductOutListID of 7 matches no header row; the printed table
        ' shows it exactly as stored.
        Db.ExecuteCommand("insert into ProductOut (ProductID,OutPrice,OutNum,ProductOutListID,RecordTime,IsValid,MyDescribe) values (1,3.5,2,7,Now(),1,'赠品')")
        Db.CloseDB()
        Ui.SignIn("admin", "123")
        Dim Form = CydeVik.My.Forms.PrintForm3
        Ui.Answering(Sub() Form.Show())
        ' PrintForm3's button prints the table without any print dialog, hence Dialog:=False.
        Dim Page = Printed(Sub() Form.Button1.PerformClick(), Dialog:=False)
        Assert.Contains("ID ProductID OutPrice OutNum ProductOutListID RecordTime IsValid MyDescribe", Page)
        ' RecordTime is matched by pattern rather than by value, since it is the insert time and
        ' is printed in year/month/day form.
        Assert.Matches("1 1 3.5 2 7 \d{4}/\d{1,2}/\d{1,2} \d{1,2}:\d{2}:\d{2} 1 赠品", Page)
    End Sub

    <Fact>
    Public Sub PortPrintStopsWhenThePortDoesNotOpen()
        ' Nothing is read back from the printer here; the check is that the print stops after
        ' exactly two messages, the first of them "star Print".
        Dim Form = CydeVik.My.Forms.PrintForm5
        Ui.Answering(Sub() Form.Show())
        Ui.Answering(Sub() Form.Button1.PerformClick())
        Assert.Equal(2, Ui.Messages.Count)
        Assert.Equal("star Print", Ui.Messages(0))
    End Sub
End Class
