''' <summary>
''' A plain "please wait" window, shown modeless while a SQL Server backup or restore runs.
''' </summary>
Public Class frmWaiting

End Class
