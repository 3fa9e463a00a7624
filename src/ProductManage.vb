' Partial product-management form that declares two controls, a ClassData object created with each
' form, and two text fields; the constructor builds the controls and Dispose releases them.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProductManage
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ByLessNormalStoreCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CountTotalPriceButton As System.Windows.Forms.Button

    Dim obj As ClassData = New ClassData()

    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so code reading it must handle null.
    ''' </summary>
    Dim buttonMode As String = Nothing

    Dim ProductCountInfo As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components is checked because it may be Nothing when no container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
