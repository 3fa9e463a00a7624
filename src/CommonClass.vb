''' <summary>
''' Declares a class with no members or behavior.
''' </summary>
Public Class CommonClass

End Class
