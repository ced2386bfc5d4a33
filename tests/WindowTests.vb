Imports MovieSticker2

''' <summary>
''' Exercises the main form's window handling: dragging the title and the borders with simulated
''' mouse events, the title toggle, percentage and preset sizes, and the colour menus driven through
''' the colour dialog. Mouse points line up with the form's screen bounds. Dialogs are answered by a
''' handler given to OnDialog before the menu click that opens them.
''' </summary>
Public Class WindowTests
    Inherits PlayerTest

    'ジョブ4: タイトルをドラッグするとウィンドウが動く
    <Fact>
    Public Sub DraggingTitleMovesWindow()
        Run(Sub(f)
                f.Location = New Point(50, 50)
                Mouse(f.lblTitle, "MouseDown", New Point(100, 100))
                Mouse(f.lblTitle, "MouseMove", New Point(130, 90))
                Mouse(f.lblTitle, "MouseUp", New Point(130, 90))
                ' The drag moves by (30, -10), so (50, 50) becomes (80, 40).
                Assert.Equal(New Point(80, 40), f.Location)
            End Sub)
    End Sub

    'ジョブ5: 枠をドラッグすると大きさが変わる。角は2方向、辺は1方向、左と上は位置も動く
    <Fact>
    Public Sub DraggingBorderResizesWindow()
        Run(Sub(f)
                ' The bounds end at x 590 and y 406, so (588, 404) lies on the bottom-right
                ' corner.
                f.Bounds = New Rectangle(100, 100, 490, 306)
                ' The images are kept so that, after the drag, they can be shown to be disposed.
                Dim Old As Image() = {f.picMain.Image, f.spcMain.Panel2.BackgroundImage, f.lblTitle.Image, f.picMessage.Image}
                Mouse(f.picMain, "MouseDown", New Point(588, 404))
                Mouse(f.picMain, "MouseMove", New Point(618, 424))
                '描き直しで前の画像は捨てる
                Assert.All(Old, Sub(i) Assert.Throws(Of ArgumentException)(Function() i.Width))
                Mouse(f.picMain, "MouseUp", New Point(618, 424))
                ' Dragging the corner by (30, 20) grows the width and height by those amounts, and
                ' the position stays.
                Assert.Equal(New Rectangle(100, 100, 520, 326), f.Bounds)

                Mouse(f.picMain, "MouseDown", New Point(102, 102))
                Mouse(f.picMain, "MouseMove", New Point(72, 92))
                Mouse(f.picMain, "MouseUp", New Point(72, 92))
                ' From the top-left corner, a move of (-30, -10) shifts the position to (70, 90)
                ' and grows the size to 550 by 336.
                Assert.Equal(New Rectangle(70, 90, 550, 336), f.Bounds)

                ' The right edge is now at x 620, so (617, 250) is on that edge. Only the width
                ' grows, by 20, and the vertical move is ignored.
                Mouse(f.picMain, "MouseDown", New Point(617, 250))
                Mouse(f.picMain, "MouseMove", New Point(637, 270))
                Mouse(f.picMain, "MouseUp", New Point(637, 270))
                Assert.Equal(New Rectangle(70, 90, 570, 336), f.Bounds)
            End Sub)
    End Sub

    'ジョブ6: 表示 > タイトルでタイトルバーを出し入れし、覚える
    <Fact>
    Public Sub TitleMenuTogglesTitleBar()
        Run(Sub(f)
                f.mniTitle.PerformClick()
                Assert.True(f.spcMain.Panel1Collapsed)
                Assert.False(Settings.ShowTitle)
                f.mniTitle.PerformClick()
                Assert.False(f.spcMain.Panel1Collapsed)
                Assert.True(Settings.ShowTitle)
            End Sub)
    End Sub

    'ジョブ7: 動画の大きさの割合とプリセットで、再生領域に枠を足した大きさになる
    <Fact>
    Public Sub SizeMenusSizeThePlayerArea()
        Run(Sub(f)
                WaitUntil(Function() f.wmpMain.currentMedia IsNot Nothing)
                ' Frame is what the form adds around the player, and it stays the same through
                ' every resize.
                Dim Frame As Size = f.Size - f.wmpMain.Size
                f.mni100pc.PerformClick()
                ' The movie is 320 by 180, so 100% and 200% give that size and twice it, while the
                ' 240p preset gives 426 by 240.
                Assert.Equal(New Size(320, 180) + Frame, f.Size)
                f.mni200pc.PerformClick()
                Assert.Equal(New Size(640, 360) + Frame, f.Size)
                f.mni240p.PerformClick()
                Assert.Equal(New Size(426, 240) + Frame, f.Size)
            End Sub, WriteList("a.MvSt2Lst", MovieA))
    End Sub

    '割合のサイズは動画がないときだけ使えない
    <Fact>
    Public Sub PercentSizesNeedAMovie()
        Run(Sub(f)
                ' Enabled is checked with the drop-down open, both before and after a movie is
                ' loaded.
                f.mnhWndSize.ShowDropDown()
                Assert.False(f.mni100pc.Enabled)
                f.mnhWndSize.HideDropDown()
                f.wmpMain.URL = MovieA
                f.mnhWndSize.ShowDropDown()
                Assert.True(f.mni100pc.Enabled)
                f.mnhWndSize.HideDropDown()
            End Sub)
    End Sub

    'ジョブ8: ウィンドウ色とタイトル色を色ダイアログで選び、覚える。キャンセルでは変わらない
    <Fact>
    Public Sub ColourMenusStoreChosenColours()
        Run(Sub(f)
                Dim Picked As Color
                OnDialog(Sub(d) Picked = PickColour(d, 1))
                f.mniWndColor.PerformClick()
                ' The picked colour must differ from gray, and it must be stored and painted into
                ' the title image.
                Assert.NotEqual(Color.Gray.ToArgb(), Picked.ToArgb())
                Assert.Equal(Picked.ToArgb(), Settings.WindowColor.ToArgb())
                Assert.Equal(Picked.ToArgb(), CType(f.lblTitle.Image, Bitmap).GetPixel(0, 0).ToArgb())
                OnDialog(Sub(d) Picked = PickColour(d, 2))
                f.mniTitleColor.PerformClick()
                Assert.Equal(Picked.ToArgb(), Settings.TitleColor.ToArgb())
                Dim WndColor As Color = Settings.WindowColor
                ' Cancelling after clicking a different cell leaves the window colour as it was.
                OnDialog(Sub(d) PickColour(d, 3, "Cancel"))
                f.mniWndColor.PerformClick()
                Assert.Equal(WndColor.ToArgb(), Settings.WindowColor.ToArgb())
            End Sub)
    End Sub

    '色ダイアログで Index 番目の基本色をクリックしてボタン Btn を押し、その色を返す
    Private Shared Function PickColour(ByVal d As Form, ByVal Index As Integer, Optional ByVal Btn As String = "OK") As Color
        ' Cells are found by the name of their control type and taken in order, with Index
        ' counting from 0.
        Dim Cell As Control = Controls(Of Control)(d).Where(Function(c) c.GetType().Name = "SmallColorControl").ElementAt(Index)
        ' OnClick is protected, so it is called through reflection to select the cell as a click
        ' would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Cell, {EventArgs.Empty})
        ' The dialog's last panel is read as the chosen colour before the button closes the
        ' dialog.
        Dim Picked As Color = Controls(Of Panel)(d).Last().BackColor
        ClickButton(d, Btn)
        Return Picked
    End Function

End Class
