Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.Permissions

' This illustrates a PrintDocument implementation which reads from
' a StreamReader object to provide pagination and text printing.
'This implementation uses the PrintPage approach in printing 
'The printing is done from a text file

Namespace Microsoft.Samples.WinForms.VB.PrintingExample5
Public Class TextFilePrintDocument
	Inherits PrintDocument

	Private printFont As Font
	Private streamToPrint As StreamReader

	Public Sub New(ByVal streamToPrint As StreamReader)
		MyBase.New()
		Me.streamToPrint = streamToPrint
	End Sub

	Protected Overrides Sub OnBeginPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
		MyBase.OnBeginPrint(ev)
		printFont = New Font("Arial", 10)
	End Sub

	Protected Overrides Sub OnEndPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
		MyBase.OnEndPrint(ev)
		printFont.Dispose()
	End Sub

	' Assumptions:  No page-level indentation, top-down printing, simple
	' printing.
	Protected Overrides Sub OnPrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
		MyBase.OnPrintPage(ev)

		Dim linesPerPage As Single = 0
		Dim yPos As Single = 0
		Dim count As Integer = 0
		Dim leftMargin As Single = ev.MarginBounds.Left
		Dim topMargin As Single = ev.MarginBounds.Top
		Dim line As String = Nothing

		' Calculates the number of lines per page
		linesPerPage = ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)

		' Iterate through the lines in the StreamReader
		line = streamToPrint.ReadLine()
		While count < linesPerPage And line IsNot Nothing
			yPos = topMargin + count * printFont.GetHeight(ev.Graphics)
			ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat())
			count += 1
			If count < linesPerPage Then
				line = streamToPrint.ReadLine()
			End If
		End While
		'If we have more lines then print another page
		If streamToPrint.Peek() >= 0 Then
			ev.HasMorePages = True
		Else
			ev.HasMorePages = False
		End If

	End Sub
End Class
End Namespace
