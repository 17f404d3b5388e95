''' <summary>
''' Checks that the manual button opens the manual beside the program in the help viewer. The test
''' points MONO_HELP_VIEWER at a shell script that writes its first argument to a file, then clicks
''' Button1. It polls up to 50 × 100 ms = 5 s for that file and compares the recorded path. Finally
''' it reads the manual next to the assembly and checks that it contains /index.html.
''' </summary>
Public Class ManualTests

    <Fact>
    Public Sub The_manual_button_opens_the_built_manual_beside_the_program_in_the_help_viewer()
        ' 説明書のビューアーの代わりに、渡されたファイル名を書き留めるスクリプトを使う
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim Viewer = IO.Path.Combine(Folder, "viewer.sh")
        Dim Record = IO.Path.Combine(Folder, "opened.txt")
        File.WriteAllText(Viewer, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & Record & "'" & vbLf)
        Process.Start("chmod", "+x " & Viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Viewer)

        Using f = Start_Form()
            f.Button1.PerformClick()
            For i = 1 To 50
                If File.Exists(Record) Then Exit For
                Threading.Thread.Sleep(100)
            Next
        End Using

        Assert.Equal(IO.Path.Combine(Application.StartupPath, "GraphicBloomer.chm"), File.ReadAllText(Record))
        ' ビルドが説明書をプログラム（GraphicBloomer.exe）の隣に置いている
        Dim Manual = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath), "GraphicBloomer.chm")
        Assert.Contains("/index.html", Text.Encoding.ASCII.GetString(File.ReadAllBytes(Manual)))
    End Sub

End Class
