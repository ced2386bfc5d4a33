''' <summary>
''' Starts the slider at the saved volume, and on OK saves the slider value to settings and pushes
''' it to the main player.
''' </summary>
Public Class frmVolume

    Private Sub frmVolume_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        trbVolume.Value = My.Settings.Volume

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        My.Settings.Volume = trbVolume.Value
        frmMain.wmpMain.settings.volume = trbVolume.Value

    End Sub

End Class
