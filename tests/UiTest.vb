<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test runs on a thread of its own, so the forms' default instances are new for it, with the
' program's settings emptied before it and the unit stand-in stopped after it.
Public MustInherit Class UiTest
    Implements IDisposable

    Protected Const PORT As String = "/dev/ttyACM0"
    Private unit As Process

    Protected Sub run(ByVal test As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim thread As New Threading.Thread(Sub()
            Try
                test()
            Catch ex As Exception
                failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
            End Try
        End Sub)
        reg.registryKeyValue = "Software\BrareVik\FC3 School\"
        reg.registryDelete(Nothing, Nothing)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Protected Shared Function start(ByVal program As String, ByVal arguments As String) As Process
        Return Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False})
    End Function

    ' Plugs the unit stand-in in.
    Protected Sub plugIn(ByVal ParamArray args() As String)
        unit = start("python3", AppContext.BaseDirectory & "/../../../../stubs/fc3unit.py " & String.Join(" ", args))
        waitFor(Function() IO.File.Exists(PORT))
    End Sub

    Protected Sub unplug()
        start("kill", unit.Id).WaitForExit()
        unit.WaitForExit()
        unit = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If unit IsNot Nothing Then unplug()
    End Sub

    ' Starts the main window; the connection dialog connects to port, or closes where it is Nothing.
    Protected Function startMain(Optional ByVal port As String = PORT) As frmMain
        whenOpen("FC3 - Connect USB", Sub(dialog As frmConnectCounter)
            dialog.cmbPort.SelectedItem = port
            If port IsNot Nothing Then dialog.btnConnect.PerformClick()
            dialog.Close()
        End Sub)
        startMain = New frmMain
        startMain.Show()
    End Function

    ' Runs action, from a timer, on the first visible form with this title, as a modal dialog opens.
    Protected Sub whenOpen(ByVal title As String, ByVal action As Action(Of Object))
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
            Dim open As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible And f.Text = title)
            If open Is Nothing Then Exit Sub
            tmr.Stop()
            action(open)
        End Sub
        tmr.Start()
    End Sub

    ' Lets the forms run until condition holds, for 10 s at the most.
    Protected Shared Sub waitFor(ByVal condition As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(10)
        Do Until condition()
            Assert.True(Now < limit, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub
End Class
