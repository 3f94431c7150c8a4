''' <summary>
''' Checks the main window's start and exit: the saved place and size, its default looks, the
''' refusal of a second start, the debug log, and the emptying of settings stored by another
''' version. Each run begins from an emptied registry key, so values written before startMain are
''' the only saved ones.
''' </summary>
Public Class MainWindowTests
    Inherits UiTest

    <Fact>
    Public Sub startTakesSavedPlaceAndDefaultLookAndOpensTheConnectionDialog()
        run(Sub()
            reg.registryWrite("Status", "MainPosX", 30)
            reg.registryWrite("Status", "MainWidth", 520)
            Dim main As frmMain = startMain(Nothing)
            ' Only X and width are stored, so Y falls back to 0 and height to 275 beside the saved
            ' 30 and 520.
            Assert.Equal(New Rectangle(30, 0, 520, 275), main.Bounds)
            Assert.Equal(Color.Black.ToArgb, main.lblFrequency.ForeColor.ToArgb)
            Assert.Equal(16, main.gbChannel.Font.Size)
            Assert.Equal("Off Line", main.tssOnLine.Text)
            Assert.NotNull(main.tssOnLine.Image)
        End Sub)
    End Sub

    <Fact>
    Public Sub exitSavesPlaceAndSizeButNotAnOffScreenPlace()
        run(Sub()
            Dim main As frmMain = startMain(Nothing)
            main.Bounds = New Rectangle(60, 70, 510, 290)
            main.tsmExit.PerformClick()
            main = startMain(Nothing)
            Assert.Equal(New Rectangle(60, 70, 510, 290), main.Bounds)
            ' An off-screen place at -32000 is not saved, but the size is, so the next start opens
            ' at 60,70 with 400 by 250.
            main.Bounds = New Rectangle(-32000, -32000, 400, 250)
            main.Close()
            Assert.Equal(New Rectangle(60, 70, 400, 250), startMain(Nothing).Bounds)
        End Sub)
    End Sub

    <Fact>
    Public Sub secondStartSaysSoAndExitsWhileTheFirstRuns()
        Dim runtime As String = IO.Directory.CreateDirectory(IO.Path.GetTempFileName() & ".d").FullName & "/FC3School"
        Dim program As String = IO.Path.Combine(AppContext.BaseDirectory, "FC3School.exe")
        ' Copying the runtime's executable as FC3School makes both starts run under that process
        ' name, with the program as argument.
        IO.File.Copy("/proc/" & Process.GetCurrentProcess.Id & "/exe", runtime)
        Dim first As Process = start(runtime, program)
        ' The pause gives the first start time to be running before the second begins.
        Threading.Thread.Sleep(3000)
        Dim second As Process = start(runtime, program)
        Try
            ' xdotool waits for the Already Running window and presses Return. The second start
            ' must then exit while the first keeps running.
            Assert.True(start("xdotool", "search --sync --onlyvisible --name ""^Already Running \[FC3School\]$"" key --window %1 Return").WaitForExit(30000))
            Assert.True(second.WaitForExit(10000))
            Assert.False(first.HasExited)
        Finally
            first.Kill()
            If Not second.HasExited Then second.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub debugLogRecordsStartConnectionAndExitInFileAndWindow()
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.GetTempFileName() & ".d").FullName
        run(Sub()
            reg.registryWrite("Main", "Debug", True)
            reg.registryWrite("Main", "EnableDebugLog", True)
            reg.registryWrite("Main", "DebugLogPath", folder)
            Dim main As frmMain = startMain(Nothing)
            ' Booleans come back from the registry as text, and registryRead turns them into
            ' Boolean because the default is one.
            Assert.Equal(Of Object)(True, reg.registryRead("Main", "Debug", False))
            Dim lines() As String = IO.File.ReadAllLines(folder & "/FC3SchoolDebug.log")
            Assert.EndsWith("Connect USB -----", lines(0))
            ' The dialog closed without connecting, so the log holds its title line and then a
            ' fault line.
            Assert.EndsWith("FAULT FC3: unit NOT CONNECTED.", lines(1))
            ' Log writes each line, date included, both to the file and to every open frmLog, so
            ' the window's list matches the file line by line.
            Assert.Equal(lines, FC3_School.My.MyProject.Forms.frmLog.lstLog.Items.Cast(Of String))
            main.Close()
            Assert.Contains("FC3 program exit.", IO.File.ReadAllText(folder & "/FC3SchoolDebug.log"))
        End Sub)
    End Sub

    <Fact>
    Public Sub otherStoredVersionEmptiesSettingsButNoVersionKeepsThem()
        run(Sub()
            reg.registryWrite("Status", "MainWidth", 600)
            Assert.Equal(600, startMain(Nothing).Width)
            reg.registryWrite("Main", "Version", "00.90")
            ' A different stored version empties the settings, so the width falls back to 500 and
            ' the version is rewritten as 01.00.
            Assert.Equal(500, startMain(Nothing).Width)
            Assert.Equal("01.00", reg.registryRead("Main", "Version", ""))
        End Sub)
    End Sub
End Class
