' Lets the user pick one of the media player's playlists whose PlayListType is wpl. MakeList runs
' on Shown and fills the list box and ListCollection in step, so a list box index names the
' playlist at the same position. OK copies that playlist into ListItem, which stays Nothing until
' then.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Class frmImport

    Private P_ListItem As WMPLib.IWMPPlaylist
    Friend ReadOnly Property ListItem() As WMPLib.IWMPPlaylist
        Get
            Return Me.P_ListItem
        End Get
    End Property

    Private ListCollection As New List(Of WMPLib.IWMPPlaylist)()

    Private Sub frmImport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        MakeList()
    End Sub

    Private Sub lsbPlayLists_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbPlayLists.SelectedIndexChanged
        ' OK is enabled only while a row is selected, so btnOK_Click never indexes ListCollection
        ' with -1.
        Me.btnOK.Enabled = (Me.lsbPlayLists.SelectedIndex >= 0)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.P_ListItem = Me.ListCollection(Me.lsbPlayLists.SelectedIndex)
    End Sub

    Private Sub MakeList()
        Dim All As WMPLib.IWMPPlaylistArray = frmMain.wmpMain.playlistCollection.getAll

        Me.lsbPlayLists.Items.Clear()
        Me.ListCollection.Clear()

        For i As Integer = 0 To All.count - 1
            If All.Item(i).getItemInfo("PlayListType").ToLower.Equals("wpl") Then
                Me.lsbPlayLists.Items.Add(All.Item(i).name)
                Me.ListCollection.Add(All.Item(i))
            End If
            Application.DoEvents()
        Next

    End Sub

End Class
