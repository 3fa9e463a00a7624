' An about window: on load it fills the title label with product text chosen by a module flag and
' builds the caption from shared module values, while two link labels each open a support page in
' Internet Explorer, passing the company name as the source query value.
Imports System.Web
Imports System.Text

Public Class SoftInfo

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The company name is URL-encoded as GB2312 bytes rather than UTF-8, so the receiving page
        ' must decode it with that code page.
        System.Diagnostics.Process.Start("iexplore.exe", "http://www.support-one.example/Index.html?source=" & System.Web.HttpUtility.UrlEncode(Modcon.CompanyName, System.Text.Encoding.GetEncoding("GB2312")))
    End Sub

    Private Sub SoftInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When this flag is false, the text also states that the software is free to use.
        If Modcon.SoftVersion Then
            TitleLabel.Text = "ZS8商品管理3.0" & vbLf & vbLf & _
                            "希望帮助店铺、仓库、中小企业实现商品信息化管理" & vbLf & vbLf & _
                            "联系方式：" & vbLf & vbLf & _
                            "联系方式：QQ10000000 手机：13800000000（张先生）"
        Else
            TitleLabel.Text = "ZS8商品管理3.0" & vbLf & vbLf & _
                            "软件免费使用，希望帮助店铺、仓库、中小企业实现商品信息化管理" & vbLf & vbLf & _
                            "联系方式：" & vbLf & vbLf & _
                            "联系方式：QQ10000000 手机：13800000000（张先生）"
        End If

        ' The caption joins the fixed prefix, the company name and Modcon.SoftInfo with hyphens.
        Me.Text = "软件信息-" & Modcon.CompanyName & "-" & Modcon.SoftInfo
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Same encoding as LinkLabel1, so both pages receive an identical source value.
        System.Diagnostics.Process.Start("iexplore.exe", "http://www.support-two.example/Index.html?source=" & System.Web.HttpUtility.UrlEncode(Modcon.CompanyName, System.Text.Encoding.GetEncoding("GB2312")))
    End Sub
End Class
