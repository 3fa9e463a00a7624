''' <summary>
''' Writes a money amount in Chinese capital numerals, as on a receipt: 壹佰贰拾元零伍分.
''' </summary>
Public Class Currency
    Private Const Digits As String = "零壹贰叁肆伍陆柒捌玖"
    Private Const Units As String = "元拾佰仟万拾佰仟亿拾佰仟万"

    ''' <summary>
    ''' A non-negative amount of up to 13 integer digits, rounded to 分. Zero is 零元.
    ''' </summary>
    Public Shared Function ConvertToCapsString(ByVal Num As Decimal) As String
        Dim Fen As Long = Decimal.Round(Num * 100, MidpointRounding.AwayFromZero)
        Dim IntStr As String = (Fen \ 100).ToString
        Dim Result As String = ""
        Dim ZeroPending As Boolean = False
        Dim p As Integer
        For i = 0 To IntStr.Length - 1
            p = IntStr.Length - 1 - i
            Dim d As Integer = Val(IntStr.Chars(i))
            If d <> 0 Then
                If ZeroPending Then Result &= "零"
                Result &= Digits.Chars(d) & Units.Chars(p)
                ZeroPending = False
            Else
                ZeroPending = Result <> ""
                ' 万 and 亿 stand after a section of four digits that is not all zero.
                If p = 4 And Val(Right(Left(IntStr, i + 1), 4)) > 0 Or p = 8 And Fen \ 100 >= 100000000 Then
                    Result &= Units.Chars(p)
                End If
            End If
        Next
        If Result <> "" And Right(Result, 1) <> "元" Then Result &= "元"
        If Fen Mod 100 = 0 Then
            If Result = "" Then Result = "零元"
            Return Result
        End If
        If (Fen \ 10) Mod 10 <> 0 Then
            Result &= Digits.Chars((Fen \ 10) Mod 10) & "角"
        ElseIf Result <> "" Then
            Result &= "零"
        End If
        If Fen Mod 10 <> 0 Then Result &= Digits.Chars(Fen Mod 10) & "分"
        Return Result
    End Function
End Class
