''' <summary>
''' Shows and saves the playback and notification preferences in My.Settings: the controls are
''' loaded when the form is shown, dependent controls follow their checkboxes, and OK writes
''' everything back. Resume choices only count while auto-start is on.
''' </summary>
Public Class frmOption

    Private Sub frmOption_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        chkAutoStart.Checked = My.Settings.AutoStart
        ' Applied after the auto-start checkbox, so the saved resume choice overwrites any default
        ' its change handler picked.
        rdoResumeItem.Checked = My.Settings.ResumeItem
        rdoResumeList.Checked = My.Settings.ResumeList
        chkRepeat.Checked = My.Settings.AutoRepeat
        chkShowBalloon.Checked = My.Settings.ShowBalloon
        nudTimeOut.Value = My.Settings.BalloonTimeOut

    End Sub

    Private Sub chkAutoStart_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAutoStart.CheckedChanged

        rdoResumeItem.Enabled = chkAutoStart.Checked
        rdoResumeList.Enabled = chkAutoStart.Checked

        ' Turning auto-start on with neither resume option selected picks the item option, so a
        ' choice is always saved.
        If chkAutoStart.Checked = True AndAlso (rdoResumeItem.Checked = False And rdoResumeList.Checked = False) Then
            rdoResumeItem.Checked = True
        End If

    End Sub

    Private Sub chkShowBalloon_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowBalloon.CheckedChanged

        nudTimeOut.Enabled = chkShowBalloon.Checked

    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        My.Settings.AutoStart = chkAutoStart.Checked
        My.Settings.AutoRepeat = chkRepeat.Checked
        My.Settings.ShowBalloon = chkShowBalloon.Checked
        ' CInt rounds the decimal control value to the nearest integer.
        My.Settings.BalloonTimeOut = CInt(nudTimeOut.Value)

        ' With auto-start off, both resume flags are stored as False whatever the radio buttons
        ' show.
        If chkAutoStart.Checked = True Then
            My.Settings.ResumeItem = rdoResumeItem.Checked
            My.Settings.ResumeList = rdoResumeList.Checked
        Else
            My.Settings.ResumeItem = False
            My.Settings.ResumeList = False
        End If

    End Sub


End Class
