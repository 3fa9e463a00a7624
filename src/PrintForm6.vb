''' <summary>
''' Prints a fixed shift-report template to LPT1 when Button1 is clicked. It uses a late-bound
''' Scripting.FileSystemObject that opens "LPT1:" as an overwritable text file, writes a title,
''' labelled blank fields ending in units and the current date, then closes the file and releases
''' the COM references. Nothing is caught, so a failure propagates out of the click handler; loading
''' the form does nothing.
''' </summary>
Public Class PrintForm6
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fso
        Dim TextLine

        fso = CreateObject("Scripting.FileSystemObject")
        TextLine = fso.CreateTextFile("LPT1:", True)
     
        TextLine.Writeline("                选班报表" & Chr(10))
        TextLine.Writeline("--------------------------------" & Chr(10))
        TextLine.Writeline("班次：            甲          班" & Chr(10))
        TextLine.Writeline("成品产量：                   吨" & Chr(10))
        TextLine.Writeline("原料一：                     吨" & Chr(10))
        TextLine.Writeline("原料二：                     吨" & Chr(10))
        TextLine.Writeline("累计消耗：                   吨" & Chr(10))
        TextLine.Writeline("累计回收率：                 %" & Chr(10))
        TextLine.Writeline("--------------------------------" & Chr(10))

        TextLine.Writeline("打印日期：    " & System.DateTime.Now() & Chr(10))
        TextLine.Writeline(Chr(10))
        TextLine.Writeline(Chr(10))
        TextLine.Writeline(Chr(10))
        TextLine.close
        TextLine = Nothing
        fso = Nothing
    End Sub

    Private Sub PrintForm6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
