''' <summary>
''' Checks the light and colour panels using the grey 100 photo from Make_Photo, which has one red
''' point. After each slider change it reads the private canvas bitmap to see the recoloured pixel.
''' Each test presses a function button to open its panel, moves a slider, and checks the label text
''' and one pixel. It then calls the label's double-click handler, which restores the slider's
''' default and the original pixel. The ranges of one allow for rounding of the computed colour.
''' </summary>
Public Class AdjustTests

    Private Function Canvas(ByVal f As Form1) As Bitmap
        Return CType(Field(f, "canvas"), Bitmap)
    End Function

    <Fact>
    Public Sub The_panels_show_one_at_a_time_and_a_tab_switch_hides_them()
        Using f = Start_Form()
            Drop(f, Make_Photo(100, 80))
            Press(f, 1)
            ' Tag 1 shows only Panel1 and tag 2 only Panel2, so opening one panel hides the other.
            Assert.Equal({True, False, False}, {f.Panel1.Visible, f.Panel2.Visible, f.Panel3.Visible})
            Press(f, 2)
            Assert.Equal({False, True, False}, {f.Panel1.Visible, f.Panel2.Visible, f.Panel3.Visible})
            ' Selecting the second tab leaves only Panel3 showing.
            f.TabControl1.SelectedIndex = 1
            Assert.Equal({False, False, True}, {f.Panel1.Visible, f.Panel2.Visible, f.Panel3.Visible})
        End Using
    End Sub

    <Fact>
    Public Sub Light_sliders_recolour_the_canvas_and_a_label_double_click_resets_them()
        Using f = Start_Form()
            Drop(f, Make_Photo(100, 80))
            Press(f, 1)

            ' 明るさ +5 は 5 × 15 を足す：100 → 175
            f.TrackBar1.Value = 5
            Assert.Equal("明るさ（5）", f.Label1.Text)
            Assert.InRange(Canvas(f).GetPixel(0, 0).R, 174, 175)
            [Call](f, "Label1_DoubleClick", f.Label1, EventArgs.Empty)
            Assert.Equal(0, f.TrackBar1.Value)
            Assert.InRange(Canvas(f).GetPixel(0, 0).R, 99, 100)

            ' 鮮やかさ -10（0）は白黒：赤 255 は 0.3086 × 255 の灰色になる
            f.TrackBar6.Value = 0
            Assert.Equal("鮮やかさ（-10）", f.Label10.Text)
            Dim Red = Canvas(f).GetPixel(10, 20)
            Assert.InRange(Red.R, 77, 80)
            ' Equal R, G and B show that the red point became a neutral grey at saturation 0.
            Assert.Equal(Red.R, Red.G)
            Assert.Equal(Red.R, Red.B)
            [Call](f, "Label10_DoubleClick", f.Label10, EventArgs.Empty)
            ' This slider resets to 10, while its value 0 shows as -10 in the label.
            Assert.Equal(10, f.TrackBar6.Value)
            Assert.True(Canvas(f).GetPixel(10, 20).R > 250)
        End Using
    End Sub

    <Fact>
    Public Sub Colour_sliders_change_one_channel()
        Using f = Start_Form()
            Drop(f, Make_Photo(100, 80))
            Press(f, 2)

            ' 赤 +3 は 1.25 倍
            f.TrackBar3.Value = 3
            Assert.Equal("赤（3）", f.Label3.Text)
            Dim c = Canvas(f).GetPixel(0, 0)
            ' 100 × 1.25 = 125; green and blue stay at 100 because only the red channel changes.
            Assert.InRange(c.R, 124, 125)
            Assert.InRange(c.G, 99, 100)
            Assert.InRange(c.B, 99, 100)
            [Call](f, "Label3_DoubleClick", f.Label3, EventArgs.Empty)
            Assert.InRange(Canvas(f).GetPixel(0, 0).R, 99, 100)
        End Using
    End Sub

End Class
