''' <summary>
''' Shows the company contact details and print margins held in shared settings, and writes edits
''' back to the single Config row with ID 1. On load, the text boxes are filled from the shared
''' values. Saving is open only to users at level 0. The Edit button builds one UPDATE statement and
''' runs it through ClassData's open, execute and close calls. Only after that update succeeds are
''' the edited texts copied into the shared settings.
''' </summary>
Public Class Config

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Because this handler is for MyBase.Load, sender is the form itself, and its ImeMode is
        ' set through late binding.
        sender.ImeMode = ImeMode.OnHalf
        '打印信息
        CompanyNameTextBox.Text = Modcon.CompanyName
        ContactNameTextBox.Text = ContactName
        TelephoneTextBox.Text = Telephone
        FacsimileTextBox.Text = Facsimile
        MobileTelephoneTextBox.Text = MobileTelephone
        PostalCodeTextBox.Text = PostalCode
        AddressTextBox.Text = Address
        WebAddressTextBox.Text = WebAddress
        DescribeTextBox.Text = Describe
        MyNoteTextBox.Text = MyNote
        OtherInfoTextBox.Text = OtherInfo
        LeftMarginTextBox.Text = LeftMargin
        TopMarginTextBox.Text = TopMargin
        ' Any user level other than 0 can view the fields, but the save button is disabled.
        If UserLevel <> 0 Then EditButton.Enabled = False
        Me.Text = "公司信息配置-" + Modcon.CompanyName + "-" + Modcon.SoftInfo
    End Sub

    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        Dim data As New ClassData
        ' All thirteen columns are overwritten in one statement. Text fields go through
        ' InStringFormat and the margins through InNumFormat before concatenation. The Describe
        ' box maps to the MyDescribe column.
        Dim SqlStr As String = "update Config set CompanyName='" + InStringFormat(CompanyNameTextBox.Text) + "',ContactName='" + InStringFormat(ContactNameTextBox.Text) + "',Telephone='" + InStringFormat(TelephoneTextBox.Text) + "',Facsimile='" + InStringFormat(FacsimileTextBox.Text) + "',MobileTelephone='" + InStringFormat(MobileTelephoneTextBox.Text) + "',PostalCode='" + InStringFormat(PostalCodeTextBox.Text) + "',Address='" + InStringFormat(AddressTextBox.Text) + "',WebAddress='" + InStringFormat(WebAddressTextBox.Text) + "',MyDescribe='" + InStringFormat(DescribeTextBox.Text) + "',MyNote='" + InStringFormat(MyNoteTextBox.Text) + "',OtherInfo='" + InStringFormat(OtherInfoTextBox.Text) + "',LeftMargin='" & InNumFormat(LeftMarginTextBox.Text) & "',TopMargin='" & InNumFormat(TopMarginTextBox.Text) & "' where ID=1"
        ' If the connection cannot be opened, the handler exits without any message and the shared
        ' settings stay unchanged.
        If data.OpenDB = True Then
            If data.ExecuteCommand(SqlStr) = True Then
                MsgBox("操作成功!")
            Else
                MsgBox("操作失败!")
                ' The connection is closed before exiting so the shared settings below are not
                ' updated with unsaved text.
                data.CloseDB()
                Exit Sub
            End If
            data.CloseDB()
        Else
            Exit Sub
        End If
        ' The settings in use change only once they are saved. Same qualification as on load, so
        ' the form's own CompanyName property is not assigned.
        Modcon.CompanyName = CompanyNameTextBox.Text
        ContactName = ContactNameTextBox.Text
        Telephone = TelephoneTextBox.Text
        Facsimile = FacsimileTextBox.Text
        MobileTelephone = MobileTelephoneTextBox.Text
        PostalCode = PostalCodeTextBox.Text
        Address = AddressTextBox.Text
        WebAddress = WebAddressTextBox.Text
        Describe = DescribeTextBox.Text
        MyNote = MyNoteTextBox.Text
        OtherInfo = OtherInfoTextBox.Text
        ' The raw box text is stored here, while the database received the InNumFormat result of
        ' it.
        LeftMargin = LeftMarginTextBox.Text
        TopMargin = TopMarginTextBox.Text
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    '----------------------局部函数-------------------------
    Private Sub LeftMarginTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LeftMarginTextBox.KeyPress
        ' Only digits and Backspace get through. Setting Handled to True discards any other key,
        ' such as '-' or '.', so only whole non-negative numbers can be typed.
        If (Char.IsDigit(e.KeyChar)) Or e.KeyChar = ControlChars.Back Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
End Class
