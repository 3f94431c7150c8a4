''' <summary>
''' Drives the connection dialog and the main window against a unit process that plugIn starts on
''' PORT and unplug kills. The tests check the dialog's messages, the readings shown from the unit's
''' frames, the loss of the link and a reconnect. Each test registers its whenOpen handlers before
''' the step that opens a modal dialog, because ShowDialog blocks the test thread until a handler
''' closes it. The handlers run from a timer inside that modal loop, so whatever they record is
''' ready once the opening call returns.
''' </summary>
Public Class ConnectionTests
    Inherits UiTest

    <Fact>
    Public Sub connectAcceptsOnlyAnFC3UnitOnAChosenPort()
        ' The unit answers with product id 1234, which the dialog rejects, so the second click
        ' leaves the dialog open.
        plugIn("--pid", "1234")
        run(Sub()
            Dim said As New List(Of String)
            whenOpen("FC3 - Connect USB", Sub(dialog As frmConnectCounter)
                dialog.btnConnect.PerformClick()
                said.Add(dialog.lblMessage.Text)
                dialog.cmbPort.SelectedItem = PORT
                dialog.btnConnect.PerformClick()
                said.Add(dialog.lblMessage.Text)
                Assert.True(dialog.Visible)
                ' A unit started with no arguments is accepted, so the third click sets status 2
                ' and the dialog closes itself.
                unplug()
                plugIn()
                dialog.btnConnect.PerformClick()
            End Sub)
            Dim main As New frmMain
            main.Show()
            ' The first click had no port chosen, so tryToConnect stopped before opening anything.
            Assert.Equal({"Choose the unit's port.", "The unit on /dev/ttyACM0 is not an FC3 unit."}, said)
            Assert.Equal("On Line [FC3 stand-in]", main.tssOnLine.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub displayShowsFrequencyByGateTimeOffsetAndLevelAndTheButtonsChangeThem()
        ' Level 512000 thousandths shows as 512 on barVin. Each gate step shows one digit fewer of
        ' 12345, and the range switch takes the bar from 512 to 51.
        plugIn("--freq", "12345", "--offset", "-7", "--level", "512000")
        run(Sub()
            Dim main As frmMain = startMain()
            waitFor(Function() main.lblFrequency.Text = "12,345" And main.barVin.Value = 512)
            Assert.Equal(" [Gate time 1Sec] [offset: -7] ", main.gbChannel.Text)
            main.btnChannel.PerformClick()
            waitFor(Function() main.lblFrequency.Text = "12,34" And main.gbChannel.Text.StartsWith(" [Gate time 100mSec] "))
            main.btnChannel.PerformClick()
            waitFor(Function() main.lblFrequency.Text = "12,3" And main.gbChannel.Text.StartsWith(" [Gate time 10mSec] "))
            main.btnChangeVolt.PerformClick()
            waitFor(Function() main.barVin.Value = 51)
        End Sub)
    End Sub

    <Fact>
    Public Sub tenMilliSecondGateCutsASingleDigitToNothing()
        ' At the 10 ms gate two digits go, so a one-digit frequency such as 5 leaves the label
        ' empty.
        plugIn("--freq", "5")
        run(Sub()
            Dim main As frmMain = startMain()
            main.btnChannel.PerformClick()
            main.btnChannel.PerformClick()
            waitFor(Function() main.gbChannel.Text.StartsWith(" [Gate time 10mSec] "))
            Assert.Equal("", main.lblFrequency.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub unplugSaysConnectionLostAndGoesOffLine()
        plugIn()
        run(Sub()
            Dim said As String = Nothing
            Dim main As frmMain = startMain()
            whenOpen("FC3", Sub(message As Form)
                ' The message text is read by reflection from the box's non-public msgbox_text
                ' field. The box is then accepted, so the test thread carries on.
                said = message.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(message)
                message.AcceptButton.PerformClick()
            End Sub)
            ' With the unit gone, the next tick's requestFrame fails. connectionDropped then stops
            ' the timer, closes the port and raises connectionLost with the port name.
            unplug()
            waitFor(Function() said = "[/dev/ttyACM0] Connection lost.")
            Assert.Equal("Off Line", main.tssOnLine.Text)
            ' The firmware version goes back to its no-unit value once the link is lost.
            Assert.Equal("--.--", CommonFC3School.versionFW)
        End Sub)
    End Sub

    <Fact>
    Public Sub deviceChangeTriesTheChosenPortAgainAndReadingsResume()
        plugIn()
        run(Sub()
            whenOpen("FC3 - Connect USB", Sub(dialog As frmConnectCounter)
                dialog.cmbPort.SelectedItem = PORT
                ' Unplugging before the click makes the identity request fail, so the dialog
                ' closes the port and shows No answer.
                unplug()
                dialog.btnConnect.PerformClick()
                Assert.Equal("No answer on /dev/ttyACM0.", dialog.lblMessage.Text)
                dialog.Close()
            End Sub)
            Dim main As New frmMain
            main.Show()
            plugIn()
            ' WndProc is protected, so the test calls it by reflection with a hand-made message.
            ' The main window then tries the chosen port again, and frames resume with 12345.
            GetType(frmMain).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(main, {Message.Create(main.Handle, 537, New IntPtr(7), IntPtr.Zero)})
            waitFor(Function() main.lblFrequency.Text = "12,345")
        End Sub)
    End Sub
End Class
