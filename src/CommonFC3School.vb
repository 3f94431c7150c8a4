''' <summary>
''' What the forms share about the FC3 unit.
''' </summary>
Public Module CommonFC3School
    ' Ends each command to the unit.
    Public Const CR As String = vbCr

    ' The connected unit's firmware, "--.--" while no unit is connected.
    Public versionFW As String = "--.--"
    Public descrFW As String = ""

    ' The program's data folder, where the debug log goes by default.
    Public Function getdataDir() As String
        Return Application.UserAppDataPath
    End Function
End Module
