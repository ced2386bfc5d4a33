''' <summary>
''' Fills the name and version labels from the running application's assembly information when the
''' form is shown.
''' </summary>
Public Class frmVer

    Private Sub frmVer_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        lblName.Text = My.Application.Info.ProductName
        lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString

    End Sub

End Class
