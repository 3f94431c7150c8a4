''' <summary>
''' The program's name and version, and the connected unit's firmware.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProgram.Text = My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString
        lblFirmware.Text = "FC3 firmware " & CommonFC3School.versionFW & " " & CommonFC3School.descrFW
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
