Imports System.Security.Cryptography
''' <summary>
''' Shared helpers: input clean-up and number parsing, width-aware padding, truncation and line
''' wrapping, MD5-based machine and registration codes with dash formatting, a role gate,
''' amount-in-words and URL encoding, recursive class-tree deletion and copying a grid into a
''' DataTable. StrLen counts a character outside the single-byte range as two columns.
''' PLIDStringFormat, PrintStringFormat and CompanyDescribeFormat all measure with it, so changing
''' its counting changes their layout.
''' </summary>
Module ModFunction

    Public Function MD5(ByVal input As String, ByVal coda As Integer) As String

        Dim md5Encoder As New MD5CryptoServiceProvider

        Dim bytValue(), bytHash() As Byte

        Dim intCount As Integer

        bytValue = System.Text.Encoding.Default.GetBytes(input)

        bytHash = md5Encoder.ComputeHash(bytValue)

        Dim sBuider As New System.Text.StringBuilder

        ' coda 16 keeps the middle eight bytes (indices 4 to 11), which gives 16 hex digits. Both
        ' 32 and any other value give all 32.
        Select Case coda
            Case 16
                For intCount = 4 To 11
                    sBuider.Append(bytHash(intCount).ToString("x2"))
                Next
            Case 32
                For intCount = 0 To 15
                    sBuider.Append(bytHash(intCount).ToString("x2"))
                Next
            Case Else
                For intCount = 0 To 15
                    sBuider.Append(bytHash(intCount).ToString("x2"))
                Next
        End Select

        Return UCase(sBuider.ToString)

    End Function

    '函数名称：Public Function PLIDStringFormat(ByVal str As String, ByVal FormatLength As Integer) As String
    '函数功能：将原串str格式化为指定长度的全角值，当长度不够时，填充数值0
    '开始时间：2013-05-23
    '结束时间：2013-05-23
    Public Function PLIDStringFormat(ByVal str As String, ByVal FormatLength As Integer) As String
        ' The number of zeros is fixed from the starting width, and each zero adds one column. For
        ' example, "12" with 5 gets three zeros and becomes "00012". Strings that are already wide
        ' enough come back unchanged.
        If StrLen(str) < FormatLength Then
            For i = 1 To FormatLength - StrLen(str)
                str = "0" + str
            Next
        End If
        Return str
    End Function

    Public Function InStringFormat(ByVal str As String) As String
        str = Trim(str)
        ' After trimming, each straight apostrophe becomes ’, so the result holds no ' character.
        str = Replace(str, "'", "’")
        Return str
    End Function
    '将Num转化为数字
    Public Function InNumFormat(ByVal InNum As String) As Double
        Dim InNumResult As Double
        InNum = Trim(InNum)
        ' Blank or non-numeric text becomes 0 instead of failing the conversion: " 12.5 " gives
        ' 12.5 and "abc" gives 0.
        If InNum = "" Or IsNumeric(InNum) = False Then
            InNum = 0
        End If
        InNumResult = InNum
        Return InNumResult
    End Function

    Public Function PrintStringFormat(ByVal LineIndex As Integer, ByVal str As String, ByVal FormatLength As Integer, ByVal LineType As Integer) As String
        Dim strCount1, strCount2 As String
        strCount1 = ""
        strCount2 = ""
        Select Case LineType
            Case 0
            Case 1
                str = ": " & str
            Case 2
                str = str & " :"
        End Select
        If StrLen(str) < FormatLength Then
            Dim strMsg1 As String = ""
            For i = 1 To FormatLength - StrLen(str)
                If (LineIndex Mod 3) = 0 Then
                    strMsg1 = strMsg1 + "."
                Else
                    strMsg1 = strMsg1 + " "
                End If
            Next
            ' A fill of three columns or fewer is made all spaces. A longer fill loses two
            ' characters and gets a space at each end, so its width stays the same. For example,
            ' LineIndex 3, "AB" and FormatLength 8 give six dots, cut to four, so the result is
            ' "AB .... ".
            If StrLen(strMsg1) <= 3 Then
                strMsg1 = Replace(strMsg1, ".", " ")
            Else
                strMsg1 = Mid(strMsg1, 1, StrLen(strMsg1) - 2)
                strMsg1 = " " + strMsg1 + " "
            End If

            str = str + strMsg1
        Else
            strCount1 = ""
            strCount2 = ""
            ' Finds the longest prefix no wider than FormatLength. With 4, "ab中文" builds widths 1,
            ' 2, 4 and 6, so "ab中" is kept. Only LineType 0 uses it.
            For i = 1 To FormatLength
                strCount1 = strCount1 + Mid(str, i, 1)
                If StrLen(strCount1) <= FormatLength Then
                    strCount2 = strCount1
                End If
            Next
            Select Case LineType
                Case 0
                    str = strCount2
                Case 1
                Case 2
            End Select
        End If
        Return str
    End Function
    '中英文数字混合型字符串宽度处理-知识库采用是GB码，英文，标点为半角，所以仅处理中文即可。 
    Public Function StrLen(ByVal strtxt As String)
        Dim i, strLength As Integer
        Dim strchar As Char
        i = 0
        strLength = 0
        If Len(strtxt) Then
            For i = 1 To Len(strtxt)
                strchar = Mid(strtxt, i, i)
                ' Mid(strtxt, i, i) put into a Char keeps only character i. Asc gives its code in
                ' the ANSI code page: 1 to 255 counts one column, and any other value counts two.
                ' So under GB, "a中" is 3.
                If Asc(strchar) > 0 And Asc(strchar) <= 255 Then
                    strLength = strLength + 1
                Else
                    strLength = strLength + 2
                End If
            Next
        Else
            strLength = 0
        End If
        StrLen = strLength


    End Function
    Public Function RoleCheck(ByVal Level As Integer, ByVal ModelStr As String)
        ' Levels 0 and 1 pass every module name, level 2 passes only the three product modules,
        ' and any other level is refused.
        Select Case Level
            Case 0
                Return True
            Case 1
                Return True
            Case 2
                If ModelStr = "ProductInManage" Or ModelStr = "ProductOutManage" Or ModelStr = "ProductManage" Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function

    Public Function CommonReplace(ByVal ReplaceStr As String)
        ReplaceStr = Replace(ReplaceStr, "'", "’")
        Return ReplaceStr
    End Function
    Public Function BuildMachineCode(ByVal CodeStr As String)
        ' Hashes the fixed prefix plus the input, then hashes the prefix plus that result, giving
        ' 16 upper-case hex digits. Trim covers the whole string, so trailing spaces of CodeStr
        ' are dropped but leading ones are hashed.
        CodeStr = MD5(Trim("DRAMEZA" + CodeStr), 16)
        CodeStr = MD5(Trim("DRAMEZA" + CodeStr), 16)
        Return CodeStr
    End Function
    '生成注册码（当前时间＋产品申请码＋验证码）
    Public Function BuildRegisterCode(ByVal CodeStr As String)
        ' Uses the same two rounds as BuildMachineCode but with the fixed text as a suffix, so the
        ' same input yields a different code.
        CodeStr = MD5(Trim(CodeStr + "DRAMEZA"), 16)
        CodeStr = MD5(Trim(CodeStr + "DRAMEZA"), 16)
        Return CodeStr
    End Function
    '注册码格式化 4 - 16 - 18
    Public Function FormatRegisterCode(ByVal RegisterCode As String)
        ' Each step counts the dashes already inserted. "ABCDEFGHIJKLMNOP" becomes
        ' "ABCD-EFGHIJKLMNOP", then "ABCD-EFGH-IJKLMNOP", then "ABCD-EFGH-IJKL-MNOP".
        RegisterCode = Mid(RegisterCode, 1, 4) & "-" & Mid(RegisterCode, 5, 16)
        RegisterCode = Mid(RegisterCode, 1, 9) & "-" & Mid(RegisterCode, 10, 17)
        RegisterCode = Mid(RegisterCode, 1, 14) & "-" & Mid(RegisterCode, 15, 18)
        Return RegisterCode
    End Function
    Public Function NoFormatRegisterCode(ByVal RegisterCode As String)
        RegisterCode = Replace(RegisterCode, "-", "")
        Return RegisterCode
    End Function
    Public Function CapitalRMB(ByVal Num As Decimal) As String
        ' Both tests must hold. A magnitude of at least 10000000000 is refused only when its text
        ' reaches 14 characters, so 10000000000.00 gets the fixed message while 10000000000 is
        ' converted.
        If Num.ToString.Length >= 14 And (10000000000 - Math.Abs(Num)) <= 0 Then
            Return "数据过大，转换失败"
        End If
        If Num < 0 Then
            Return "负" & Currency.ConvertToCapsString(Math.Abs(Num))
        Else
            Return Currency.ConvertToCapsString(Num)

        End If

    End Function
    Public Function UrlEncode2(ByVal strUrl As String) As String
        Dim strEncode As String = strUrl
        Dim strTemp As String
        Dim i As Integer
        ' Every character is encoded, letters included: "A" (code 65) gives "%41", and a tab (hex
        ' "9") is padded to "%09".
        For i = 1 To Len(strUrl)
            ' One byte for a single-byte character, two for a double-byte one (Asc is negative).
            Dim Code As String = Hex(Asc(Mid(strEncode, i, 1)) And &HFFFF)
            If Len(Code) <= 2 Then strTemp &= "%" & Right("0" & Code, 2) Else strTemp &= "%" & Left(Code, 2) & "%" & Right(Code, 2)
        Next i
        ' strTemp starts as Nothing, so an empty input returns Nothing.
        UrlEncode2 = strTemp
    End Function
    Public Function CompanyDescribeFormat(ByVal CompanyDescribeString As String) As String
        Dim k, j As Integer
        Dim strResult As String
        Dim strCount2 As String
        Dim strCount3 As String
        strResult = ""
        strCount2 = ""
        strCount3 = ""
        j = 1
        k = StrLen(CompanyDescribeString)

        ' Lines go on while text is left: a line that ends before a double-width character holds
        ' less than 80, so k / 80 lines may not be enough.
        Do While j <= Len(CompanyDescribeString)
            strCount2 = ""
            strCount3 = ""
            ' Each pass advances j past every character that still fits in 80 columns, and later
            ' characters are left for the next line. For example, 100 single-width characters give
            ' an 80-character line and a 20-character line, each ending in vbLf.
            For n = j To k
                strCount2 = strCount2 + Mid(CompanyDescribeString, n, 1)
                If StrLen(strCount2) <= 80 Then
                    strCount3 = strCount2
                    j = j + 1
                End If
            Next
            strResult = strResult + strCount3 + vbLf
        Loop
        Return strResult
    End Function
    ''' <summary>
    ''' Deletes every descendant of the class in Table (a class table with ClassID and ParentID),
    ''' deepest first; False as soon as a delete fails.
    ''' </summary>
    Public Function DeleteSubClass(ByVal Data As ClassData, ByVal Table As String, ByVal ClassID As Integer) As Boolean
        Dim ClassTable As DataTable
        ClassTable = Data.GetDataSetNoName("select * from " & Table & " where ParentID=" & ClassID).Tables(0)
        For i As Integer = 0 To ClassTable.Rows.Count - 1
            ' Stops with False at the first failed subtree, and deletions already made stay done.
            If Not DeleteSubClass(Data, Table, Val(ClassTable.Rows(i).Item("ClassID").ToString())) Then Return False
        Next
        ' Deletes the direct children only, not the class ClassID itself.
        Return Data.ExecuteCommand("Delete From " & Table & " where ParentID=" & ClassID)
    End Function
    Public Function GetDgvToTable(ByVal dgv As DataGridView) As DataTable
        Dim dt As New DataTable
        For C As Integer = 0 To dgv.Columns.Count - 1
            Dim dcm As New DataColumn(dgv.Columns(C).Name.ToString())
            dt.Columns.Add(dcm)
        Next
        For Row As Integer = 0 To dgv.Rows.Count - 1
            Dim drw As DataRow
            drw = dt.NewRow
            For Column As Integer = 0 To dgv.Columns.Count - 1
                ' Convert.ToString turns Nothing and DBNull cells into empty strings.
                drw(Column) = Convert.ToString(dgv.Rows(Row).Cells(Column).Value)
            Next
            dt.Rows.Add(drw)
        Next
        Return dt
    End Function
End Module
