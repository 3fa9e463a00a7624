' Declares a Windows form's state: its on-screen controls, a few values fixed when each instance
' is created, and a page-settings field typed from the imported printing namespace. Field
' initializers run first, then the constructor builds the controls through InitializeComponent.
' Dispose frees the component container before the base form releases its own resources.
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProductOut
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so assigning a new control to one of these fields detaches
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DeleteProductInButton As System.Windows.Forms.Button
    Friend WithEvents ProductOutDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProductGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ShowAllButton As System.Windows.Forms.Button
    Friend WithEvents ShowButton As System.Windows.Forms.Button
    Friend WithEvents ProductDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ClassTreeView As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OutSubmitButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents SellerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProductCountLabel As System.Windows.Forms.Label
    Friend WithEvents ExcelButton As System.Windows.Forms.Button
    Friend WithEvents PriceGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ByPriceWholeSaleRadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents ByPriceWholeSaleRadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ByPriceWholeSaleRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ByPriceOutVipRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ByPriceOutRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreatorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ByIDCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByStoreNumCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByPriceInCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByBarcodeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ByClassCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ByStoreNumTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ByStoreNumTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ByBarcodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ByPriceInTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ByPriceInTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ByIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ByNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MoneyCountButton As System.Windows.Forms.Button
    Friend WithEvents LoadMyDescribeCheckBox As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts at zero for every new form instance.
    ''' </summary>
    Dim TotalPrice As Double = 0
    ''' <summary>
    ''' A separate ClassData instance is created for each form, when field initializers run, before
    ''' the constructor body.
    ''' </summary>
    Dim obj As New ClassData

    ''' <summary>
    ''' Built once, at construction, from the clock: "O-", the four-digit year, "-", then eight
    ''' underscores. A form left open past a year end keeps the earlier year.
    ''' </summary>
    Dim PLID As String = "O-" & Now.ToString("yyyy") & "-________"
    ''' <summary>
    ''' Read once when the form is created, so later changes to UserName do not reach this field.
    ''' </summary>
    Dim CreatorName As String = UserName

    ''' <summary>
    ''' Holds Nothing until code assigns it.
    ''' </summary>
    Private storedPageSettings As System.Drawing.Printing.PageSettings

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because each one is Nothing
    ''' until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When called from a finalizer (disposing False) managed objects are left alone, and the
        ' Nothing check skips forms whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case so the base form still frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
