Imports System
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.OleDb
Imports System.Web
Imports System.Xml
Imports System.Xml.XPath

''' <summary>
''' Form that changes the logged-in user's password. It checks the three text boxes, verifies the
''' old password against the Manager table (for "admin") or the UserMain table (for everyone else),
''' then updates that same row. One ClassData connection is opened for both queries and is closed on
''' each exit path after it opens. When Modcon.IsConfig is False, a successful change also sets
''' IsConfig to "Yes" in config.xml and closes the form.
''' </summary>
Public Class PasswordManage

    Private Sub EditSubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSubmitButton.Click
        Dim ps As ClassData
        Dim rs As OleDbDataReader
        Dim tmpStr As String
        ' Checks run in order and stop at the first failure: a single quote in any box, then an
        ' empty new password, then a mismatch between the new password and its confirmation.
        If InStr(OldPasswordTextBox.Text.Trim, "'") >= 1 Or InStr(NewPasswordTextBox.Text.Trim, "'") >= 1 Or InStr(NewPasswordTextBox2.Text.Trim, "'") >= 1 Then
            MsgBox("不要包含单引号!", MsgBoxStyle.Information, "警告")
            Exit Sub

        ElseIf NewPasswordTextBox.Text.Trim = "" Or NewPasswordTextBox.Text.Trim = Nothing Then
            MsgBox("新密码不能为空！", MsgBoxStyle.Information, "提示")
            Exit Sub
        ElseIf NewPasswordTextBox.Text.Trim <> NewPasswordTextBox2.Text.Trim Then
            MsgBox("新密码与确认密码不一致！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        ' The admin password is compared as a 16-length MD5 value, while UserMain passwords are
        ' compared as typed, so each query matches how its table stores the password.
        If Modcon.UserName = "admin" Then
            tmpStr = "select * From Manager where ID=" & ModFunction.InNumFormat(Modcon.UserID) & " and UserPassWord='" & ModFunction.MD5(Trim(ModFunction.InStringFormat(OldPasswordTextBox.Text.Trim)), 16) & "'"
        Else
            tmpStr = "select * From UserMain where ID=" & ModFunction.InNumFormat(Modcon.UserID) & " and UserPassWord='" & ModFunction.InStringFormat(OldPasswordTextBox.Text.Trim) & "'"
        End If

        ps = New ClassData

        If ps.OpenDB = True Then
            rs = ps.GetDataReader(tmpStr)

            ' A row means the ID and old password matched. With no row, the reader and connection
            ' are closed before leaving, so nothing is updated.
            If rs.Read = True Then

            Else
                MsgBox("旧密码不正确！", MsgBoxStyle.Information, "更改失败")
                rs.Close()
                ps.CloseDB()
                Exit Sub
            End If
            ' The reader is closed before ExecuteCommand reuses the same connection.
            rs.Close()

            ' The new password is stored in the same form the check above expects: hashed for
            ' admin, as typed otherwise.
            If Modcon.UserName = "admin" Then
                tmpStr = "update Manager set UserPassWord='" & ModFunction.MD5(ModFunction.InStringFormat(NewPasswordTextBox.Text.Trim), 16) & "' where ID=" & ModFunction.InNumFormat(Modcon.UserID) & " "
            Else
                tmpStr = "update UserMain set UserPassWord='" & ModFunction.InStringFormat(NewPasswordTextBox.Text.Trim) & "' where ID=" & ModFunction.InNumFormat(Modcon.UserID) & " "
            End If

            If ps.ExecuteCommand(tmpStr) = True Then
                MsgBox("SQL操作成功!")
            Else
                MsgBox("SQL操作失败!")
                ps.CloseDB()
                Exit Sub
            End If
            ps.CloseDB()
            Me.OldPasswordTextBox.Text = ""
            Me.NewPasswordTextBox.Text = ""
            Me.NewPasswordTextBox2.Text = ""

            If Modcon.IsConfig = False Then

                Dim filename As String
                Dim oDoc As New XmlDocument
                Dim settingNodes As XmlNodeList
                Dim tmpNode As XmlNode

                filename = Application.StartupPath & "\config.xml"

                ' A null resolver keeps Load from fetching external resources that config.xml
                ' might reference.
                oDoc.XmlResolver = Nothing

                If File.Exists(filename) Then

                    oDoc.Load(filename)

                    ' Only direct children of the Config root are scanned. If the file is missing,
                    ' nothing is written, but the form still closes.
                    settingNodes = oDoc.SelectSingleNode("Config").ChildNodes

                    For Each tmpNode In settingNodes

                        If tmpNode.Name = "IsConfig" Then
                            tmpNode.InnerText = Trim("Yes")
                        End If

                    Next

                    oDoc.Save(filename)
                End If
                Me.Close()

            End If
        End If
    End Sub

    Private Sub PasswordManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Here sender is the form itself, so this late-bound call sets the form's IME mode.
        sender.ImeMode = ImeMode.OnHalf
        Me.OldPasswordTextBox.Text = ""
        Me.NewPasswordTextBox.Text = ""
        Me.NewPasswordTextBox2.Text = ""
        Me.Text = "密码管理-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub
End Class
