''' <summary>
''' Edits a shared text value kept in Modcon. Loading copies it into the text box. OK writes the box
''' back and sets IsProductAccessDescribe to True. Cancel leaves the value unchanged and sets the
''' flag to False.
''' </summary>
Public Class ProductAccessDescribe

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Modcon.ProductAccessDescribe = ProductAccessDescribeTextBox.Text
        IsProductAccessDescribe = True
        Me.Close()
    End Sub

    Private Sub ProductAccessDescribe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Load event is raised by the form itself, so sender is this form and the IME mode
        ' applies to it.
        sender.ImeMode = ImeMode.OnHalf
        ProductAccessDescribeTextBox.Text = Modcon.ProductAccessDescribe
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        IsProductAccessDescribe = False
        Me.Close()
    End Sub
End Class
