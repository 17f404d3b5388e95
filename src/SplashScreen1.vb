Partial Public NotInheritable Class SplashScreen1

    'SplashScreen1では、Tableレイアウトパネルを使用して、
    '動的にレイアウトされたスプラッシュスクリーンのテキストを表示するように
    '設定されています。

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'バージョンの表示形式は、設定された Major.Minor バージョン番号です。

        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        'Copyright は、Assebly 属性ダイアログでも指定した情報を入力できます。
        Copyright.Text = My.Application.Info.Copyright
    End Sub

    ''' <summary>
    ''' Runs when the Version label is clicked; the body is empty, so a click leaves the label
    ''' showing the Major.Minor text filled into its format string at load and changes nothing else
    ''' on the form.
    ''' </summary>
    Private Sub Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Version.Click

    End Sub
End Class
