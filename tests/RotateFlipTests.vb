''' <summary>
''' Checks that turning and mirroring move the photo, its red point and its crop together.
''' Start_With_Crop loads a 300 × 200 photo and sets the crop directly. Check compares the size, the
''' red pixel in img and in the redrawn canvas, the crop and the size label. A right turn maps (x,
''' y) to (H − 1 − y, x), so the point (10, 20) goes to (179, 10) and the crop (10, 20, 50, 40) to
''' (200 − 20 − 40, 10, 40, 50).
''' </summary>
Public Class RotateFlipTests

    ''' <summary>300 × 200 の写真で (10, 20) の赤い点と切り抜き (10, 20, 50, 40) を用意する。</summary>
    Private Function Start_With_Crop() As Form1
        Dim f = Start_Form()
        Drop(f, Make_Photo(300, 200))
        Set_Field(f, "srcDrawRectangle", New Rectangle(10, 20, 50, 40))
        Return f
    End Function

    Private Sub Check(ByVal f As Form1, ByVal W As Integer, ByVal H As Integer, ByVal Red As Point, ByVal Crop As Rectangle)
        Assert.Equal({W, H}, {f.img_Width, f.img_Height})
        Assert.Equal(Color.Red.ToArgb(), CType(Field(f, "img"), Bitmap).GetPixel(Red.X, Red.Y).ToArgb())
        Assert.True(CType(Field(f, "canvas"), Bitmap).GetPixel(Red.X, Red.Y).R > 250)
        Assert.Equal(New Size(W, H), CType(Field(f, "canvas"), Bitmap).Size)
        Assert.Equal(Crop, Field(f, "srcDrawRectangle"))
        Assert.Equal("【 画像サイズ ：　幅 " & Crop.Width & " x 高さ " & Crop.Height & " pixel 】", f.Label6.Text)
    End Sub

    <Fact>
    Public Sub Right_and_left_turns_move_the_photo_and_its_crop()
        Using f = Start_With_Crop()
            Press(f, 4)
            Check(f, 200, 300, New Point(179, 10), New Rectangle(140, 10, 40, 50))
            Press(f, 5)
            Check(f, 300, 200, New Point(10, 20), New Rectangle(10, 20, 50, 40))
            ' A left turn maps (x, y) to (y, W − 1 − x), so (10, 20) goes to (20, 299 − 10 = 289)
            ' and the crop Y becomes 300 − 10 − 50 = 240.
            Press(f, 5)
            Check(f, 200, 300, New Point(20, 289), New Rectangle(20, 240, 40, 50))
        End Using
    End Sub

    <Fact>
    Public Sub The_flip_menu_mirrors_the_photo_and_its_crop()
        Using f = Start_With_Crop()
            f.ContextMenuStrip2.Items(0).PerformClick()
            ' A horizontal mirror maps x to 299 − x, so 10 becomes 289 and the crop X becomes 300
            ' − 10 − 50 = 240.
            Check(f, 300, 200, New Point(289, 20), New Rectangle(240, 20, 50, 40))
            f.ContextMenuStrip2.Items(1).PerformClick()
            ' The vertical mirror then maps y to 199 − y, giving 179 and a crop Y of 200 − 20 − 40
            ' = 140.
            Check(f, 300, 200, New Point(289, 179), New Rectangle(240, 140, 50, 40))
        End Using
    End Sub

End Class
