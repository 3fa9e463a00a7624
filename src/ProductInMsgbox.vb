Imports System.Text.RegularExpressions
''' <summary>
''' Edits the price and quantity of one product through shared ProductAccess values that are set
''' before the dialog opens. Load fills the boxes from those values. Submit checks both boxes,
''' writes them back, then calls ProductIn or ProductInManage according to ProductAccessState before
''' closing. The key handlers filter what can be typed into either box.
''' </summary>
Public Class ProductInMsgbox


    Private Sub ProductInMsgbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        sender.ImeMode = ImeMode.OnHalf
        PriceInTextBox.Text = ProductAccessPrice
        ' A new entry starts at quantity 1.
        If ProductAccessState = 0 Then
            InNumTextBox.Text = 1
        Else
            InNumTextBox.Text = ProductAccessNum
        End If

        NameLabel.Text = ProductAccessName
    End Sub

    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        'validations
        If Not IsNumeric(PriceInTextBox.Text) OrElse PriceInTextBox.Text = "" OrElse PriceInTextBox.Text = vbNullString OrElse PriceInTextBox.Text < 0 Then
            MsgBox("价格不正确!")
            Exit Sub
        End If
        ' Kept even if the quantity check below fails.
        ProductAccessPrice = PriceInTextBox.Text

        ' Unlike the price, zero is refused here. "0" fails, while "0.5" passes.
        If Not IsNumeric(InNumTextBox.Text) OrElse InNumTextBox.Text = "" OrElse InNumTextBox.Text = vbNullString OrElse InNumTextBox.Text <= 0 Then
            MsgBox("数量不正确!")
            Exit Sub
        End If
        ProductAccessNum = InNumTextBox.Text


        ' State 0 adds, 1 edits, 2 edits the selection; other values just close.
        If ProductAccessState = 0 Then
            ProductIn.AddProductIn()
        ElseIf ProductAccessState = 1 Then
            ProductIn.EditProductIn()
        ElseIf ProductAccessState = 2 Then
            ProductInManage.SelectEdit()
        End If

        ' The called routine reads the ProductAccess values written above, so they must be set
        ' before this point.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything back to the shared values.
    ''' </summary>
    Private Sub CancleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancleButton.Click
        Me.Close()
    End Sub

    Private Sub PriceInTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PriceInTextBox.KeyPress
        ' Only digits, a dot or backspace (code 8) get through.
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            ' A dot is refused in an empty box or one that has a dot already.
            If e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "") Then e.Handled = True Else e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same filter as the price box, so a quantity can still take one decimal point, as in
    ''' "2.5".
    ''' </summary>
    Private Sub InNumTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InNumTextBox.KeyPress
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            If e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "") Then e.Handled = True Else e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub PriceInTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriceInTextBox.TextChanged

    End Sub
End Class
