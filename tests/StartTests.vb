Public Class StartTests

    <Fact>
    Public Sub Start_shows_eight_buttons_with_only_open_enabled_and_the_eleven_info_rows()
        Using f = Start_Form()
            ' Field reads a member by name; Take(8) checks only the first eight elements, so the
            ' array may be longer.
            Dim Buttons = CType(Field(f, "Function_Button"), Button())
            Assert.Equal({"開く", "光補正", "色補正", "切り抜", "右回転", "左回転", "保存", "印刷"}, Buttons.Take(8).Select(Function(b) b.Text).ToArray())
            Assert.Equal({True, False, False, False, False, False, False, False}, Buttons.Take(8).Select(Function(b) b.Enabled).ToArray())
            Assert.Equal({"撮影日時", "絞り値", "シャッター速度", "露出補正", "ISO感度", "カメラメーカー", "カメラ機種", "画像サイズ", "画像解像度", "ファイルサイズ", "保存場所"},
                         f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            Assert.Equal("【 画像サイズ ： 】", f.Label6.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Splash_shows_the_version_and_copyright_of_the_assembly()
        Using s As New SplashScreen1
            s.Show()
            Assert.Equal("Ver. 1.00", s.Version.Text)
            Assert.Equal(GetType(Form1).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyCopyrightAttribute), False).Cast(Of Reflection.AssemblyCopyrightAttribute).Single().Copyright, s.Copyright.Text)
        End Using
    End Sub

End Class
