''' <summary>
''' The shared code the windows rest on: ModFunction's text helpers and ClassData's commands.
''' </summary>
Public Class ModuleTests
    <Fact>
    Public Sub UrlEncode2WritesOneEscapeForEachByte()
        ' A and the line feed give one escape each, while 中 gives two, one per byte, in uppercase
        ' hex.
        Assert.Equal("%41%0A%D6%D0", CydeVik.UrlEncode2("A" & vbLf & "中"))
    End Sub

    <Fact>
    Public Sub CompanyDescribeFormatKeepsTextPastLinesShortenedByDoubleWidthCharacters()
        Dim Text As String = "a" & New String("中"c, 79) & "a"
        ' Worked width: a (1) plus 39 中 at 2 each is 79, and one more would pass 80; 40 中 fill
        ' exactly 80.
        Assert.Equal("a" & New String("中"c, 39) & vbLf & New String("中"c, 40) & vbLf & "a" & vbLf, CydeVik.CompanyDescribeFormat(Text))
    End Sub

    <Fact>
    Public Sub ScalarOfNoRowsIsNothingAndTheConnectionGoesOn()
        Ui.Fresh()
        Dim Data As New CydeVik.ClassData
        Assert.True(Data.OpenDB())
        Assert.Null(Data.ExecuteScalar("select max(ID) from Manager where ID=0"))
        Assert.Equal("admin", Data.ExecuteScalar("select UserName from Manager where ID=1"))
        Data.CloseDB()
    End Sub
End Class
