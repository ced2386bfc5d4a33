Imports MovieSticker2
Imports MovieSticker2.XmlIO

Public Class ListEditTests
    Inherits PlayerTest

    'リスト編集を開き、Edit を実行してから閉じるまで待つ
    Private Shared Sub EditList(ByVal F As frmMain, ByVal Edit As Action(Of frmListEdit))
        ' The handler is armed before the click because the editor is shown modally and
        ' PerformClick returns only after it closes; Edit runs inside the dialog.
        OnDialog(Sub(d) Edit(DirectCast(d, frmListEdit)))
        F.mniEditList.PerformClick()
    End Sub

    Private Shared Sub Drop(ByVal e As frmListEdit, ParamArray Files As String())
        ' Calls the list box's protected OnDragDrop by reflection with a FileDrop payload, as if
        ' the paths were dragged onto it.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(e.lsbMovies, {New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    Private Shared Function Items(ByVal e As frmListEdit) As String()
        ' Each list item is a DictionaryEntry whose Key holds the path.
        Return e.lsbMovies.Items.Cast(Of DictionaryEntry)().Select(Function(i) CStr(i.Key)).ToArray()
    End Function

    'ジョブ10: 閉じるときに保存を聞き (保存をキャンセルしたあとも)、初めての保存は名前を付けて保存する。開く、新規も使える
    <Fact>
    Public Sub EditorSavesAsOnCloseAndOpensAndClears()
        Dim List As String = Path.Combine(Temp, "edit.MvSt2Lst")
        Run(Sub(f)
                EditList(f, Sub(e)
                                Drop(e, MovieA, MovieB)
                                ' Cancels the Save As dialog that a first save opens, so the list
                                ' stays unsaved and the title keeps its (*) mark.
                                Answer(DialogResult.Cancel)
                                e.btnSave.PerformClick()
                                Assert.Equal("新規動画リスト(*)", e.Text)
                                ' On close, answers Yes to the save prompt, and the file dialog
                                ' that follows gets List.
                                Answer(DialogResult.Yes, Sub() AnswerFile(List))
                                e.btnClose.PerformClick()
                                Assert.False(e.Visible)
                            End Sub)
                Assert.Equal({MovieA, MovieB}, clsXML.ReadXML(List))
                EditList(f, Sub(e)
                                e.lsbMovies.Items.Clear()
                                ' Open's first dialog gets Yes, then its file dialog picks List,
                                ' which reloads A and B in order.
                                Answer(DialogResult.Yes, Sub() AnswerFile(List))
                                e.btnOpen.PerformClick()
                                Assert.Equal({MovieA, MovieB}, Items(e))
                                ' After opening, the title is the file name plus a space, without
                                ' the (*) mark.
                                Assert.Equal("edit.MvSt2Lst ", e.Text)
                                ' Answers Yes to New's prompt, after which the list is empty and
                                ' the title has no file name.
                                Answer(DialogResult.Yes)
                                e.btnNew.PerformClick()
                                Assert.Empty(Items(e))
                                Assert.Equal("新規動画リスト", e.Text)
                                e.btnClose.PerformClick()
                            End Sub)
            End Sub)
    End Sub

    'ジョブ11: ドロップしたファイルとリストファイルの中身を足し、上下に動かし、1つ消し、全部消す
    <Fact>
    Public Sub EditorDropsMovesDeletesAndClears()
        ' This list file holds only MovieB; dropping it next to MovieA adds its contents rather
        ' than the file itself.
        Dim Other As String = WriteList("other.MvSt2Lst", MovieB)
        Run(Sub(f)
                EditList(f, Sub(e)
                                Drop(e, MovieA, Other)
                                Assert.Equal({MovieA, MovieB}, Items(e))
                                ' Trace: the list is [A,B] with B selected. Up gives [B,A] and
                                ' disables Up at the top. Down restores [A,B] with B still
                                ' selected, so delete leaves [A].
                                e.lsbMovies.SelectedIndex = 1
                                e.btnOrderUp.PerformClick()
                                Assert.Equal({MovieB, MovieA}, Items(e))
                                Assert.False(e.btnOrderUp.Enabled)
                                e.btnOrderDown.PerformClick()
                                Assert.Equal({MovieA, MovieB}, Items(e))
                                e.btnDeleteItem.PerformClick()
                                Assert.Equal({MovieA}, Items(e))
                                ' Yes confirms clearing the list, then No declines saving on
                                ' close.
                                Answer(DialogResult.Yes)
                                e.btnClearList.PerformClick()
                                Assert.Empty(Items(e))
                                Answer(DialogResult.No)
                                e.btnClose.PerformClick()
                            End Sub)
            End Sub)
    End Sub

    'フォルダの追加は動画の拡張子 (大文字も) だけを、サブフォルダは選んだときだけ足す。ファイルの追加は選んだファイルを足す
    <Fact>
    Public Sub AddFolderTakesVideoExtensionsOnly()
        Dim Dir As String = Path.Combine(Temp, "videos")
        Directory.CreateDirectory(Path.Combine(Dir, "sub"))
        ' Creates two video files, one text file and one video in a subfolder; b.WMV checks that
        ' upper-case extensions count.
        For Each Name In {"a.mp4", "b.WMV", "notes.txt", "sub/c.avi"}
            File.WriteAllText(Path.Combine(Dir, Name), "")
        Next
        Run(Sub(f)
                EditList(f, Sub(e)
                                ' The path is preset so that pressing OK in the folder dialog,
                                ' opened by each add-folder menu entry, picks this folder.
                                e.fbdAdd.SelectedPath = Dir
                                OnDialog(Sub(d) ClickButton(d, "OK"))
                                e.mniNotIncludeSub.PerformClick()
                                ' Sorted because the order in which files are added is not
                                ' checked.
                                Assert.Equal({"a.mp4", "b.WMV"}, Items(e).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
                                e.lsbMovies.Items.Clear()
                                OnDialog(Sub(d) ClickButton(d, "OK"))
                                e.mniIncludeSub.PerformClick()
                                Assert.Equal({"a.mp4", "b.WMV", "c.avi"}, Items(e).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
                                AnswerFile(MovieB)
                                e.btnAddFile.PerformClick()
                                ' An added file goes to the end of the list.
                                Assert.Equal(MovieB, Items(e).Last())
                                Answer(DialogResult.No)
                                e.btnClose.PerformClick()
                            End Sub)
            End Sub)
    End Sub

    'ジョブ12: 再生中のプレイヤーの再生リストを取り込む (その再生中だけ使える)
    <Fact>
    Public Sub EditorImportsPlayingPlaylist()
        Settings.AutoStart = True
        ' List type 2 makes ListPath a player playlist name, which WriteWpl returns, and AutoStart
        ' starts it playing so that Import is enabled.
        Settings.ListType = 2
        Settings.ListPath = WriteWpl(MovieB, MovieA)
        Run(Sub(f)
                EditList(f, Sub(e)
                                Assert.True(e.btnImport.Enabled)
                                Answer(DialogResult.Yes)
                                e.btnImport.PerformClick()
                                ' Items are imported in playlist order, B before A, as written.
                                Assert.Equal({MovieB, MovieA}, Items(e))
                                Answer(DialogResult.No)
                                e.btnClose.PerformClick()
                            End Sub)
            End Sub)
    End Sub

    'リストファイルは書いたとおりに読め、別のルートのファイルは読めない
    <Fact>
    Public Sub ListFileRoundTripsAndRejectsOtherRoot()
        ' A blank entry and a name with a space must come back unchanged.
        Dim Items As String() = {MovieA, " ", "動画 b.mp4"}
        Assert.Equal(Items, clsXML.ReadXML(WriteList("round.MvSt2Lst", Items)))
        Dim Other As String = Path.Combine(Temp, "other.MvSt2Lst")
        ' The root element here is not the one WriteXML writes; ThrowsAny accepts
        ' InvalidOperationException or any type derived from it.
        File.WriteAllText(Other, "<?xml version=""1.0""?><list><string>a</string></list>")
        Assert.ThrowsAny(Of InvalidOperationException)(Function() clsXML.ReadXML(Other))
    End Sub

End Class
