''' <summary>
''' Checks zooming and panning through the private desDrawRectangle and zoomRatio. Wheel notches and
''' the Up and Down keys multiply the ratio by 1.1 or 0.9. The wheel keeps the photo point under the
''' cursor in place, and the keys keep the centre in place. Dragging pans only while the button is
''' held and only when pressed on the photo. Resizing the form refits the photo so that one side
''' fills the box less 10 pixels.
''' </summary>
Public Class ViewTests

    Private Function Des(ByVal f As Form1) As Rectangle
        Return CType(Field(f, "desDrawRectangle"), Rectangle)
    End Function

    <Fact>
    Public Sub The_wheel_zooms_about_the_cursor_and_stops_at_its_limits()
        Using f = Start_Form()
            Drop(f, Make_Photo(400, 300))
            Dim P As New Point(200, 150)
            For i = 1 To 3
                [Call](f, "Picture_Box_MouseWheel", f.Picture_Box, Mouse(P.X, P.Y, 120))
            Next
            ' Gives the photo X under the cursor in photo pixels: the screen distance from the
            ' photo's left edge divided by the ratio.
            Dim Before As Double = (P.X - Des(f).X) / Field(f, "zoomRatio")
            Dim Zoom = Field(f, "zoomRatio")
            [Call](f, "Picture_Box_MouseWheel", f.Picture_Box, Mouse(P.X, P.Y, 120))

            Assert.Equal(Zoom * 1.1, Field(f, "zoomRatio"), 6)
            Assert.True(Des(f).Width > f.Picture_Box.Width)
            ' A tolerance of one pixel, because the drawn rectangle holds integers.
            Assert.InRange(CDbl((P.X - Des(f).X) / Field(f, "zoomRatio")), Before - 1, Before + 1)

            ' 縮小は写真が枠の半分以下になったところで止まる
            For i = 1 To 40
                [Call](f, "Picture_Box_MouseWheel", f.Picture_Box, Mouse(P.X, P.Y, -120))
            Next
            Assert.True(Des(f).Width <= f.Picture_Box.Width / 2 And Des(f).Height <= f.Picture_Box.Height / 2)
            ' The last accepted step started above half, so one side is still above half × 0.9,
            ' less one for rounding.
            Assert.True(Des(f).Width > f.Picture_Box.Width / 2 * 0.9 - 1 Or Des(f).Height > f.Picture_Box.Height / 2 * 0.9 - 1)
        End Using
    End Sub

    <Fact>
    Public Sub Up_zooms_about_the_centre_and_a_modifier_key_does_nothing()
        Using f = Start_Form()
            Drop(f, Make_Photo(400, 300))
            Dim Zoom = Field(f, "zoomRatio")
            ' Shift+Up carries a modifier, so the ratio must stay unchanged.
            [Call](f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Up Or Keys.Shift))
            Assert.Equal(Zoom, Field(f, "zoomRatio"))

            For i = 1 To 4
                [Call](f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Up))
            Next
            ' 1.1 ^ 4 = 1.4641 times the fitted ratio.
            Assert.Equal(Zoom * 1.1 ^ 4, Field(f, "zoomRatio"), 6)
            ' 中央の点（写真の中心）は中央に残る
            Assert.InRange(CDbl(Des(f).X + Des(f).Width / 2), f.Picture_Box.Width / 2 - 2, f.Picture_Box.Width / 2 + 2)
            Assert.InRange(CDbl(Des(f).Y + Des(f).Height / 2), f.Picture_Box.Height / 2 - 2, f.Picture_Box.Height / 2 + 2)

            [Call](f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Down))
            ' 1.4641 × 0.9 = 1.31769 times the fitted ratio.
            Assert.Equal(Zoom * 1.1 ^ 4 * 0.9, Field(f, "zoomRatio"), 6)
        End Using
    End Sub

    <Fact>
    Public Sub Dragging_the_photo_moves_it_until_the_button_is_released_and_resizing_refits_it()
        Using f = Start_Form()
            Drop(f, Make_Photo(400, 300))
            Dim Fitted = Des(f)
            Dim Start As New Point(Fitted.X + 50, Fitted.Y + 50)

            [Call](f, "Picture_Box_MouseDown", f.Picture_Box, Mouse(Start.X, Start.Y))
            [Call](f, "Picture_Box_MouseMove", f.Picture_Box, Mouse(Start.X + 30, Start.Y - 20))
            ' While the button is held, the photo moves by the pointer's offset (+30, −20).
            Assert.Equal(New Point(Fitted.X + 30, Fitted.Y - 20), Des(f).Location)
            [Call](f, "Picture_Box_MouseUp", f.Picture_Box, Mouse(Start.X + 30, Start.Y - 20))
            ' After release, pointer moves no longer pan the photo.
            [Call](f, "Picture_Box_MouseMove", f.Picture_Box, Mouse(Start.X + 90, Start.Y + 90))
            Assert.Equal(New Point(Fitted.X + 30, Fitted.Y - 20), Des(f).Location)

            ' 写真の外で押しても動かない
            [Call](f, "Picture_Box_MouseDown", f.Picture_Box, Mouse(1, 1))
            [Call](f, "Picture_Box_MouseMove", f.Picture_Box, Mouse(60, 60))
            Assert.Equal(New Point(Fitted.X + 30, Fitted.Y - 20), Des(f).Location)

            f.Width += 100
            Application.DoEvents()
            Assert.NotEqual(Fitted, Des(f))
            ' After the resize the photo is refitted, so one side equals the box size less 10.
            Assert.True(Des(f).Width = f.Picture_Box.Width - 10 Or Des(f).Height = f.Picture_Box.Height - 10)
        End Using
    End Sub

End Class
