''' <summary>
''' The connection dialog: the user picks the unit's port and presses Connect.
''' </summary>
Public Class frmConnectCounter
    ' 2: a unit is connected, 0: none.
    Public status As Integer
    Public boardDesc As String = ""
    Public comm As New comm

    ' Raised with the port's name when the unit stops answering.
    Public Event connectionLost(ByVal sender As Object, ByVal status As String)

    Private Sub frmConnectCounter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cmbPort.Items.Clear()
        cmbPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        lblMessage.Text = ""
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        tryToConnect()
        If status = 2 Then Close()
    End Sub

    ' Opens the chosen port and accepts the unit only when its product id is in ProductID().
    Public Sub tryToConnect()
        Dim identity() As Byte

        status = 0
        If cmbPort.SelectedItem Is Nothing Then
            lblMessage.Text = "Choose the unit's port."
            Exit Sub
        End If

        Try
            comm.open(cmbPort.SelectedItem)
            identity = comm.sendAndReceive(comm.CMD_IDENTITY, comm.IDENTITY_LENGTH)
        Catch ex As Exception
            comm.close()
            lblMessage.Text = "No answer on " & cmbPort.SelectedItem & "."
            Exit Sub
        End Try

        If Array.IndexOf(ProductID, BitConverter.ToUInt16(identity, 0)) < 0 Then
            comm.close()
            lblMessage.Text = "The unit on " & cmbPort.SelectedItem & " is not an FC3 unit."
            Exit Sub
        End If

        CommonFC3School.versionFW = System.Text.Encoding.ASCII.GetString(identity, 2, 5)
        boardDesc = System.Text.Encoding.ASCII.GetString(identity, 7, 20).Trim()
        CommonFC3School.descrFW = System.Text.Encoding.ASCII.GetString(identity, 27, 20).Trim()
        lblMessage.Text = ""
        status = 2
    End Sub

    Public Sub startContinuosRxData()
        tmrRx.Start()
    End Sub

    Private Sub tmrRx_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRx.Tick
        If Not comm.requestFrame() Then connectionDropped()
    End Sub

    ' Returns exactly length bytes, or throws when the unit does not answer.
    Public Function sendAndReceiveBuffer(ByVal command As String, ByVal length As Integer) As Byte()
        Try
            Return comm.sendAndReceive(command, length)
        Catch ex As Exception
            connectionDropped()
            Throw
        End Try
    End Function

    ' Sends a command that has no reply.
    Public Sub sendCMD(ByVal command As String)
        Try
            comm.send(command)
        Catch ex As Exception
            connectionDropped()
        End Try
    End Sub

    Private Sub connectionDropped()
        tmrRx.Stop()
        comm.close()
        status = 0
        RaiseEvent connectionLost(Me, comm.port.PortName)
    End Sub
End Class
