''' <summary>
''' The debug log window: the lines that Log writes while it is open.
''' </summary>
Public Class frmLog
End Class
