Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's windows as a user would: a fresh database and config.xml beside the runner,
''' and a timer that reads and answers the message boxes and dialogs that come up meanwhile.
''' </summary>
Public Module Ui
    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    Public ReadOnly StartupFolder As String = Application.StartupPath

    ''' <summary>
    ''' Puts the shipped ShopData.mdb beside the runner, removes config.xml and the forms
    ''' of the last test, and clears the messages.
    ''' </summary>
    Public Sub Fresh()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pristine", "ShopData.mdb"), IO.Path.Combine(StartupFolder, "ShopData.mdb"), True)
        IO.File.Delete(IO.Path.Combine(StartupFolder, "config.xml"))
        Messages.Clear()
        CydeVik.Modcon.SoftVersion = False
        CydeVik.Modcon.DatabaseConnect = False
    End Sub

    ''' <summary>
    ''' Runs an action while a timer answers what comes up: each message box is recorded and
    ''' answered by its button whose text starts with one of the answers (else its first
    ''' button); any other new form goes to onForm, which returns True when it is done with it.
    ''' Answers separated by ; go to the message boxes in turn, the last one to all that follow.
    ''' </summary>
    Public Sub Answering(ByVal Action As Action, Optional ByVal Answers As String = "OK,Yes,确定,是", Optional ByVal OnForm As Func(Of Form, Boolean) = Nothing)
        Dim Before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        Dim Done As New List(Of Form)
        Dim Turns() As String = Answers.Split(";"c), Turn As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If Before.Contains(f) Or Done.Contains(f) Or Not f.Visible Then Continue For
                                   If f.GetType.Name = "MessageBoxForm" Then
                                       Done.Add(f)
                                       Messages.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       Dim Buttons() As Button = f.GetType.GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                       Dim Said() As String = Turns(Math.Min(Turn, Turns.Length - 1)).Split(","c) : Turn += 1
                                       Dim Chosen = Buttons.Where(Function(b) b IsNot Nothing AndAlso Said.Any(Function(a) b.Text.StartsWith(a))).FirstOrDefault
                                       If Chosen Is Nothing Then Chosen = Buttons.First(Function(b) b IsNot Nothing)
                                       Chosen.PerformClick()
                                   ElseIf OnForm IsNot Nothing AndAlso OnForm(f) Then
                                       Done.Add(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            Action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Starts the program's Login window and signs in; returns the main window, or Nothing.
    ''' </summary>
    Public Function SignIn(ByVal Name As String, ByVal Password As String, Optional ByVal AsAdmin As Boolean = True) As CydeVik.MainManage
        Dim Login = CydeVik.My.Forms.Login
        Answering(Sub() Login.Show())
        If AsAdmin Then Login.ManageRadioButton.Checked = True Else Login.UserRadioButton.Checked = True
        Login.TextBox1.Text = Name
        Login.TextBox2.Text = Password
        Answering(Sub() Login.LoginButton.PerformClick())
        Return Application.OpenForms.OfType(Of CydeVik.MainManage).FirstOrDefault
    End Function

    ''' <summary>Lets the forms paint and handle what is queued.</summary>
    Public Sub Pump(Optional ByVal Milliseconds As Integer = 200)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Module
