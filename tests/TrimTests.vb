''' <summary>
''' Checks cropping with the mouse on a photo drawn 1:1, where screen and photo coordinates differ
''' by a fixed offset of 4. Press(f, 3) starts cropping and puts ContextMenuStrip1 on the box. Drag
''' sends MouseDown, one MouseMove and MouseUp. Commit ends cropping, which turns the screen
''' rectangle Area_rect into the photo crop srcDrawRectangle and restores ContextMenuStrip2.
''' Starting a new crop shows the whole photo and keeps the previous crop in srcDrawRectangle_temp.
''' </summary>
Public Class TrimTests

    ''' <summary>枠より 10 ピクセル小さい写真は等倍で (4, 4) に描かれ、画面と写真の座標が 4 ずれるだけになる。</summary>
    Private Function Start_With_Photo() As Form1
        Dim f = Start_Form()
        Drop(f, Make_Photo(f.Picture_Box.Width - 10, f.Picture_Box.Height - 10))
        Return f
    End Function

    ''' <summary>切り抜 をもう一度押す：ボタンがフォーカスを取って確定し、その押下では切り抜きを再開しない。</summary>
    Private Sub Commit(ByVal f As Form1)
        [Call](f, "Picture_Box_LostFocus", f.Picture_Box, EventArgs.Empty)
        Press(f, 3)
    End Sub

    Private Sub Drag(ByVal f As Form1, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        [Call](f, "Picture_Box_MouseDown", f.Picture_Box, Mouse(X1, Y1))
        [Call](f, "Picture_Box_MouseMove", f.Picture_Box, Mouse(X2, Y2))
        [Call](f, "Picture_Box_MouseUp", f.Picture_Box, Mouse(X2, Y2))
    End Sub

    Private Function Crop(ByVal f As Form1) As Rectangle
        Return CType(Field(f, "srcDrawRectangle"), Rectangle)
    End Function

    <Fact>
    Public Sub A_drag_at_16_to_9_becomes_the_crop_when_trimming_is_ended()
        Using f = Start_With_Photo()
            Press(f, 3)
            Assert.True(Field(f, "Trimming_Flag"))
            Assert.Same(f.ContextMenuStrip1, f.Picture_Box.ContextMenuStrip)

            f.ContextMenuStrip1.Items(5).PerformClick()
            ' With 16:9 chosen, a 160-pixel-wide drag gets a height of 160 × 9 / 16 = 90, whatever
            ' the pointer's Y.
            Drag(f, 14, 24, 174, 300)
            Assert.Equal(New Rectangle(14, 24, 160, 90), Field(f, "Area_rect"))
            Commit(f)

            Assert.False(Field(f, "Trimming_Flag"))
            ' Screen (14, 24) minus the offset 4 gives photo (10, 20).
            Assert.Equal(New Rectangle(10, 20, 160, 90), Crop(f))
            Assert.Equal("【 画像サイズ ：　幅 160 x 高さ 90 pixel 】", f.Label6.Text)
            Assert.Same(f.ContextMenuStrip2, f.Picture_Box.ContextMenuStrip)

            ' 再び切り抜くと写真全体を表示し、今の切り抜き枠を残す
            Press(f, 3)
            Assert.Equal(New Rectangle(0, 0, f.Picture_Box.Width - 10, f.Picture_Box.Height - 10), Crop(f))
            Assert.Equal(New Rectangle(10, 20, 160, 90), Field(f, "srcDrawRectangle_temp"))
        End Using
    End Sub

    <Fact>
    Public Sub A_double_click_selects_the_whole_photo_and_a_click_without_a_drag_keeps_the_crop()
        Using f = Start_With_Photo()
            Dim Whole As New Rectangle(0, 0, f.Picture_Box.Width - 10, f.Picture_Box.Height - 10)
            Press(f, 3)
            Drag(f, 24, 34, 124, 84)
            Commit(f)
            Assert.Equal(New Rectangle(20, 30, 100, 50), Crop(f))

            Press(f, 3)
            ' A drag of zero size leaves the previous crop unchanged when committed.
            Drag(f, 60, 60, 60, 60)
            Commit(f)
            Assert.Equal(New Rectangle(20, 30, 100, 50), Crop(f))

            Press(f, 3)
            [Call](f, "Picture_Box_MouseDown", f.Picture_Box, Mouse(60, 60))
            [Call](f, "Picture_Box_MouseUp", f.Picture_Box, Mouse(60, 60))
            ' A double-click selects the whole photo, even after a click without movement.
            [Call](f, "Picture_Box_DoubleClick", f.Picture_Box, EventArgs.Empty)
            Commit(f)
            Assert.Equal(Whole, Crop(f))
        End Using
    End Sub

    <Fact>
    Public Sub A_drag_past_the_photo_stops_at_its_edge_in_either_direction()
        Using f = Start_With_Photo()
            Press(f, 3)
            ' Dragging up-left from screen (204, 104) is clipped at the photo's top-left corner,
            ' giving photo (0, 0) to (200, 100).
            Drag(f, 204, 104, -50, -50)
            Commit(f)
            Assert.Equal(New Rectangle(0, 0, 200, 100), Crop(f))

            ' 1:2 の縦長は、ドラッグした範囲に収まる大きさになる
            Press(f, 3)
            f.ContextMenuStrip1.Items(6).PerformClick()
            ' At 1:2 the height is clipped at the photo's edge and the width is half of it,
            ' rounded down; screen X 104 maps to photo X 100.
            Drag(f, 104, 4, 9999, 9999)
            Commit(f)
            Dim Drag_Height = f.Picture_Box.Height - 11
            Assert.Equal(New Rectangle(100, 0, Drag_Height \ 2, Drag_Height), Crop(f))
        End Using
    End Sub

End Class
