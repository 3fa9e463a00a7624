' Stand-in for Microsoft Excel's automation object, which the exports start with
' CreateObject("Excel.Application"); Mono's CreateObject finds this class by its ProgId. It keeps
' the cells written. Setting Visible to True shows the workbook: it writes the active sheet as
' UTF-8 tab-separated text (Excel's own quoting for cells with a line feed) to
' "<window caption>.txt" in the folder $EXCEL_DIR, by default /tmp/excel.
' Every parameter is ByVal: the late binder copies ByRef arguments back into the callers.
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Friend ActiveBook As Workbook, Selected As Range

        Public ReadOnly Property Selection As Range
            Get
                Return Selected
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveBook.Window
            End Get
        End Property

        ' The active sheet is the first sheet of the last added workbook.
        Public WriteOnly Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Object
            Set(ByVal Value As Object)
                ActiveBook.Sheet.Values((Row, Column)) = CStr(Value)
            End Set
        End Property

        Public WriteOnly Property Visible As Boolean
            Set(ByVal Value As Boolean)
                ' Setting Visible to False does nothing here, whereas Excel hides its window.
                If Not Value Or ActiveBook Is Nothing Then Return
                Dim Values = ActiveBook.Sheet.Values
                Dim Rows As Integer = Values.Keys.Select(Function(k) k.Item1).DefaultIfEmpty.Max
                Dim Columns As Integer = Values.Keys.Select(Function(k) k.Item2).DefaultIfEmpty.Max
                Dim Text As New Text.StringBuilder
                For r As Integer = 1 To Rows
                    Dim Line As New List(Of String)
                    For c As Integer = 1 To Columns
                        Dim Cell As String = Nothing
                        If Not Values.TryGetValue((r, c), Cell) Then Cell = ""
                        If Cell.IndexOfAny({ControlChars.Lf, ControlChars.Tab, """"c}) >= 0 Then Cell = """" & Cell.Replace("""", """""") & """"
                        Line.Add(Cell)
                    Next
                    Text.Append(String.Join(ControlChars.Tab, Line)).Append(ControlChars.Lf)
                Next
                Dim Folder As String = If(Environment.GetEnvironmentVariable("EXCEL_DIR"), "/tmp/excel")
                IO.Directory.CreateDirectory(Folder)
                IO.File.WriteAllText(IO.Path.Combine(Folder, ActiveWindow.Caption & ".txt"), Text.ToString, New Text.UTF8Encoding(False))
            End Set
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly App As Application

        Friend Sub New(ByVal App As Application)
            Me.App = App
        End Sub

        Public Function Add() As Workbook
            App.ActiveBook = New Workbook(App)
            Return App.ActiveBook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Application As Application
        ''' <summary>
        ''' Every added workbook is captioned Book1 here, whereas Excel numbers new workbooks Book1,
        ''' Book2 and onward.
        ''' </summary>
        Friend ReadOnly Window As New Window With {.Caption = "Book1"}
        Friend ReadOnly Sheet As New Worksheet(Me)

        Friend Sub New(ByVal App As Application)
            Application = App
        End Sub

        Public Function Worksheets(ByVal Name As String) As Worksheet
            ' Only the name Sheet1 is taken, in any case, and the workbook has that one sheet;
            ' Excel also takes a sheet's index or any sheet's name.
            If Not String.Equals(Name, "Sheet1", StringComparison.OrdinalIgnoreCase) Then Throw New COMException("Subscript out of range: " & Name)
            Return Sheet
        End Function
    End Class

    Public Class Window
        Public Property Caption As String
    End Class

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Values As New Dictionary(Of (Integer, Integer), String)
        ''' <summary>
        ''' A bare Object: any late-bound property set on it fails with a missing member error,
        ''' unlike Excel's PageSetup.
        ''' </summary>
        Public ReadOnly Property PageSetup As New Object

        Friend Sub New(ByVal Book As Workbook)
            Me.Book = Book
        End Sub

        Public ReadOnly Property Cells(ByVal Row As Integer, ByVal Column As Integer) As Range
            Get
                Return New Range(Me, Row, Column, Row, Column)
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Range, ByVal Cell2 As Range) As Range
            Return New Range(Me, Math.Min(Cell1.Row1, Cell2.Row1), Math.Min(Cell1.Column1, Cell2.Column1), Math.Max(Cell1.Row2, Cell2.Row2), Math.Max(Cell1.Column2, Cell2.Column2))
        End Function
    End Class

    ''' <summary>A block of cells; its formats are held but change no text of the sheet.</summary>
    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Column1, Row2, Column2 As Integer
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Borders As New Borders
        Public Property RowHeight As Double
        Public Property ColumnWidth As Double
        Public Property HorizontalAlignment As Integer
        Public Property VerticalAlignment As Integer
        Public Property WrapText As Boolean
        Public Property Orientation As Integer
        Public Property AddIndent As Boolean
        Public Property IndentLevel As Integer
        Public Property ShrinkToFit As Boolean
        Public Property ReadingOrder As Integer
        Public Property MergeCells As Boolean

        Friend Sub New(ByVal Sheet As Worksheet, ByVal Row1 As Integer, ByVal Column1 As Integer, ByVal Row2 As Integer, ByVal Column2 As Integer)
            Me.Sheet = Sheet
            Me.Row1 = Row1
            Me.Column1 = Column1
            Me.Row2 = Row2
            Me.Column2 = Column2
        End Sub

        Public Sub [Select]()
            Sheet.Book.Application.Selected = Me
        End Sub
    End Class

    Public Class Font
        Public Property Name As String
        Public Property Bold As Boolean
    End Class

    Public Class Borders
        Public Property LineStyle As Integer
    End Class

End Namespace
