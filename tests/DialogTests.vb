''' <summary>
''' Checks that the set-up dialog's font and colour choices reach the main window at once and again
''' after a restart. It also checks that the About box shows the connected unit's firmware, or
''' dashes once the unit is gone. The font and colour pickers and the About box are all modal, so
''' each is answered by a whenOpen handler set before the click that opens it.
''' </summary>
Public Class DialogTests
    Inherits UiTest

    ' Presses answer in the font or colour dialog that button opens.
    Private Sub choose(ByVal button As Button, ByVal answer As String)
        ' A button whose Tag ends in Font opens the font dialog, and any other opens the colour
        ' dialog.
        whenOpen(If(button.Tag.EndsWith("Font"), "Font", "Color"), Sub(dialog As Form) dialog.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick())
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub setUpShowsChosenFontsAndColoursAtOnceAndAtTheNextStart()
        run(Sub()
            Dim main As frmMain = startMain(Nothing)
            whenOpen("SetUp", Sub(setUp As frmSetUp)
                ' Presetting the dialog's Font makes OK return it, so frmSetUp stores DejaVu
                ' Serif;20;1, Bold being style flag 1.
                setUp.dlgFont.Font = New Font("DejaVu Serif", 20, FontStyle.Bold)
                choose(setUp.btnFreqFont, "OK")
                setUp.dlgColor.Color = Color.Red
                choose(setUp.btnFreqColor, "OK")
                setUp.dlgColor.Color = Color.Yellow
                choose(setUp.btnFreqBackColor, "OK")
                setUp.dlgColor.Color = Color.Blue
                choose(setUp.btnChannelColor, "OK")
                setUp.dlgFont.Font = New Font("DejaVu Sans", 10, FontStyle.Italic)
                choose(setUp.btnChannelFont, "OK")
                setUp.dlgColor.Color = Color.Green
                ' Cancel writes nothing, so the channel colour stays blue.
                choose(setUp.btnChannelColor, "Cancel")
                setUp.btnClose.PerformClick()
            End Sub)
            main.tsmSetUp.PerformClick()
            ' The running window and a fresh start must show the same choices, the second reading
            ' them back from the registry.
            For Each shown As frmMain In {main, startMain(Nothing)}
                Assert.Equal("DejaVu Serif 20 Bold, DejaVu Sans 10 Italic", shown.lblFrequency.Font.Name & " " & shown.lblFrequency.Font.Size & " " & _
                    shown.lblFrequency.Font.Style.ToString & ", " & shown.gbChannel.Font.Name & " " & shown.gbChannel.Font.Size & " " & shown.gbChannel.Font.Style.ToString)
                Assert.Equal({Color.Red.ToArgb, Color.Yellow.ToArgb, Color.Blue.ToArgb}, {shown.lblFrequency.ForeColor.ToArgb, shown.gbChannel.BackColor.ToArgb, shown.gbChannel.ForeColor.ToArgb})
            Next
        End Sub)
    End Sub

    Private Function aboutSays(ByVal main As frmMain) As String
        Dim said As String = Nothing
        whenOpen("About FC3 School", Sub(about As frmAbout)
            said = about.lblFirmware.Text
            about.btnOK.PerformClick()
        End Sub)
        main.tsmAbout.PerformClick()
        Return said
    End Function

    <Fact>
    Public Sub aboutShowsTheUnitsFirmwareOrDashesWithoutOne()
        plugIn()
        run(Sub()
            Dim main As frmMain = startMain()
            ' The identity reply gives version 01.00 and the description Frequency counter.
            Assert.Equal("FC3 firmware 01.00 Frequency counter", aboutSays(main))
            ' The connection-lost message is modal, so it is accepted here or the test thread
            ' would stay blocked.
            whenOpen("FC3", Sub(message As Form) message.AcceptButton.PerformClick())
            unplug()
            waitFor(Function() main.tssOnLine.Text = "Off Line")
            ' After the link is lost the version is back to dashes, and the trailing space is the
            ' separator before an empty description.
            Assert.Equal("FC3 firmware --.-- ", aboutSays(main))
        End Sub)
    End Sub
End Class
