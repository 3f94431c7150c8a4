''' <summary>
''' Main window of the counter display. On load it refuses a second instance, points the registry
''' helper at its key, restores window geometry and display fonts, runs the connection dialog, and
''' then subscribes to the connection's data and connection-lost events. Each received frame is
''' decoded by updateFrequency into the frequency label, the gate-time caption and the voltage bar.
''' Device-change window messages start a reconnection attempt while not connected. Menu and buttons
''' send short colon-prefixed commands through frmConnectCounter.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Persists geometry for the next frmMain_Load. The position is skipped if either coordinate is
    ''' negative. The size is skipped only when minimized, so a maximized window's size is stored.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Save form location
        If Location.X < 0 Or Location.Y < 0 Then
            ' Don't save 'off screen' locations like the minimized form's (-32000,-32000).
        Else
            reg.registryWrite("Status", "MainPosX", Location.X)
            reg.registryWrite("Status", "MainPosY", Location.Y)
        End If

        ' Save form size
        If WindowState <> FormWindowState.Minimized Then
            reg.registryWrite("Status", "MainWidth", Size.Width)
            reg.registryWrite("Status", "MainHeight", Size.Height)
        End If

        If Log.flagDebug Then
            Log.logTitle("FC3 program exit.")
            Log.logMsg(0, "DELAY 2 sec.")
            ' In debug mode the UI thread sleeps 1000 ms here before closing continues.
            Threading.Thread.Sleep(1000)
        End If

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim connectionStatus As Integer

        ' End stops the process at once, before the registry root is set or anything is read.
        If AlreadyRunning() Then End ' force the exit of application

        ' Must run before any reg call, because it sets the registry key that every later read and
        ' write uses.
        setRegistryAndPid()

        ' Debug is read before updateRegistry, which may wipe the stored values.
        Log.flagDebug = reg.registryRead("Main", "Debug", False)

        updateRegistry()

        ' The folder comes from the registry, falling back to getdataDir(), and the fixed file
        ' name is appended.
        Log.debugLogFileName = reg.registryRead("Main", "DebugLogPath", getdataDir()) + "\" + _
            "FC3SchoolDebug.log"

        If Log.flagDebug And reg.registryRead("Main", "EnableDebugLog", False) Then
            frmLog.Show()
        End If

        ' Restore location
        Dim x As Integer = reg.registryRead("Status", "MainPosX", 0)
        Dim y As Integer = reg.registryRead("Status", "MainPosY", 0)

        ' Restore size
        Dim w As Integer = reg.registryRead("Status", "MainWidth", 500)
        Dim h As Integer = reg.registryRead("Status", "MainHeight", 275)
        ' The stored values are applied as read, with no check against the current screens.
        Location = New Point(x, y)
        Size = New Size(w, h)

        initText()

        Log.logTitle("Connect USB")

        ' Modal, so loading waits here until the connection dialog closes. Status 2 means
        ' connected, the same code setOnLineLed uses for On Line.
        frmConnectCounter.ShowDialog()
        connectionStatus = frmConnectCounter.status

        If connectionStatus = 2 Then
            setOnLineLed(2)
            frmConnectCounter.startContinuosRxData()
            Log.logMsg(0, "FC3: unit [" & frmConnectCounter.boardDesc & "] CONNECTED.")
        Else
            setOnLineLed(0)
            Log.logMsg(3, "FC3: unit NOT CONNECTED.")
        End If

        ' associo gli handler
        AddHandler frmConnectCounter.comm.dataFrequency, AddressOf updateFrequency
        AddHandler frmConnectCounter.connectionLost, AddressOf connectionOff

        ' probe for Offset Value
        offset = getOffset()

        Log.logTitle("Start Connection executed")
    End Sub

    ''' <summary>
    ''' Handler for frmConnectCounter.connectionLost: clears the shared firmware version and
    ''' description, turns the LED to Off Line and shows the status text in a message box.
    ''' </summary>
    Private Sub connectionOff(ByVal sender As Object, ByVal status As String)
        CommonFC3School.versionFW = "--.--"
        CommonFC3School.descrFW = ""
        setOnLineLed(0)
        MsgBox("[" & status & "] " & "Connection lost.", MsgBoxStyle.Exclamation, "FC3")
        Log.logMsg(3, "FC3: unit NOT CONNECTED.")
    End Sub

    ''' <summary>
    ''' Decodes a received frame, which must hold at least 15 bytes. Bytes 4-7 hold the frequency
    ''' and bytes 8-11 the input voltage in thousandths, both as Int32 in BitConverter's machine
    ''' byte order. Byte 12 holds the gate-time code.
    ''' </summary>
    Private Sub updateFrequency(ByVal sender As Object, ByVal bufferRX() As Byte)
        Dim frequency As Integer
        Dim gateTime As Integer
        Dim preScale As Integer
        Dim stringText As String
        Dim factor As Integer
        Dim vin As Single

        frequency = BitConverter.ToInt32(bufferRX, 4)
        vin = BitConverter.ToInt32(bufferRX, 8)
        ' Converts thousandths to units, for example 12345 becomes 12.345. CInt then rounds this
        ' to 12 for the bar.
        vin /= 1000
        gateTime = bufferRX(12)
        preScale = bufferRX(13)
        factor = bufferRX(14)

        ' Groups thousands with the current culture's separator, for example 12345 becomes
        ' "12,345" in en-US.
        stringText = Format(frequency, "###,###,##0")

        Select Case gateTime
            Case 0                                      ' 1 Sec
                lblFrequency.Text = stringText
                gbChannel.Text = " [Gate time 1Sec] "
            Case 1                                      ' 100 mSec
                ' Integer-to-Boolean conversion, so only a nonzero frequency is trimmed and zero
                ' still shows "0".
                If frequency Then
                    ' At the 100 ms gate one trailing character is dropped, for example "12,345"
                    ' becomes "12,34".
                    lblFrequency.Text = Strings.Left(stringText, Len(stringText) - 1)
                Else
                    lblFrequency.Text = stringText
                End If
                gbChannel.Text = " [Gate time 100mSec] "
            Case 2                                      ' 10 mSec
                If frequency Then
                    ' Drops two trailing characters. Math.Max keeps the length from going negative
                    ' for a one-character string such as "5", which becomes "".
                    lblFrequency.Text = Strings.Left(stringText, Math.Max(Len(stringText) - 2, 0))
                Else
                    lblFrequency.Text = stringText
                End If
                gbChannel.Text = " [Gate time 10mSec] "
        End Select

        ' The caption was just rebuilt by the gate-time case, so a nonzero offset is appended once
        ' per frame.
        If offset Then
            gbChannel.Text &= "[offset: " & Format(offset, "###,###,##0") & "] "
        End If

        barVin.Value = CInt(vin)


    End Sub

    ''' <summary>
    ''' Applies the font and color settings stored as "name;size;style" strings and ARGB integers.
    ''' It is called at load and again after the setup dialog closes, so changes take effect at
    ''' once. The label and the group box share one background color.
    ''' </summary>
    Private Sub initText()
        Dim fontFreq As Font
        Dim fontNorm As Font
        Dim textColor As Color
        Dim backgroundColor As Color

        fontFreq = setFont(reg.registryRead("Status", "FreqFont", "Terminator Two;48;0"))
        textColor = Color.FromArgb(reg.registryRead("Status", "FreqColor", Color.Black.ToArgb))
        backgroundColor = Color.FromArgb(reg.registryRead("Status", "FreqBackColor", SystemColors.Control.ToArgb))
        lblFrequency.Font = fontFreq
        ' Font.Size is in points for fonts built by setFont. A 48 pt font gives a height of 78
        ' pixels.
        lblFrequency.Height = fontFreq.Size + 30
        lblFrequency.ForeColor = textColor
        lblFrequency.BackColor = backgroundColor


        fontNorm = setFont(reg.registryRead("Status", "ChannelFont", "Tahoma;16;0"))
        textColor = Color.FromArgb(reg.registryRead("Status", "ChannelColor", Color.Black.ToArgb))
        gbChannel.Font = fontNorm
        gbChannel.ForeColor = textColor
        gbChannel.BackColor = backgroundColor
    End Sub

    ''' <summary>
    ''' Needs at least three ';'-separated fields, otherwise indexing throws. Val reads the leading
    ''' number of the size, and the style text converts through its integer value: "Tahoma;16;0"
    ''' gives Tahoma 16 pt Regular.
    ''' </summary>
    Private Function setFont(ByVal fontWord As String) As Font
        Dim fontName As String
        Dim fontSize As Single
        Dim style As FontStyle

        fontName = fontWord.Split(";")(0)
        fontSize = Val(fontWord.Split(";")(1))
        style = CType(fontWord.Split(";")(2), FontStyle)
        Return New Font(fontName, fontSize, style)
    End Function

    ''' <summary>
    ''' Returns 0 without talking to the unit when the status is 0. Otherwise it sends command 32
    ''' and expects a 9-byte reply, whose bytes 1-4 form the Int32 offset.
    ''' </summary>
    Private Function getOffset() As Integer
        Dim bufferRX() As Byte
        Dim value As Integer

        If frmConnectCounter.status = 0 Then
            Return 0
        End If

        bufferRX = frmConnectCounter.sendAndReceiveBuffer(":32" & CommonFC3School.CR, 9)
        value = BitConverter.ToInt32(bufferRX, 1)
        Return value

    End Function

    ''' <summary>
    ''' Status codes 0 to 5 set the text and LED image. Any other value leaves the text unchanged
    ''' and clears the image, since ledImage stays Nothing. Refresh repaints immediately, so the
    ''' state shows even while blocking work follows.
    ''' </summary>
    Private Sub setOnLineLed(ByVal status As Integer)
        Dim ledImage As Bitmap = Nothing   ' The image

        Select Case status
            Case 0                      ' Off Line
                tssOnLine.Text = "Off Line"
                ledImage = My.Resources.red_off
            Case 1                      ' Connecting
                tssOnLine.Text = "Connecting"
                ledImage = My.Resources.red_on
            Case 2                      ' On Line
                tssOnLine.Text = "On Line" & " [" & frmConnectCounter.boardDesc & "]"
                ledImage = My.Resources.green_blink
            Case 3                      ' Collecting Data
                tssOnLine.Text = "Collecting Data" & " [" & frmConnectCounter.boardDesc & "]"
                ledImage = My.Resources.yellow_blink
            Case 4                      ' On Hold
                tssOnLine.Text = "On Hold" & " [" & frmConnectCounter.boardDesc & "]"
                ledImage = My.Resources.red_on
            Case 5                      ' WAIT
                tssOnLine.Text = "WAIT..."
                ledImage = My.Resources.red_on
        End Select

        tssOnLine.Image = ledImage
        Refresh()

    End Sub

    ''' <summary>
    ''' A missing Version value reads as the default "01.00", so a fresh install never triggers the
    ''' wipe. Any other stored version deletes the values under the key and then records "01.00".
    ''' </summary>
    Private Sub updateRegistry()
        Dim registryVersion As String

        registryVersion = reg.registryRead("Main", "Version", "01.00")

        ' empty the registry and reload ONLY USEFUL DATA
        If registryVersion = "01.00" Then
            Exit Sub
        End If

        reg.registryDelete(Nothing, Nothing)

        ' set the new registry version
        registryVersion = "01.00"
        reg.registryWrite("Main", "Version", registryVersion)

    End Sub

    ' E' gia' in esecuzione -------------------------------------------------------------------------------------------------
    Private Function AlreadyRunning() As Boolean
        ' Compares against processes with the same name and reports a duplicate only if one of
        ' them started earlier. Of two launches, only the later one exits.
        Dim procs() As Process
        Dim index As Integer
        Dim currentProcess As Process
        Dim currentProcessName As String


        currentProcess = Process.GetCurrentProcess
        currentProcessName = currentProcess.ProcessName

        procs = Process.GetProcessesByName(currentProcessName)
        ' A length of 1 means the list holds only this process.
        If procs.Length = 1 Then Return False

        For index = 0 To procs.Length - 1
            ' The current process is also in the list, but its start time is not earlier than its
            ' own, so it never matches itself.
            If procs(index).StartTime < currentProcess.StartTime Then
                MessageBox.Show("Another instance is already running.", "Already Running [" & currentProcessName & "]", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub setRegistryAndPid()
        ' Root key used by every reg.registryRead and reg.registryWrite call.
        reg.registryKeyValue = "Software\BrareVik\FC3 School\"
        ProductID(0) = 65026
    End Sub

    Private Delegate Sub MarshalToForm(ByVal action As String, ByVal textToAdd As String)

    ''' <summary>
    ''' Control.Invoke runs AccessForm synchronously on the form's UI thread, so a caller on another
    ''' thread blocks until AccessForm returns. The form's handle must already exist.
    ''' </summary>
    Public Sub MyMarshalToForm(ByVal action As String, ByVal textToDisplay As String)
        ' Create an array to hold objects including all of the parameters 
        ' associated with an ordinary call to AccessForm
        Dim args() As Object = {action, textToDisplay}
        ' Create an instance of the delegate 
        Dim d As New MarshalToForm(AddressOf AccessForm)
        Me.Invoke(d, args)
    End Sub

    Private Sub AccessForm(ByVal action As String, ByVal formText As String)
        Try
            Select Case action
                Case "AddItemToListBox"
            End Select
        Catch ex As Exception
            ' Do your exception handling here.
            DisplayException(Me.Name, ex)
            ' The exception is rethrown after display, so it travels back through Invoke to the
            ' thread that called MyMarshalToForm.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shows one OK message box with three lines: the exception message, the caller-supplied module
    ''' name and the name of the method that threw.
    ''' </summary>
    Public Shared Sub DisplayException(ByVal moduleName As String, ByVal e As Exception)
        Dim msg As String
        msg = "Exception: " & e.Message & vbCrLf
        msg &= "Module: " & moduleName & vbCrLf
        msg &= "Method: " & e.TargetSite.Name
        Dim Caption As String
        Caption = "Unexpected Exception"
        Dim buttons As MessageBoxButtons
        buttons = MessageBoxButtons.OK
        MessageBox.Show(msg, Caption, buttons)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' For this message MyBase.WndProc is not called, so the default handling is skipped.
        If m.Msg = 537 Then     ' WM_DEVICECHANGE - Value 537 or &H219
            Try

                ' wParam are: DBT_DEVICEARRIVAL 0x8000|DEC 32768 and DEC 7 DBT_DEVNODES_CHANGED
                If m.WParam.ToInt32 = 7 And frmConnectCounter.status <> 2 Then
                    Log.logMsg(0, "FC3: SWM unit board searching...")
                    frmConnectCounter.tryToConnect()

                    ' Mirrors the connect branch of frmMain_Load, but does not read the offset
                    ' again.
                    If frmConnectCounter.status = 2 Then
                        setOnLineLed(2)
                        frmConnectCounter.startContinuosRxData()
                        Log.logMsg(0, "FC3: unit CONNECTED.")
                        Log.logTitle("Start Connection executed")

                    Else
                        setOnLineLed(0)
                        Log.logTitle("Unit Connection failed")
                    End If

                End If

            Catch ex As Exception
                ' Do your exception handling here.
                DisplayException(Me.Name, ex)
                ' The rethrow carries the exception out of WndProc into the message loop.
                Throw
            End Try


        Else
            MyBase.WndProc(m)
        End If
    End Sub

    ' Gestione Menu ---------------------------------------------------------------------------------------------
    Private Sub tsmSetUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSetUp.Click
        ' The setup dialog is modal, and initText then reapplies any font or color changes saved
        ' to the registry.
        frmSetUp.ShowDialog()
        initText()
    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click
        Me.Close()
    End Sub

    Private Sub tsmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub btnChannel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChannel.Click
        ' Sends command 22 with a CR terminator. No reply is read here.
        frmConnectCounter.sendCMD(":22" & CommonFC3School.CR)
    End Sub

    Private Sub btnChangeVolt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeVolt.Click
        ' Sends command 23 with a CR terminator, again without reading a reply.
        frmConnectCounter.sendCMD(":23" & CommonFC3School.CR)
    End Sub

    ''' <summary>
    ''' Set once by frmMain_Load from getOffset, and shown by updateFrequency only when nonzero.
    ''' </summary>
    Private offset As Integer
End Class
