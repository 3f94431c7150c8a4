''' <summary>
''' The USB product ids of the FC3 units: setRegistryAndPid fills them, frmConnectCounter checks the unit against them.
''' </summary>
Public Module ProductIDs
    Public ProductID(0) As UShort
End Module
