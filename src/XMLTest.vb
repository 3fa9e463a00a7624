Imports System.Xml
Imports System.IO

Public Class XMLTest
    Inherits System.Windows.Forms.Form

    Public doc As New XmlDocument              '声明XML文档
    Public rootnode As XmlElement                  '声明XML节点
    Public strPathConfig As String = Application.StartupPath + "\config.xml"     'XML文件路径

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim strConfig As String = ""

        ' An existing file is kept as it is; the default settings, with IsConfig set to No, are
        ' written only when the file is missing, their text escaped for XML.
        If File.Exists(strPathConfig) Then
        Else '创建文档 并配置文件头
            strConfig = strConfig & "<?xml version=""1.0""?>"
            strConfig = strConfig & Environment.NewLine & "<Config>"
            strConfig = strConfig & Environment.NewLine & "<SoftVersion>" & SoftVersion & "</SoftVersion>"
            strConfig = strConfig & Environment.NewLine & "<DatabaseAddress>" & Security.SecurityElement.Escape(DatabaseAddress) & "</DatabaseAddress>"
            strConfig = strConfig & Environment.NewLine & "<DatabaseName>" & Security.SecurityElement.Escape(DatabaseName) & "</DatabaseName>"
            strConfig = strConfig & Environment.NewLine & "<DatabaseUser>" & Security.SecurityElement.Escape(DatabaseUser) & "</DatabaseUser>"
            strConfig = strConfig & Environment.NewLine & "<DatabasePassword>" & Security.SecurityElement.Escape(DatabasePassword) & "</DatabasePassword>"
            strConfig = strConfig & Environment.NewLine & "<RegisterCode>" & Security.SecurityElement.Escape(RegisterCode) & "</RegisterCode>"
            strConfig = strConfig & Environment.NewLine & "<IsConfig>" & "No" & "</IsConfig>"
            strConfig = strConfig & "</Config>"

            ' WriteAllText creates or overwrites the file in UTF-8, which matches the declaration
            ' having no encoding attribute.
            File.WriteAllText(strPathConfig, strConfig)

        End If

        Dim doc As XmlDocument = New XmlDocument()                       '声明XML文档 

        ' Load throws if the file, including an existing one, is not well-formed XML.
        doc.Load(strPathConfig)                                          '加载XML文档
        Dim rootNode As XmlNodeList

        ' Only direct children of a root named Config are visited; with another root name
        ' SelectSingleNode returns Nothing and ChildNodes throws.
        rootNode = doc.SelectSingleNode("Config").ChildNodes
        For Each xn As XmlNode In rootNode     '遍历所有子节点   
            If xn.Name = "DatabaseAddress" Then        '读取子节点信息
                ''读取当前节点信息

                MsgBox("success")
                ' Each matching child gives two boxes, "success" then its text; with no match
                ' nothing is shown.
                MsgBox(xn.InnerText)
            End If
        Next

        rootNode = doc.SelectSingleNode("Config").ChildNodes
        For Each xn As XmlNode In rootNode     '遍历所有子节点   

            If xn.Name = "DatabaseAddress" Then                '读取子节点信息
                ' Every DatabaseAddress child is overwritten, not just the first.
                xn.InnerText = "127.0.0.1"
            End If
        Next

        ' The whole document replaces the file on disk.
        doc.Save(strPathConfig)

    End Sub

    Private Sub XMLTest_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
