''' <summary>
''' Pairs a stored value with display text; ToString returns the text, so lists show it.
''' </summary>
Public Class item
    Public text As String
    Public value As String

    Public Sub New(ByVal v As String, ByVal t As String)
        value = v
        text = t
    End Sub

    Public Overrides Function ToString() As String
        Return text
    End Function
End Class
