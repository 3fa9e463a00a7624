' Main panel of a shop stock program. On load it fills a user banner, hides admin-only tabs, menus
' and buttons when the role check fails, and copies the shop settings row of the Config table into
' module-level fields before building the window title. Buttons, menu items and the F1 to F3 keys
' open the other windows through their default form instances. Backup and restore take one of two
' paths chosen by SoftVersion: SQL Server BACKUP and RESTORE statements over ConnectString when it
' is True, or copying the ShopData.mdb file in the startup folder when it is False. Closing first
' closes the stock-in and stock-out windows and may offer a backup.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web

Public Class MainManage
    ''' <summary>
    ''' The desktop folder, computed once per form instance and used as the starting folder of both
    ''' the backup save dialog and the restore open dialog.
    ''' </summary>
    Dim strpath As String = Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)
    Private Sub MainManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String
        Dim dataread As OleDbDataReader
        Dim MyDBConnect As ClassData
        sender.ImeMode = Windows.Forms.ImeMode.OnHalf '输入法默认中文...
        ' The banner ends with "用户等级:" so that the branch below can append the level word; the
        ' label needs both parts to read as one line.
        UserInfoLabel.Text = "用户ID:" & Modcon.UserID & " 用户名:" & Modcon.UserName & " 真实姓名:" & Modcon.UserRealName & " 用户等级:"
        ' RoleCheck is called with the "MainManage" key both here and again below, so the banner
        ' word and the hidden controls always follow the same answer.
        If RoleCheck(Modcon.UserLevel, "MainManage") Then
            UserInfoLabel.Text &= "管理者"
        Else
            UserInfoLabel.Text &= "普通"
        End If

        ' When SoftVersion is False the program uses the local Access file, so there is no server
        ' connection to configure and both entry points to that dialog are hidden.
        If Modcon.SoftVersion = False Then
            DatabaseConfigToolStripMenuItem.Visible = False
            DatabaseConfigButton.Visible = False
        End If

        ' Non-admin users lose the whole user tab and top user menu plus every class, supplier,
        ' seller, user, backup, restore, config and register control. Because removal happens at
        ' load, the click handlers for these controls cannot be reached by such users through the
        ' UI.
        If RoleCheck(Modcon.UserLevel, "MainManage") = False Then
            ' TabPages and Items are looked up by control name, so renaming the tab page or menu
            ' item in the designer would make these lookups return Nothing.
            MainTabControl.TabPages.Remove(MainTabControl.TabPages("UserTabPage"))
            TopMenuStrip.Items.Remove(TopMenuStrip.Items("TopUserToolStripMenuItem"))
            ProductClassManageToolStripMenuItem.Visible = False
            DatabaseConfigToolStripMenuItem.Visible = False
            RegisterInfoToolStripMenuItem.Visible = False
            DataBaseBackupToolStripMenuItem.Visible = False
            DataBaseRevertToolStripMenuItem.Visible = False
            ConfigToolStripMenuItem.Visible = False
            ProductClassManageButton.Visible = False
            SupplierClassManageButton.Visible = False
            SupplierManageButton.Visible = False
            SellerClassManageButton.Visible = False
            SellerManageButton.Visible = False
            UserClassManageButton.Visible = False
            UserManageButton.Visible = False
            DataBaseBackupButton.Visible = False
            DataBaseRevertButton.Visible = False
            DatabaseConfigButton.Visible = False
            RegisterInfoButton.Visible = False
            ConfigButton.Visible = False
        End If

        ' The settings read only happens if OpenDB reports success; otherwise CompanyName keeps
        ' whatever value it already had, and the title below is still built from it.
        MyDBConnect = New ClassData
        If MyDBConnect.OpenDB Then

            '商店信息
            sql = "select * From Config where ID=1"

            dataread = MyDBConnect.GetDataReader(sql)
            '取出数据库中软件信息存入Modcon
            If dataread.Read Then
                ' Every column is turned into text with ToString, so a DBNull value becomes an
                ' empty string rather than raising. LeftMargin and TopMargin are stored from their
                ' text form too.
                Modcon.CompanyName = dataread("CompanyName").ToString
                ContactName = dataread("ContactName").ToString
                Telephone = dataread("Telephone").ToString
                Facsimile = dataread("Facsimile").ToString
                MobileTelephone = dataread("MobileTelephone").ToString
                PostalCode = dataread("PostalCode").ToString
                Address = dataread("Address").ToString
                WebAddress = dataread("WebAddress").ToString
                Describe = dataread("MyDescribe").ToString
                MyNote = dataread("MyNote").ToString
                OtherInfo = dataread("OtherInfo").ToString
                LeftMargin = dataread("LeftMargin").ToString
                TopMargin = dataread("TopMargin").ToString
            End If

            MyDBConnect.CloseDB()
        End If

        ' Window title is "主面板", the company name and SoftInfo joined by hyphens, so it shows the
        ' company read above.
        Me.Text = "主面板" & "-" & Modcon.CompanyName & "-" & Modcon.SoftInfo

        If IsRegister = False Then
            ' When the program is not registered, a browser process is started with the company
            ' name added as a query parameter. The name is URL-encoded with the GB2312 code page
            ' so that Chinese characters survive in the query string.
            System.Diagnostics.Process.Start("iexplore.exe", "http://www.drameza.example/Index.html?source=" & System.Web.HttpUtility.UrlEncode(Modcon.CompanyName, System.Text.Encoding.GetEncoding("GB2312")))
        End If

    End Sub

    ''' <summary>
    ''' Product, stock-in, stock-out and the two stock record windows open with Show, which is
    ''' modeless, so several of them can stay open beside this panel. The class, supplier, seller,
    ''' user, config, password, info and database config windows open with ShowDialog, which blocks
    ''' this panel until they close.
    ''' </summary>
    Private Sub ProductManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductManageButton.Click
        ProductManage.Show()

    End Sub

    Private Sub ProductClassManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductClassManageButton.Click
        ProductClassManage.ShowDialog()

    End Sub

    Private Sub SellerClassManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SellerClassManageButton.Click
        SellerClassManage.ShowDialog()

    End Sub

    Private Sub SellerManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SellerManageButton.Click
        SellerManage.ShowDialog()

    End Sub

    Private Sub ProductInButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductInButton.Click
        ProductIn.Show()

    End Sub

    Private Sub ProductOutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductOutButton.Click
        ProductOut.Show()

    End Sub

    Private Sub ConfigButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigButton.Click
        Config.ShowDialog()

    End Sub

    Private Sub PasswordManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordManageButton.Click
        PasswordManage.ShowDialog()

    End Sub

    Private Sub ProductOutManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductOutManageButton.Click
        ProductOutManage.Show()

    End Sub

    Private Sub UserClassManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserClassManageButton.Click
        UserClassManage.ShowDialog()

    End Sub

    Private Sub UserManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserManageButton.Click
        UserManage.ShowDialog()

    End Sub

    Private Sub SupplierClassManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierClassManageButton.Click
        SupplierClassManage.ShowDialog()

    End Sub

    Private Sub SupplierManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierManageButton.Click
        SupplierManage.ShowDialog()

    End Sub

    Private Sub ProductInManageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductInManageButton.Click
        ProductInManage.Show()

    End Sub

    Private Sub SoftInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoftInfoButton.Click
        SoftInfo.ShowDialog()

    End Sub

    Private Sub RegisterInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterInfoButton.Click
        RegisterInfo.ShowDialog()

    End Sub

    Private Sub DatabaseConfigButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseConfigButton.Click
        DatabaseConfig.ShowDialog()

    End Sub

    ''' <summary>
    ''' Each menu item below repeats the action of the matching button above. A change to how a
    ''' window opens must be made in both places, and for F1 to F3 also in the KeyUp handler.
    ''' </summary>
    Private Sub ProductInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductInToolStripMenuItem.Click
        ProductIn.Show()

    End Sub

    Private Sub ProductOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductOutToolStripMenuItem.Click
        ProductOut.Show()

    End Sub

    Private Sub ProductClassManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductClassManageToolStripMenuItem.Click
        ProductClassManage.ShowDialog()
    End Sub

    Private Sub ProductManageToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductManageToolStripMenuItem1.Click
        ProductManage.Show()

    End Sub

    Private Sub ProductInToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductInToolStripMenuItem2.Click
        ProductIn.Show()
    End Sub

    Private Sub ProductOutToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductOutToolStripMenuItem2.Click
        ProductOut.Show()
    End Sub

    Private Sub ProductInManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductInManageToolStripMenuItem.Click
        ProductInManage.Show()

    End Sub

    Private Sub ProductOutManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductOutManageToolStripMenuItem.Click
        ProductOutManage.Show()

    End Sub

    Private Sub SellerClassManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SellerClassManageToolStripMenuItem.Click
        SellerClassManage.ShowDialog()

    End Sub

    Private Sub SellerManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SellerManageToolStripMenuItem.Click
        SellerManage.ShowDialog()

    End Sub

    Private Sub SupplierClassManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierClassManageToolStripMenuItem.Click
        SupplierClassManage.ShowDialog()

    End Sub

    Private Sub SupplierManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierManageToolStripMenuItem.Click
        SupplierManage.ShowDialog()

    End Sub

    Private Sub UserClassManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserClassManageToolStripMenuItem.Click
        UserClassManage.ShowDialog()

    End Sub

    Private Sub UserManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserManageToolStripMenuItem.Click
        UserManage.ShowDialog()

    End Sub

    Private Sub ConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigToolStripMenuItem.Click
        Config.ShowDialog()

    End Sub

    Private Sub PasswordManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordManageToolStripMenuItem.Click
        PasswordManage.ShowDialog()

    End Sub

    Private Sub SoftInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoftInfoToolStripMenuItem.Click
        SoftInfo.ShowDialog()

    End Sub

    Private Sub RegisterInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterInfoToolStripMenuItem.Click
        RegisterInfo.ShowDialog()

    End Sub

    Private Sub DatabaseConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseConfigToolStripMenuItem.Click
        DatabaseConfig.ShowDialog()

    End Sub

    Private tabArea As Rectangle
    Private tabTextArea As RectangleF

    ''' <summary>
    ''' Runs only when the tab control's DrawMode is set to an owner-draw mode. Each tab gets a blue
    ''' outline, with its page text centered in black 9-point Arial. The tab rectangle is converted
    ''' to RectangleF for DrawString.
    ''' </summary>
    Private Sub MainTabControl_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MainTabControl.DrawItem
        tabArea = MainTabControl.GetTabRect(e.Index)
        tabTextArea = MainTabControl.GetTabRect(e.Index)

        Dim g As Graphics = e.Graphics
        Dim sf As New StringFormat()
        sf.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center
        ' The pen, font, brush and format are created on every paint and disposed at the end, so
        ' no GDI objects build up across the many repaints a tab control gets.
        Dim Rectanglepen As Pen = New Pen(Color.Blue)
        Dim Font1 As Font = New Font("Arial", 9)
        Dim Brush1 As SolidBrush = New SolidBrush(Color.Black)

        g.DrawRectangle(Rectanglepen, tabArea)
        g.DrawString(DirectCast(sender, TabControl).TabPages(e.Index).Text, Font1, Brush1, tabTextArea, sf)
        Rectanglepen.Dispose()
        Font1.Dispose()
        Brush1.Dispose()
        sf.Dispose()
    End Sub

    Private Sub TopMenuStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles TopMenuStrip.ItemClicked

    End Sub

    ''' <summary>
    ''' F1 to F3 work from any focused control because KeyPreview is set on the form. F3 opens
    ''' ProductManage modeless, as the menu and button do.
    ''' </summary>
    Private Sub MainManage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F1 Then
            ProductIn.Show()
        ElseIf e.KeyCode = Keys.F2 Then
            ProductOut.Show()
        ElseIf e.KeyCode = Keys.F3 Then
            ProductManage.Show()
        End If

    End Sub

    Private Sub DataBaseBackupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBaseBackupButton.Click
        DataBaseBackup()

    End Sub

    Private Sub DataBaseRevertButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBaseRevertButton.Click
        DataBaseRevert()

    End Sub

    Private Sub DataBaseBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBaseBackupToolStripMenuItem.Click
        DataBaseBackup()

    End Sub

    Private Sub DataBaseRevertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBaseRevertToolStripMenuItem.Click
        DataBaseRevert()

    End Sub

    ''' <summary>
    ''' Two backup paths. When SoftVersion is True, the server writes a .bak file through a
    ''' parameterized BACKUP DATABASE. Otherwise the Access file is copied. The Boolean return value
    ''' is never assigned, and callers ignore it.
    ''' </summary>
    Public Function DataBaseBackup() As Boolean
        If SoftVersion Then
            Dim bak_path As String = ""
            SaveFileDialog1.InitialDirectory = strpath
            SaveFileDialog1.Filter = "bak files (*.bak)|*.bak"
            SaveFileDialog1.FilterIndex = 2
            ' The suggested name is "ShopData" followed by a 14-digit timestamp made of year,
            ' month, day, hour, minute and second, so two backups taken in different seconds get
            ' different default names.
            SaveFileDialog1.FileName = "ShopData" + Format(Now, "yyyyMMddHHmmss")
            SaveFileDialog1.RestoreDirectory = True
            SaveFileDialog1.Title = "保存"
            If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then
                bak_path = SaveFileDialog1.FileName
            Else
                Exit Function
            End If

            ' SQL Server appends a new backup set to an existing file by default. Deleting the
            ' file first means the chosen .bak holds only this backup.
            If IO.File.Exists(bak_path) Then
                IO.File.Delete(bak_path)
            End If

            Dim Flag As Boolean = False

            ' 变量定义
            Dim sqlcon As System.Data.SqlClient.SqlConnection
            Dim sql As String
            Dim mycommand As System.Data.SqlClient.SqlCommand


            ' The statements run in master, so the command does not hold a session inside the
            ' database being backed up.
            sql = "USE MASTER;"
            '=========================== 开始备份数据库 ================================================
            sql &= "Backup DATABASE @DatabaseName TO DISK=@BakPath;"
            ' 界面连接（登录数据库）
            mycommand = New System.Data.SqlClient.SqlCommand
            sqlcon = New System.Data.SqlClient.SqlConnection

            sqlcon.ConnectionString = ConnectString
            mycommand.CommandText = sql
            mycommand.Parameters.AddWithValue("@DatabaseName", DatabaseName)
            ' The path goes to the server as a parameter, and the server resolves it on its own
            ' machine. The chosen file therefore has to be a location the SQL Server service can
            ' write to.
            mycommand.Parameters.AddWithValue("@BakPath", bak_path)
            mycommand.Connection = sqlcon

            Dim Wait = New frmWaiting
            Wait.Show()
            ' DoEvents lets the waiting form paint before ExecuteNonQuery blocks the UI thread for
            ' the rest of the backup.
            Application.DoEvents()

            Try
                sqlcon.Open()
                mycommand.ExecuteNonQuery()
                Flag = True
            Catch ex As Exception
                ' On any failure a new exception carrying the source and message is thrown to the
                ' caller after the Finally block below has closed the waiting form and released
                ' the connection and command.
                Throw New Exception("Error In ExecuteTransaction!!!(DataBaseClose)" & Chr(13) & Chr(10) & _
                        "Source:" & ex.Source.ToString & " Message:" & ex.Message.ToString)
            Finally
                Wait.Close()
                If Wait IsNot Nothing Then
                    Wait.Dispose()
                End If
                sqlcon.Close()
                sqlcon.Dispose()
                mycommand.Dispose()
            End Try

            If Flag Then
                MsgBox("备份成功！")
            Else
                MsgBox("备份失败！")
            End If

        Else
            Try
                SaveFileDialog1.InitialDirectory = strpath
                SaveFileDialog1.Filter = "mdb files (*.mdb)|*.mdb|bak files (*.bak)|*.bak"
                SaveFileDialog1.FilterIndex = 2
                SaveFileDialog1.FileName = "ShopData" + Format(Now, "yyyyMMddHHmmss")
                SaveFileDialog1.RestoreDirectory = True
                SaveFileDialog1.Title = "保存"
                If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then
                    ' The Access branch copies ShopData.mdb from the program's startup folder to
                    ' the chosen file name. Any exception, such as a missing source file, shows
                    ' the failure message instead of propagating. Cancelling the dialog does
                    ' nothing.
                    Dim filePath As String = System.Windows.Forms.Application.StartupPath & "\" & "ShopData.mdb"
                    FileCopy(filePath, SaveFileDialog1.FileName)
                    MsgBox("备份成功！")
                End If
            Catch ex As System.Exception
                MsgBox("备份失败！")
            End Try
        End If
    End Function

    ''' <summary>
    ''' Restore mirrors the backup branches. After a confirmation prompt, either a server RESTORE
    ''' runs from a chosen .bak file, or ShopData.mdb is overwritten with a chosen file. On success,
    ''' this form closes.
    ''' </summary>
    Public Function DataBaseRevert() As Boolean

        If SoftVersion Then
            Dim bak_path As String = ""
            OpenFileDialog1.InitialDirectory = strpath
            OpenFileDialog1.Filter = "bak files (*.bak)|*.bak"
            OpenFileDialog1.FilterIndex = 2
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.RestoreDirectory = True
            If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                ' The warning says that everything done after the backup was taken will be lost.
                ' Answering No leaves before any connection or file is touched.
                If MsgBox("该操作将丢失备份数据库以后的所有操作,继续操作吗?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Function
                Else
                    bak_path = OpenFileDialog1.FileName
                End If
            Else
                Exit Function
            End If

            Dim Flag As Boolean = False

            ' 变量定义
            Dim sqlcon As System.Data.SqlClient.SqlConnection
            Dim sql As String
            Dim mycommand As System.Data.SqlClient.SqlCommand

            sql = "USE MASTER;"
            '=========================== 开始还原数据库 ================================================

            Dim Wait = New frmWaiting

            ' 界面连接（登录数据库）
            mycommand = New System.Data.SqlClient.SqlCommand
            sqlcon = New System.Data.SqlClient.SqlConnection

            sqlcon.ConnectionString = ConnectString
            mycommand.Connection = sqlcon

            Wait.Show()
            Application.DoEvents()

            ' The three statements run in order on one connection. An exception in any of them
            ' skips the remaining ones and Flag stays False; the Catch then sets the database
            ' online again.
            Try
                ' ALTER DATABASE cannot take the name as a parameter, so the name is placed inside
                ' brackets with each "]" doubled; a name such as "a]b" becomes "[a]]b]" and stays
                ' one identifier. Setting the database OFFLINE with ROLLBACK IMMEDIATE ends other
                ' sessions, so the restore can get exclusive access.
                sql = " use master ALTER DATABASE [" & Replace(DatabaseName, "]", "]]") & "] SET OFFLINE WITH ROLLBACK IMMEDIATE"
                sqlcon.Open()
                mycommand.CommandText = sql
                mycommand.ExecuteNonQuery()

                ' WITH REPLACE lets the restore overwrite the existing database even when the
                ' backup set came from a database with another name or file layout.
                sql = "restore DATABASE @DatabaseName FROM DISK=@BakPath WITH REPLACE;"

                mycommand.CommandText = sql
                ' The parameters are added only here. They stay attached to the command for the
                ' SET ONLINE statement and for the one in the Catch, which ignore them.
                mycommand.Parameters.AddWithValue("@DatabaseName", DatabaseName)
                mycommand.Parameters.AddWithValue("@BakPath", bak_path)
                mycommand.ExecuteNonQuery()

                sql = "ALTER DATABASE [" & Replace(DatabaseName, "]", "]]") & "] SET ONLINE WITH ROLLBACK IMMEDIATE"
                mycommand.CommandText = sql
                mycommand.ExecuteNonQuery()

                Flag = True
            Catch ex As Exception
                ' A failed step must not leave the database offline.
                mycommand.CommandText = "ALTER DATABASE [" & Replace(DatabaseName, "]", "]]") & "] SET ONLINE WITH ROLLBACK IMMEDIATE"
                ' The online command is sent only if the connection opened. If Open itself failed,
                ' nothing was taken offline and there is no connection to use.
                If sqlcon.State = ConnectionState.Open Then mycommand.ExecuteNonQuery()
                Throw New Exception("Error In ExecuteTransaction!!!(DataBaseClose)" & Chr(13) & Chr(10) & _
                        "Source:" & ex.Source.ToString & " Message:" & ex.Message.ToString)
            Finally
                Wait.Close()
                If Wait IsNot Nothing Then
                    Wait.Dispose()
                End If
                sqlcon.Close()
                sqlcon.Dispose()
                mycommand.Dispose()
            End Try

            If Flag Then
                MsgBox("恢复完成，请重新启动程序！")
                ' Closing the panel raises FormClosing. For users who pass the role check, that
                ' handler asks whether to take a backup before exiting.
                Me.Close()
            Else
                MsgBox("还原失败！")
            End If
        Else
            Try
                OpenFileDialog1.InitialDirectory = strpath
                OpenFileDialog1.Filter = "mdb files (*.mdb)|*.mdb|bak files (*.bak)|*.bak"
                OpenFileDialog1.FilterIndex = 2
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.RestoreDirectory = True
                If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                    If MsgBox("该操作将丢失备份数据库以后的所有操作,继续操作吗?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Function
                    Else
                        Dim filePath As String = System.Windows.Forms.Application.StartupPath & "\" & "ShopData.mdb"
                        ' Before the live file is replaced, it is copied to a .bak named with the
                        ' current timestamp in the startup folder. This leaves the pre-restore
                        ' data on disk, because the second copy overwrites ShopData.mdb in place.
                        Dim filePath4bak As String = System.Windows.Forms.Application.StartupPath & "\" & "ShopData" + Format(Now, "yyyyMMddHHmmss") + ".bak"
                        FileCopy(filePath, filePath4bak)
                        ' FileCopy overwrites the existing ShopData.mdb. If the chosen file is
                        ' ShopData.mdb itself, or either copy fails, the Catch shows the failure
                        ' message and the form stays open.
                        FileCopy(OpenFileDialog1.FileName, filePath)
                        MsgBox("恢复完成，请重新启动程序！")
                        Me.Close()
                    End If
                End If
            Catch ex As System.Exception
                MsgBox("还原失败！")
            End Try
        End If
    End Function

    Private Sub NormalTabPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalTabPage.Click

    End Sub

    ''' <summary>
    ''' ProductOut is closed only after ProductIn is gone from OpenForms. If either form is still
    ''' listed afterwards, the main panel cancels its own close, so it cannot exit while a stock
    ''' entry window stays open.
    ''' </summary>
    Private Sub MainManage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ProductIn.Close()
        If My.Application.OpenForms("ProductIn") Is Nothing Then
            ProductOut.Close()
        End If

        If My.Application.OpenForms("ProductIn") Is Nothing And My.Application.OpenForms("ProductOut") Is Nothing Then
            If RoleCheck(Modcon.UserLevel, "MainManage") Then
                ' Only users who pass the role check are offered a backup; answering No exits at
                ' once. In the server branch, a backup error is thrown out of this handler.
                If MsgBox("退出前是否进行数据库备份？点击 否(N) 可直接退出。", MsgBoxStyle.YesNo, "注意！") = MsgBoxResult.Yes Then
                    DataBaseBackup()

                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub
End Class
