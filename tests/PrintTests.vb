Imports System.Drawing.Printing

Public Class PrintTests

    <Fact>
    Public Sub The_print_window_previews_the_fitted_photo_enlarges_it_and_prints_with_the_flag_on()
        Using f = Start_Form()
            Drop(f, Make_Photo(4000, 3000, "jpg"))
            ' 827 × 1169 is A4 in the hundredths of an inch used by System.Drawing.Printing.
            f.pd.DefaultPageSettings.PaperSize = New PaperSize("A4", 827, 1169)
            f.pd.DefaultPageSettings.Landscape = False

            ' 各ページで pd_PrintPage の後に、印刷中かどうかと描いた場所を記録する
            Dim Pages As New List(Of Tuple(Of Boolean, Rectangle))
            AddHandler f.pd.PrintPage, Sub(s, e) Pages.Add(Tuple.Create(f.Print_Flag, f.p_Rectangle))

            Using w As New Form2
                w.Show(f)
                w.PrintPreviewControl1.Refresh()
                Application.DoEvents()
                ' 写真 4000 × 3000 は幅で合わせて 0.20675 倍：827 × 620 を Y 274 に描く
                Assert.Equal(Tuple.Create(False, New Rectangle(0, 274, 827, 620)), Pages.Last())

                w.Button3.PerformClick()
                w.PrintPreviewControl1.Refresh()
                Application.DoEvents()
                ' One enlarge step gives 827 × 1.1 ≈ 910 and 620 × 1.1 ≈ 682, still centred: (827
                ' − 910) / 2 ≈ -41 and (1169 − 682) / 2 ≈ 243.
                Assert.Equal(Tuple.Create(False, New Rectangle(-41, 243, 910, 682)), Pages.Last())

                Dim Previews = Pages.Count
                w.Button5.PerformClick()
                ' Printing adds exactly one page to those the preview drew.
                Assert.Equal(Previews + 1, Pages.Count)
                ' True here shows the flag was on while the page was drawn for printing; the next
                ' line shows it is cleared afterwards.
                Assert.True(Pages.Last().Item1)
                Assert.False(f.Print_Flag)
            End Using
        End Using
    End Sub

End Class
