''' <summary>
''' Edits an ordered list of video file paths and saves or loads it through XmlIO.clsXML. Each list
''' entry is a DictionaryEntry whose Key holds the full path and whose Value holds the bare file
''' name, and only the Keys are written on save. Entries come from list files, file and folder
''' pickers, drag and drop, or the main form's Windows Media Player playlist. Every edit sets
''' IsDirty and calls SetTitle, while FileName and FilePath track the current file; an empty
''' FileName makes ProcBtnSave ask for a path before saving.
''' </summary>
Public Class frmListEdit

    ''' <summary>
    ''' Lower-case extensions with a leading dot, checked only by AddFolder; other ways of adding
    ''' files do not filter by extension.
    ''' </summary>
    Private C_TargetExt() As String = {".avi", ".mpg", ".mpeg", ".mp4", ".flv", ".wmv", ".mov", ".vob"}
    Private FileName As String = String.Empty
    Private FilePath As String = String.Empty
    Private IsDirty As Boolean = False
    ''' <summary>
    ''' btnSave_Click reports only ErrorOccured, and btnClose_Click closes only on Successed.
    ''' </summary>
    Private Enum SaveResult
        Successed = 0
        ErrorOccured = -1
        Canceled = 1
    End Enum

#Region "フォームイベント"
    ''' <summary>
    ''' フォームがShownになったときに発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmListEdit_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Import is offered only while the main form is playing a Windows Media Player playlist.
        btnImport.Enabled = frmMain.PlayMode = frmMain.ListType.WMPPlayList
    End Sub

#End Region

#Region "ツールバーイベント"


    ''' <summary>
    ''' 新規ボタンをクリックして発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click
        If MsgBox("現在の編集内容を破棄して新規リストを作成しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            lsbMovies.Items.Clear()
            IsDirty = False
            FileName = String.Empty
            FilePath = String.Empty
            SetTitle()
        End If
    End Sub


    ''' <summary>
    ''' 開くボタンをクリックして発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles btnOpen.Click
        If MsgBox("現在の編集内容を破棄してリストファイルを読み込みますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            If ofdList.ShowDialog(Me) = DialogResult.OK Then
                lsbMovies.Items.Clear()
                ' Each path returned by ReadXML becomes an entry whose Key is the path and whose
                ' Value is its file name.
                For Each item As String In XmlIO.clsXML.ReadXML(ofdList.FileName)
                    Dim fn As String = IO.Path.GetFileName(item)
                    lsbMovies.Items.Add(New System.Collections.DictionaryEntry(item, fn))
                Next
                ' The list now matches the file on disk, so it starts out clean.
                IsDirty = False
                FilePath = ofdList.FileName
                FileName = IO.Path.GetFileName(FilePath)
                SetTitle()
            End If
        End If
    End Sub

    ''' <summary>
    ''' 保存ボタンをクリックして発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click

        If ProcBtnSave() = SaveResult.ErrorOccured Then
            MsgBox("動画リストファイルの保存に失敗しました", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Btn_Saveの処理実体
    ''' </summary>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Private Function ProcBtnSave() As SaveResult

        Try
            ' An empty FileName means the list has never been saved or loaded, so a destination is
            ' requested first.
            If FileName.Equals(String.Empty) Then
                If sfdList.ShowDialog(Me) = DialogResult.OK Then
                    SaveToFile(sfdList.FileName)
                    ' FilePath is set only after SaveToFile returns, so a failed write leaves the
                    ' previous path in place.
                    FilePath = sfdList.FileName
                    FileName = IO.Path.GetFileName(FilePath)
                Else
                    ' The dialog was dismissed, so nothing is written and IsDirty stays as it was.
                    Return SaveResult.Canceled
                End If
            Else
                SaveToFile(FilePath)
            End If
            IsDirty = False
            SetTitle()
            Return SaveResult.Successed

        Catch ex As Exception
            ' Any exception from the dialog or from SaveToFile is turned into ErrorOccured instead
            ' of propagating.
            Return SaveResult.ErrorOccured
        End Try
    End Function

    ''' <summary>
    ''' インポートボタンをクリックして発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click

        ' Chr(13) & Chr(10) puts a line break inside the prompt.
        If MsgBox("現在の編集内容を破棄して再生中の" & Chr(13) & Chr(10) & "Windows Media Player再生リストをインポートしますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            lsbMovies.Items.Clear()
            Dim cpList As WMPLib.IWMPPlaylist = frmMain.wmpMain.currentPlaylist

            For i As Integer = 0 To cpList.count - 1
                Dim mda As WMPLib.IWMPMedia = cpList.Item(i)
                Dim fn As String = IO.Path.GetFileName(mda.sourceURL)
                lsbMovies.Items.Add(New System.Collections.DictionaryEntry(mda.sourceURL, fn))
            Next
            ' FileName and FilePath are not changed, so saving after an import writes to the
            ' current FilePath when one is set.
            IsDirty = True
            SetTitle()
        End If
    End Sub

#End Region

#Region "リストボックス関連イベント"
    ''' <summary>
    ''' リストの選択index変更時に発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lsbMovies_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lsbMovies.SelectedIndexChanged
        ' For example, with three items, index 0 enables Down and Delete but not Up, index 2
        ' disables Down, and -1 disables all three buttons.
        Dim Selected As Boolean = lsbMovies.SelectedIndex >= 0
        btnOrderUp.Enabled = lsbMovies.SelectedIndex > 0
        btnOrderDown.Enabled = Selected AndAlso lsbMovies.SelectedIndex <> lsbMovies.Items.Count - 1
        btnDeleteItem.Enabled = Selected
    End Sub

    ''' <summary>
    ''' ユーザがリストボックスの領域内にドラッグ アンド ドロップ操作を行った時に発生する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lsbMovies_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lsbMovies.DragEnter
        'ドラッグされているデータがファイルかチェック
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops get the Copy effect; any other data is refused, so DragDrop is not
            ' raised for it.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' ユーザがリストボックスの領域内にドラッグしたデータをドロップ（マウス ボタンを離す ）した時に発生する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lsbMovies_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lsbMovies.DragDrop
        ' Dropped items are appended to the existing list rather than replacing it.
        Dim droppedFiles As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        For Each item As String In droppedFiles
            ' The extension is compared in lower case, so a list file with any casing of .mvst2lst
            ' is expanded into the paths it contains instead of being added itself.
            If IO.Path.GetExtension(item).ToLower.Equals(".mvst2lst") Then
                For Each slItem As String In XmlIO.clsXML.ReadXML(item)
                    Dim sfn As String = IO.Path.GetFileName(slItem)
                    lsbMovies.Items.Add(New System.Collections.DictionaryEntry(slItem, sfn))
                Next
            Else
                Dim fn As String = IO.Path.GetFileName(item)
                lsbMovies.Items.Add(New System.Collections.DictionaryEntry(item, fn))
            End If
        Next
        IsDirty = True
        SetTitle()
    End Sub

#End Region

#Region "フッダーボタン"
    ''' <summary>
    ''' 「＋」ボタンクリックで発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddFile_Click(sender As System.Object, e As System.EventArgs) Handles btnAddFile.Click
        If ofdMovie.ShowDialog(Me) = DialogResult.OK Then
            For Each item As String In ofdMovie.FileNames
                Dim fn As String = IO.Path.GetFileName(item)
                lsbMovies.Items.Add(New System.Collections.DictionaryEntry(item, fn))
            Next
            IsDirty = True
            SetTitle()
        End If
    End Sub

    Private Sub btnAddFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnAddFolder.Click
        ' Converts the button's bottom-left corner from its parent's client coordinates to screen
        ' coordinates, so the menu opens directly under the button.
        Dim pt As Point = btnAddFolder.Parent.PointToScreen(New Point(btnAddFolder.Left, btnAddFolder.Bottom))
        cmsFolder.Show(pt.X, pt.Y)
    End Sub

    Private Sub mniIncludeSub_Click(sender As Object, e As System.EventArgs) Handles mniIncludeSub.Click
        AddFolder(True)
    End Sub

    Private Sub mniNotIncludeSub_Click(sender As Object, e As System.EventArgs) Handles mniNotIncludeSub.Click
        AddFolder(False)
    End Sub

    Private Sub AddFolder(ByVal IncludeSubFolder As Boolean)
        If fbdAdd.ShowDialog(Me) = DialogResult.OK Then
            ' IIf returns Object, which is converted back to a SearchOption, and ToArray
            ' enumerates the whole folder tree before any entry is added.
            Dim sfl() As String = IO.Directory.EnumerateFiles(fbdAdd.SelectedPath, "*", IIf(IncludeSubFolder, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly)).ToArray
            For Each item As String In sfl
                ' For example, "Clip.MP4" gives ".mp4" and is added, while "clip.mkv" is skipped.
                If C_TargetExt.Contains(IO.Path.GetExtension(item).ToLower) Then
                    lsbMovies.Items.Add(New System.Collections.DictionaryEntry(item, IO.Path.GetFileName(item)))
                End If
            Next
            ' The list is marked dirty even when no file in the folder matched.
            IsDirty = True
            SetTitle()
        End If
    End Sub

    Private Sub btnClearList_Click(sender As System.Object, e As System.EventArgs) Handles btnClearList.Click
        If MsgBox("リストに登録したファイルをすべてクリアしますがよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            lsbMovies.Items.Clear()
            ' Clearing counts as a change, so the empty list can be saved over the file.
            IsDirty = True
            SetTitle()
        End If
    End Sub

    Private Sub btnDeleteItem_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteItem.Click
        ' Removal matches entries by value, so when the same path appears twice the first equal
        ' entry is removed. This button is enabled only while an item is selected.
        lsbMovies.Items.Remove(lsbMovies.SelectedItem)
        IsDirty = True
        SetTitle()
    End Sub

    Private Sub btnOrderUp_Click(sender As System.Object, e As System.EventArgs) Handles btnOrderUp.Click
        ' Up is enabled only for an index above 0, so i - 1 is never negative.
        Dim i As Integer = lsbMovies.SelectedIndex
        ' The entry is copied out before RemoveAt because the selection is lost once it is
        ' removed.
        Dim item As System.Collections.DictionaryEntry = DirectCast(lsbMovies.SelectedItem, System.Collections.DictionaryEntry)
        lsbMovies.Items.RemoveAt(i)
        lsbMovies.Items.Insert(i - 1, item)
        ' Reselecting raises SelectedIndexChanged, which refreshes which buttons are enabled for
        ' the new position.
        lsbMovies.SelectedIndex = i - 1
        IsDirty = True
        SetTitle()
    End Sub

    Private Sub btnOrderDown_Click(sender As System.Object, e As System.EventArgs) Handles btnOrderDown.Click
        Dim i As Integer = lsbMovies.SelectedIndex
        Dim item As System.Collections.DictionaryEntry = DirectCast(lsbMovies.SelectedItem, System.Collections.DictionaryEntry)
        lsbMovies.Items.RemoveAt(i)
        lsbMovies.Items.Insert(i + 1, item)
        ' Down is disabled on the last item, so i + 1 is never past the end after the removal.
        lsbMovies.SelectedIndex = i + 1
        IsDirty = True
        SetTitle()
    End Sub
#End Region

#Region "フォームボタンイベント"
    ''' <summary>
    ''' フォームを終了する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click

        If IsDirty Then
            Dim res As MsgBoxResult = MsgBox("リストの変更を保存しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3)
            Select Case res
                Case MsgBoxResult.Yes
                    ' The form stays open if the save dialog is cancelled or the save fails, and
                    ' no error message is shown on this path.
                    If ProcBtnSave() = SaveResult.Successed Then
                        Me.Close()
                    End If
                Case MsgBoxResult.No
                    Me.Close()
                ' Cancel leaves the form open with the edits intact.
                Case MsgBoxResult.Cancel
            End Select
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' IsDirty、FileNameなどの状態からタイトルを制御する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTitle()
        ' For example, a dirty list loaded from "a.mvst2lst" is titled "a.mvst2lst (*)", and a
        ' clean list with no file is titled "新規動画リスト".
        Me.Text = If(FileName.Equals(String.Empty), "新規動画リスト", FileName & " ") & If(IsDirty, "(*)", String.Empty)
    End Sub

#End Region

    ''' <summary>
    ''' 現在のリストボックスをファイルに保存する
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <remarks></remarks>
    Private Sub SaveToFile(ByVal Path As String)
        ' Starts from an empty array; the ReDim sizes it to Items.Count - 1, so an empty list
        ' writes zero paths.
        Dim slt(-1) As String
        ReDim Preserve slt(lsbMovies.Items.Count - 1)

        For i As Integer = 0 To lsbMovies.Items.Count - 1
            Dim item As System.Collections.DictionaryEntry = DirectCast(lsbMovies.Items(i), System.Collections.DictionaryEntry)
            ' Only the full path in Key is saved, in the order shown in the list box.
            slt(i) = item.Key.ToString
        Next

        XmlIO.clsXML.WriteXML(Path, slt)

        ' FileName is updated here, but FilePath is set only by the caller, ProcBtnSave.
        FileName = IO.Path.GetFileName(Path)
        IsDirty = False
        SetTitle()

    End Sub


End Class
