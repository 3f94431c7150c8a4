''' <summary>
''' Edits the display settings that frmMain.initText reads. Each button's Tag names its setting under
''' Status; a choice confirmed in the dialog is written at once.
''' </summary>
Public Class frmSetUp

    ' A font is stored as "name;size;style", the style being the integer FontStyle flags.
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreqFont.Click, btnChannelFont.Click
        If dlgFont.ShowDialog() = DialogResult.OK Then
            reg.registryWrite("Status", sender.Tag, dlgFont.Font.Name & ";" & _
                dlgFont.Font.Size.ToString(Globalization.CultureInfo.InvariantCulture) & ";" & CInt(dlgFont.Font.Style))
        End If
    End Sub

    ' A colour is stored as its ARGB Integer.
    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreqColor.Click, btnFreqBackColor.Click, btnChannelColor.Click
        If dlgColor.ShowDialog() = DialogResult.OK Then
            reg.registryWrite("Status", sender.Tag, dlgColor.Color.ToArgb)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
