''' <summary>
''' The debug log: while flagDebug is set, each line goes to debugLogFileName and, while frmLog is
''' open, to its list.
''' </summary>
Public Module Log
    Public flagDebug As Boolean
    Public debugLogFileName As String

    Public Sub logTitle(ByVal text As String)
        writeLine("----- " & text & " -----")
    End Sub

    ' Level 0 is a plain message, 3 a fault.
    Public Sub logMsg(ByVal level As Integer, ByVal text As String)
        writeLine(If(level = 3, "FAULT ", "") & text)
    End Sub

    Private Sub writeLine(ByVal text As String)
        If Not flagDebug Then Exit Sub

        text = Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & text
        IO.File.AppendAllText(debugLogFileName, text & vbCrLf)
        For Each openLog As frmLog In Application.OpenForms.OfType(Of frmLog)()
            openLog.lstLog.Items.Add(text)
        Next
    End Sub
End Module
