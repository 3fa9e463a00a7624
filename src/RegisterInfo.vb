' Shows the registration state and the machine code, and checks a typed registration code against
' one built from the machine code. A match sets the shared IsRegister and RegisterCode values and
' stores the code in config.xml beside the executable. Each failed attempt raises TryRegisterNum,
' and after more than five failures the form closes.
Imports System.IO
Imports System.Xml

Public Class RegisterInfo

    Private Sub RegisterInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sender.ImeMode = Windows.Forms.ImeMode.OnHalf

        ' SoftVersion only selects which notice text is shown; the registered message below
        ' replaces it.
        If SoftVersion = True Then
            RegisterInfoLabel.Text = "您好，软件属于未注册状态，请联系客服购买注册码！" & Chr(10) & "联系方式：QQ123456789 手机：13900000000（王生）"
        Else
            RegisterInfoLabel.Text = "您好，免费版不要求注册！免费只为方便中小企业更方便管理" & Chr(10) & "仓库，此软件安全好用！" & Chr(10) & "免费版在打开软件时会有商机信息弹窗，谢谢支持与谅解。" & Chr(10) & "另外，可自由选择联系客服购买注册码去除商机信息弹窗。" & Chr(10) & "联系方式：QQ123456789 手机：13900000000（王生）"
        End If

        MachineCodeTextBox.Text = MachineCode
        RegisterCodeTextBox.Text = RegisterCode
        MachineCodeTextBox.ReadOnly = True

        If IsRegister = True Then
            RegisterCodeTextBox.ReadOnly = True
            RegisterButton.Enabled = False
            TryButton.Enabled = False
            RegisterInfoLabel.Text = "软件已注册，谢谢支持！"
        End If

        ' The attempt counter is shared, so reopening the form after more than five failures
        ' closes it again right away.
        If TryRegisterNum > 5 Then
            RegisterButton.Enabled = False
            Me.Close()
        End If

        Me.Text = "注册信息" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo

    End Sub

    Private Sub RigisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterButton.Click


        Dim Registerkey As String = Trim(RegisterCodeTextBox.Text) & "ZS8"

        Dim MyRegisterKey As String


        ' The expected code runs MachineCode through NoFormatRegisterCode, BuildRegisterCode and
        ' FormatRegisterCode. Both sides get the same suffix, so a match means the trimmed input
        ' equals the formatted built code.
        MyRegisterKey = FormatRegisterCode(BuildRegisterCode(NoFormatRegisterCode(MachineCode))) & "ZS8"


        If Registerkey = MyRegisterKey Then '匹配


            IsRegister = True
            RegisterCode = Trim(RegisterCodeTextBox.Text)
            Dim IsRegisterFile As String
            IsRegisterFile = Application.StartupPath & "\" & "config" & ".xml"

            Dim IsRegisterXml As New XmlDocument
            ' With no resolver, external resources referenced by the XML are not fetched while it
            ' loads.
            IsRegisterXml.XmlResolver = Nothing
            IsRegisterXml.Load(IsRegisterFile)

            If File.Exists(IsRegisterFile) = True Then

                Dim DoucNode As XmlNodeList
                ' Every direct child of Config named RegisterCode is overwritten. If there is
                ' none, the document is saved without the code.
                DoucNode = IsRegisterXml.SelectSingleNode("Config").ChildNodes
                For Each TempNode As XmlNode In DoucNode
                    If TempNode.Name = "RegisterCode" Then
                        TempNode.InnerText = Trim(RegisterCodeTextBox.Text)
                    End If
                Next

            End If

            IsRegisterXml.Save(IsRegisterFile)

            MsgBox("注册成功！谢谢您的支持！")

            Me.Close()

        Else

            ' The remaining count is shown before the increment: at 0 it says 5, and at 5 it says
            ' 0, then the counter becomes 6 and the form closes.
            MsgBox("注册失败！请输入正确的注册码或联系软件客服！" & Chr(10) & "你还可以再尝试：" & 5 - TryRegisterNum & " 次。") '提示

            TryRegisterNum += 1
            If TryRegisterNum > 5 Then
                Me.Close()
            End If

        End If

    End Sub

    Private Sub TryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TryButton.Click

        Me.Close()

    End Sub

End Class
