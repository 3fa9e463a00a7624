' Collects the price and quantity for one outbound product line, starting from the shared
' ProductAccess values, and writes the accepted values back to them. On submit it validates both
' fields, may ask for confirmation when stock would go negative, then hands off by
' ProductAccessState: 0 adds, 1 edits, 2 goes to ProductOutManage.SelectEdit.
Imports System.Text.RegularExpressions

Public Class ProductOutMsgbox

    Private Sub ProductOutMsgbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sender.ImeMode = Windows.Forms.ImeMode.OnHalf
        PriceOutTextBox.Text = ProductAccessPrice

        ' A new outbound entry (state 0) starts with quantity 1; the other states show the
        ' quantity already stored in ProductAccessNum.
        If ProductAccessState = 0 Then
            OutNumTextBox.Text = 1
        Else
            OutNumTextBox.Text = ProductAccessNum
        End If

        NameLabel.Text = ProductAccessName

    End Sub

    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click

        ' IsNumeric comes first and OrElse short-circuits, so the numeric comparison only runs on
        ' numeric text; a price of 0 passes, but an empty or non-numeric price does not.
        If Not IsNumeric(PriceOutTextBox.Text) OrElse PriceOutTextBox.Text = "" OrElse PriceOutTextBox.Text = Nothing OrElse PriceOutTextBox.Text < 0 Then

            MsgBox("价格不正确!")
            Exit Sub

        Else
            '产品出库价格
            ProductAccessPrice = PriceOutTextBox.Text

        End If

        ' Unlike the price, zero is rejected here, so the quantity must be strictly greater than
        ' 0.
        If Not IsNumeric(OutNumTextBox.Text) OrElse OutNumTextBox.Text = "" OrElse OutNumTextBox.Text = Nothing OrElse OutNumTextBox.Text <= 0 Then

            MsgBox("数量不正确!")
            Exit Sub

        Else
            '产品出库数量
            ProductAccessNum = OutNumTextBox.Text

        End If

        '只有在开单出货时，才弹出提示框
        If OutNumTextBox.Text > ProductAccessStoreNum And ProductAccessState = 0 Then
            ' Example: stock 3, quantity 5, state 0 shows this prompt; choosing Cancel leaves the
            ' dialog open, but the price and quantity above have already been written to the
            ' shared variables.
            If System.Windows.Forms.MessageBox.Show("出库数量大于库存,是否继续？", "注意", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If

        ' Any other state value just closes the dialog after the shared values are updated.
        If ProductAccessState = 0 Then
            ProductOut.AddProductOut()
        ElseIf ProductAccessState = 1 Then
            ProductOut.EditProductOut()
        ElseIf ProductAccessState = 2 Then
            ProductOutManage.SelectEdit()
        End If

        Me.Close()


    End Sub


    Private Sub CancleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancleButton.Click

        Me.Close()

    End Sub

    Private Sub PriceOutTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PriceOutTextBox.KeyPress

        ' Allows digits, '.' and backspace (Asc 8). A '.' is refused when the text is empty or
        ' already has one, so "12" can become "12.", but a second '.' is blocked; the check looks
        ' at the whole text, not the caret position.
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

    Private Sub OutNumTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OutNumTextBox.KeyPress


        ' Uses the same key rules as the price box, so a decimal quantity can be typed here.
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

End Class
