' Runs a checkout dialog for an amount due, MoneyCount, and the amount the customer hands over.
' Each amount is shown as a number and through CapitalRMB, and the change is that amount minus
' MoneyCount. Load fills every display once. After that, each text change in the input box
' recomputes the input and change displays, while the KeyPress filter limits what can be typed.
Imports System.Text.RegularExpressions
Public Class MoneyCountForm

    Private Sub MoneyCountForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        sender.ImeMode = ImeMode.OnHalf
        Me.MoneyCountTextBox.ReadOnly = True
        Me.MoneyResultTextBox.ReadOnly = True
        '显示金额
        Me.MoneyCountTextBox.Text = MoneyCount.ToString("#,##0.00")
        Me.MoneyCountLabel.Text = CapitalRMB(MoneyCount)
        '显示输入金额
        Me.InPutMoneyTextBox.Text = (0)
        Me.InPutMoneyLabel.Text = CapitalRMB(InNumFormat(Me.InPutMoneyTextBox.Text))
        '显示找零金额
        Me.MoneyResultTextBox.Text = (InNumFormat(Me.InPutMoneyTextBox.Text) - MoneyCount).ToString("#,##0.00")
        Me.MoneyResultLabel.Text = CapitalRMB(InNumFormat(Me.InPutMoneyTextBox.Text) - MoneyCount)

        Me.InPutMoneyTextBox.Focus()
        Me.CancelButton = Me.CloseButton   '按下ESC能关闭窗口
        Me.Text = "金额结算(找零)-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub InPutMoneyTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles InPutMoneyTextBox.KeyPress
        ' Starts by rejecting the key, and only the branches below accept it.
        e.Handled = True
        ' For one character this pattern accepts a digit or '.', and Asc 8 is Backspace.
        If Regex.IsMatch(e.KeyChar, "^[0-9]|\.$") OrElse Asc(e.KeyChar) = 8 Then
            ' Rejects a second '.' and a '.' typed into empty text.
            If (e.KeyChar = "." And (InStr(sender.Text, ".") > 0 Or sender.Text = "")) Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        ElseIf (e.KeyChar = "-" And sender.Text = "") Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub InPutMoneyTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InPutMoneyTextBox.TextChanged
        '显示输入金额
        Me.InPutMoneyLabel.Text = CapitalRMB(InNumFormat(Me.InPutMoneyTextBox.Text))
        '显示找零金额
        Me.MoneyResultTextBox.Text = (InNumFormat(Me.InPutMoneyTextBox.Text) - MoneyCount).ToString("#,##0.00")
        Me.MoneyResultLabel.Text = CapitalRMB(InNumFormat(Me.InPutMoneyTextBox.Text) - MoneyCount)
    End Sub

    Private Sub MoneyCountForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
End Class
