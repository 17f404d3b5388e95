' Implements the main window of a photo viewer and adjuster. It loads a picture file and fits a
' chosen region of it into Picture_Box. The user can zoom with the wheel or arrow keys, drag the
' picture, crop by dragging a frame, rotate or flip, and adjust brightness, contrast, saturation
' and colour gains, then save or print the cropped result. The loaded bitmap img changes only by
' rotation or flip; Color_Arrange rebuilds the same-sized bitmap canvas from it, and painting,
' saving and printing all read canvas. srcDrawRectangle is the crop in image pixels and
' desDrawRectangle is where it appears on screen; Image_Process derives the second from the first,
' so code that changes the crop calls Image_Process, then Color_Arrange where pixels changed, then
' Invalidate. Cropping is a mode that button 3 enters and that ends when Picture_Box loses focus,
' with flags coordinating the two.
Option Explicit On

Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Drawing2D

''' <summary>
''' The fields below use two coordinate systems. srcDrawRectangle, srcDrawRectangle_temp and
''' NewTrimRect are in pixels of img, while desDrawRectangle and Area_rect are in Picture_Box client
''' pixels. zoomRatio is screen pixels per image pixel, so a screen x maps roughly to
''' srcDrawRectangle.X + (x - desDrawRectangle.X) / zoomRatio.
''' </summary>
Public Class Form1

#Region "定数と変数の宣言"

    ''定数の宣言
    'B_No:ボタン数、T_M_No:切り抜き縦横比メニュー数、F_M_No:オプションメニュー数
    Private B_No As Integer = 8
    ''' <summary>
    ''' VB array declarations give the upper index, so Function_Button(B_No) has slots 0 to 8 and
    ''' T_Context_Menu has 0 to 10. The loops in Form1_Load and File_Open stop at count minus 1, so
    ''' the top slot of each array stays Nothing.
    ''' </summary>
    Private T_M_No As Integer = 10
    Private F_M_No As Integer = 2

    ''変数の宣言
    '機能ボタンオブジェクト
    Private Function_Button(B_No) As Button
    'トリミング縦横比の選択肢オブジェクト
    Private T_Context_Menu(T_M_No) As ToolStripMenuItem
    'その他機能の選択肢オブジェクト
    Private F_Context_Menu(F_M_No) As ToolStripMenuItem

    '描画する部分の切り取り座標
    Private srcDrawRectangle As System.Drawing.Rectangle
    '描画する座標とサイズ
    Private desDrawRectangle As System.Drawing.Rectangle
    '前回の描画する部分の切り取り座標
    Private srcDrawRectangle_temp As System.Drawing.Rectangle

    '描画作成用作業座標
    Private Area_rect As System.Drawing.Rectangle

    '新しい切り抜き枠
    Private NewTrimRect As System.Drawing.Rectangle

    ''画像の表示に関する変数
    '対象画像
    Private img As Bitmap
    ''' <summary>
    ''' Size of img, set by File_Open and refreshed after each rotation; Image_RotateFlip relies on
    ''' these still holding the pre-rotation size while it moves the crop.
    ''' </summary>
    Public img_Width As Integer
    Public img_Height As Integer
    ''' <summary>
    ''' Resolution read from the file; File_Save copies it onto the saved bitmap only when both
    ''' values are positive, and File_Open shows it in the information list.
    ''' </summary>
    Public img_wDpi As Single
    Public img_hDpi As Single

    '色調整を行うキャンバス
    Private canvas As Bitmap
    ' ズーム倍率
    Private zoomRatio As Double = 1.0
    'ズームの基点
    Private click_point As System.Drawing.Point
    '画像開始位置
    Private imgPoint1 As System.Drawing.Point
    'クリック位置
    Private mouse_point As System.Drawing.Point

    ''' <summary>
    ''' Set by MouseDown outside crop mode and cleared by MouseUp; while it is set, MouseMove drags
    ''' desDrawRectangle.
    ''' </summary>
    Private Move_Flag As Boolean
    ''' <summary>
    ''' True from a press of button 3 until Picture_Box loses focus. While it is set the wheel and
    ''' arrow keys do nothing, MouseDown starts a frame instead of a drag, and Paint draws the old
    ''' and new frames.
    ''' </summary>
    Private Trimming_Flag As Boolean
    ''' <summary>
    ''' Set by Picture_Box_LostFocus when crop mode ends, so that a click on the Trimming button,
    ''' which took focus away, does not restart crop mode at once. Button_Click reads and clears it,
    ''' and the form, tab control and help button also clear it.
    ''' </summary>
    Private Trimming_End_Flag As Boolean


    '切り抜き用開始座標オブジェクト
    Private sPos As MouseEventArgs
    '切り抜き用終了座標オブジェクト
    Private ePos As MouseEventArgs

    ''画像の解像度
    Private hRes As Single
    Private vRes As Single

    ''印刷関係の変数
    'PrintDocumentオブジェクト宣言
    Public pd As New Printing.PrintDocument()
    'ページ設定ダイアログオブジェクト宣言
    Public psd As New PageSetupDialog()
    '印刷ダイアログオブジェクト宣言
    Public pdlg As New PrintDialog()

    '印刷に使う描画する座標とサイズ
    Public p_Rectangle As System.Drawing.Rectangle

    '印刷に使う倍率(１:写真→ページ、２:ページ→DPI補正）
    Public p_zoomRatio1 As Double = 1.0
    ''' <summary>
    ''' pd_PrintPage recomputes p_zoomRatio1 for every page as the fit to MarginBounds times
    ''' p_zoomRatio2, so p_zoomRatio2 = 1 fills the margins. Print_Flag chooses there between
    ''' drawing for the printer and drawing the preview with guide frames.
    ''' </summary>
    Public p_zoomRatio2 As Double = 1.0
    'プレビュー実行時とそれ以外の判定フラグ
    Public Print_Flag As Boolean

    '0:自由選択　1:1：1　2:2：1　3:3：2　4:4：3　5:16：9
    '6:1：2　7:2：3　8:3：4　9:9：16
    Private Horizontal As Double = 0
    ''' <summary>
    ''' Horizontal:Vertical is the aspect ratio that Picture_Box_MouseMove enforces while a crop
    ''' frame is dragged; both zero, the default and menu item 0, means free selection.
    ''' </summary>
    Private Vertical As Double = 0

    '説明書ファイルのパス
    Private strHelpPath As String = System.IO.Path.Combine(Application.StartupPath, "GraphicBloomer.chm")

#End Region

#Region "フォームの新規作成"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region "フォーム＋ボタン設定..FormKeyDown/FormLoad/TMenuClick/FormResize/"
    ''' <summary>
    ''' img and canvas are created and replaced together by File_Open, so both are released here;
    ''' both are Nothing if no picture was ever opened.
    ''' </summary>
    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        If Not IsNothing(img) Then
            '終了時の画像リソースの開放
            img.Dispose()
        End If

        '追加機能利用時のリソース開放
        If Not IsNothing(canvas) Then
            canvas.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Clearing the flag lets the next press of the Trimming button start crop mode again.
    ''' </summary>
    Private Sub Form1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        '切り抜き有効化判定フラグの無効化
        Trimming_End_Flag = False

    End Sub


    ''' <summary>
    ''' Zooms by 10% per Up or Down press around the image point shown at the centre of Picture_Box,
    ''' with the same steps as Picture_Box_MouseWheel, which anchors on the mouse instead; does
    ''' nothing in crop mode.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Ref_Point becomes the image offset under the box centre. Example: box width 700,
        ' desDrawRectangle.X = -50 and zoomRatio 2 give Ref_Point.X = (350 + 50) / 2 = 200.
        Dim Ref_Point As New Point

        '非切り抜き時
        If Not Trimming_Flag Then
            '参照点の再設定（Picture_Box表示領域の中心位置に表示している写真上の点）
            Ref_Point = New Point(Math.Round((Picture_Box.Width / 2 - desDrawRectangle.X) / zoomRatio, MidpointRounding.AwayFromZero), Math.Round((Picture_Box.Height / 2 - desDrawRectangle.Y) / zoomRatio, _
                             MidpointRounding.AwayFromZero))

            '押されたキーが「↑」の場合（上キーが押されたらズームイン）
            If e.KeyData = Keys.Up Then
                '縮小率が1000%ではない場合でキーが押された場合は、縮尺率を上げる
                If desDrawRectangle.Width < Picture_Box.Width * 10 Or desDrawRectangle.Height < Picture_Box.Height * 10 Then
                    ' Each press multiplies zoomRatio by 1.1 (Up) or 0.9 (Down). Up is refused
                    ' once both displayed sides are at least ten times the box, and Down once both
                    ' are at most half of it, so the limits test the displayed size rather than
                    ' zoomRatio.
                    zoomRatio = zoomRatio * 1.1
                End If
            ElseIf e.KeyData = Keys.Down Then
                '押されたキーが「↓」の場合（下キーが押されたらズームアウト）
                If desDrawRectangle.Width > Picture_Box.Width / 2 Or desDrawRectangle.Height > Picture_Box.Height / 2 Then
                    '縮小率が50%ではない場合でキーが押された場合は、縮尺率を下げる
                    zoomRatio = zoomRatio * 0.9
                End If
            End If

            ' The displayed size is recomputed from the crop size and the new ratio rather than by
            ' scaling the previous size, so rounding does not accumulate across steps.
            desDrawRectangle.Width = Math.Round(srcDrawRectangle.Width * zoomRatio, MidpointRounding.AwayFromZero)
            desDrawRectangle.Height = Math.Round(srcDrawRectangle.Height * zoomRatio, MidpointRounding.AwayFromZero)

            '写真の幅がPicture_Boxより小さい時、描画場所を中央一致に再設定
            If desDrawRectangle.Width < Picture_Box.Width Then
                ' A picture narrower than the box is centred; otherwise X puts Ref_Point back at
                ' the box centre. Continuing the example, zoomRatio 2.2 gives X = 350 - 200 * 2.2
                ' = -90. Unlike Image_Process, this centring has no 10-pixel border or +4 offset.
                desDrawRectangle.X = Math.Round((Picture_Box.Width - srcDrawRectangle.Width * zoomRatio) / 2, MidpointRounding.AwayFromZero)
            Else
                'X座標の最終座標を作成
                'Picture_Box表示領域の中心付近を基点として写真を描画する場所とサイズ変更後値から算出
                desDrawRectangle.X = Math.Round((Picture_Box.Width) / 2 - Ref_Point.X * zoomRatio, MidpointRounding.AwayFromZero)
            End If

            '写真の高さがPicture_Boxより小さい時、描画場所を中央一致に再設定
            If desDrawRectangle.Height < Picture_Box.Height Then
                ' The same rule applied vertically, with Ref_Point.Y kept at the vertical centre.
                desDrawRectangle.Y = Math.Round((Picture_Box.Height - srcDrawRectangle.Height * zoomRatio) / 2, MidpointRounding.AwayFromZero)
            Else
                '縮尺率を変えた場合のY座標の最終座標を作成
                desDrawRectangle.Y = Math.Round((Picture_Box.Height) / 2 - Ref_Point.Y * zoomRatio, MidpointRounding.AwayFromZero)
            End If

            '描画
            Picture_Box.Invalidate()
        End If


    End Sub

    ''' <summary>
    ''' Builds the parts of the window not made in the designer: fixed panel and tab layout, the
    ''' 11-row information list, eight tool buttons, tooltips, print objects and both context menus.
    ''' It then opens the first command-line argument that names an existing file.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Function_Name(B_No) As String
        Dim T_Menu(T_M_No) As String
        Dim F_Menu(F_M_No) As String

        Dim Fun_image(B_No) As Image

        Dim File_Path As String

        Dim Function_i, Function_j As Integer

        ' Each row is {label, value}. Rows 0 to 6 line up with the Exif_Id order in File_Open and
        ' rows 7 to 10 with the file details it writes by index, so this order and File_Open must
        ' change together.
        Dim Photo_Informa1 As String() = New String(1) {"撮影日時", ""}
        Dim Photo_Informa2 As String() = New String(1) {"絞り値", ""}
        Dim Photo_Informa3 As String() = New String(1) {"シャッター速度", ""}
        Dim Photo_Informa4 As String() = New String(1) {"露出補正", ""}
        Dim Photo_Informa5 As String() = New String(1) {"ISO感度", ""}
        Dim Photo_Informa6 As String() = New String(1) {"カメラメーカー", ""}
        Dim Photo_Informa7 As String() = New String(1) {"カメラ機種", ""}
        Dim Photo_Informa8 As String() = New String(1) {"画像サイズ", ""}
        Dim Photo_Informa9 As String() = New String(1) {"画像解像度", ""}
        Dim Photo_Informa10 As String() = New String(1) {"ファイルサイズ", ""}
        Dim Photo_Informa11 As String() = New String(1) {"保存場所", ""}

        'フォームのサイズを指定する
        '初期サイズ
        Me.Size = New Size(850, 610)
        ' Panel1, Panel2 and Panel3 share one spot below the tab control; Button_Click and
        ' TabControl1_SelectedIndexChanged show one and hide the others.
        Panel1.Size = New Size(725, 60)
        Panel1.Location = New Point(100, 500)

        Panel2.Size = New Size(725, 60)
        Panel2.Location = New Point(100, 500)

        Panel3.Size = New Size(720, 60)
        Panel3.Location = New Point(100, 500)


        'Labelの表示内容を指定する
        Label6.Text = "【 画像サイズ ： 】"

        With ListView1
            .Scrollable = False
            .Columns.Add("", 100, HorizontalAlignment.Left)
            .Columns.Add("", 100, HorizontalAlignment.Left)

            .Items.Add(New ListViewItem(Photo_Informa1))
            ' Even-indexed rows get WhiteSmoke, striping the list.
            .Items(0).BackColor = Color.WhiteSmoke
            .Items.Add(New ListViewItem(Photo_Informa2))
            .Items.Add(New ListViewItem(Photo_Informa3))
            .Items(2).BackColor = Color.WhiteSmoke
            .Items.Add(New ListViewItem(Photo_Informa4))
            .Items.Add(New ListViewItem(Photo_Informa5))
            .Items(4).BackColor = Color.WhiteSmoke
            .Items.Add(New ListViewItem(Photo_Informa6))
            .Items.Add(New ListViewItem(Photo_Informa7))
            .Items(6).BackColor = Color.WhiteSmoke
            .Items.Add(New ListViewItem(Photo_Informa8))
            .Items.Add(New ListViewItem(Photo_Informa9))
            .Items(8).BackColor = Color.WhiteSmoke
            .Items.Add(New ListViewItem(Photo_Informa10))
            .Items.Add(New ListViewItem(Photo_Informa11))
            .Items(10).BackColor = Color.WhiteSmoke
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            'strHelpPathの読み込み
            HelpProvider1.HelpNamespace = strHelpPath

            'TabControlのサイズと位置を指定する
            TabControl1.Size = New Size(725, 480)
            TabControl1.Location = New Point(100, 10)

            TabControl1.SelectedIndex = 0

            'フラグの初期化
            Move_Flag = False
            Trimming_Flag = False
            Trimming_End_Flag = False

        End With

        ' Index i here, in Fun_image and in the tooltips is also the button's Tag, which
        ' Button_Click switches on.
        Function_Name(0) = "開く"
        Function_Name(1) = "光補正"
        Function_Name(2) = "色補正"
        Function_Name(3) = "切り抜"
        Function_Name(4) = "右回転"
        Function_Name(5) = "左回転"
        Function_Name(6) = "保存"
        Function_Name(7) = "印刷"

        Fun_image(0) = My.Resources.open
        Fun_image(1) = My.Resources.brightness
        Fun_image(2) = My.Resources.color
        Fun_image(3) = My.Resources.trimming
        Fun_image(4) = My.Resources.right
        Fun_image(5) = My.Resources.left
        Fun_image(6) = My.Resources.save
        Fun_image(7) = My.Resources.print


        ' ファンクションボタン
        For Function_i = 0 To B_No - 1

            ' Buttons are stacked down the left edge at a 70-pixel pitch: button i has top 10 + 70
            ' * i, so the eighth starts at 500.
            Function_Button(Function_i) = New Button
            With Function_Button(Function_i)
                .Parent = Me
                .Left = 10
                .Top = (Function_i * 70) + 10
                .Size = New Size(80, 60)
                .Text = Function_Name(Function_i)
                .Font = New Font("MS UI Gothic", 11, FontStyle.Regular)
                .Tag = Function_i
                .BackColor = System.Drawing.SystemColors.Control
                .FlatStyle = System.Windows.Forms.FlatStyle.Standard
                .Image = Fun_image(Function_i)
                .ImageAlign = ContentAlignment.BottomCenter
                .TextAlign = ContentAlignment.TopCenter
                .Padding = New Padding(3, 3, 3, 2)
                .TabIndex = Function_i
                ' All buttons start disabled; only Open is enabled below, and File_Open enables
                ' the rest once a picture loads.
                .Enabled = False
            End With

            AddHandler Function_Button(Function_i).Click, AddressOf Button_Click
            Function_Button(0).Enabled = True


        Next Function_i


        'ToolTipコンポーネントのプロパティを変更する
        ToolTip1.IsBalloon = True '吹き出し型
        ToolTip1.AutoPopDelay = 10000  '表示しておくミリ秒数

        'マウスがコントロール領域に入ったときのToolTipを設定する
        ToolTip1.SetToolTip(Function_Button(0), "写真ファイルを選択して、ウインドウ内に表示します。")
        ' Chr(13) splits the balloon text into lines.
        ToolTip1.SetToolTip(Function_Button(1), "写真の「明るさ」「コントラスト」「鮮やかさ」を補正します。" + Chr(13) + "ウインドウ下に表示されるスライダーで調節できます。" + Chr(13) + "スライダーラベルのダブルクリックで値を元に戻します。")
        ToolTip1.SetToolTip(Function_Button(2), "写真を構成する赤、緑、青の色の濃さを補正します。" + Chr(13) + "ウインドウ下に表示されるスライダーで調節できます。" + Chr(13) + "スライダーラベルのダブルクリックで値を元に戻します。")
        ToolTip1.SetToolTip(Function_Button(3), "写真の必要な部分だけをドラッグして切り出します。" + Chr(13) + "新しい切り抜き枠を赤色で、既存の切り抜き枠を黄緑色で表示します。" + Chr(13) + "写真のダブルクリックで全体を選び直します。")
        ToolTip1.SetToolTip(Function_Button(4), "写真の向きを右に90°回転します。")
        ToolTip1.SetToolTip(Function_Button(5), "写真の向きを左に90°回転します。")
        ToolTip1.SetToolTip(Function_Button(6), "調整した写真をファイルに保存します。")
        ToolTip1.SetToolTip(Function_Button(7), "写真を印刷します。")

        'DragDrop初期設定
        Picture_Box.AllowDrop = True

        ''pd初期設定
        pd.OriginAtMargins = False
        '印刷とプレビューの描画処理
        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        ''pd初期設定ここまで

        'デフォルトの用紙を選択して初期モードを設定する
        psd.PageSettings = New Printing.PageSettings
        ' EnableMetric makes the page setup dialog show margins in millimetres.
        psd.EnableMetric = True
        '印刷ダイアログにPrintDocumentオブジェクトを設定
        pdlg.Document = pd
        'ページ設定ダイアログにPrintDocumentオブジェクトを設定
        psd.Document = pd
        'ページの余白をシステムの値を使わずゼロにする
        psd.PageSettings.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)


        '切り抜き時の縦横比の選択肢
        T_Menu(0) = "自由選択"
        T_Menu(1) = "幅 : 高さ = 1 : 1"
        T_Menu(2) = "幅 : 高さ = 2 : 1"
        T_Menu(3) = "幅 : 高さ = 3 : 2"
        T_Menu(4) = "幅 : 高さ = 4 : 3"
        T_Menu(5) = "幅 : 高さ = 16 : 9"
        T_Menu(6) = "幅 : 高さ = 1 : 2"
        T_Menu(7) = "幅 : 高さ = 2 : 3"
        T_Menu(8) = "幅 : 高さ = 3 : 4"
        T_Menu(9) = "幅 : 高さ = 9 : 16"

        For Function_j = 0 To T_M_No - 1

            ' Each item's Tag is its index, which T_Menu_Click maps to a ratio, and its Name lets
            ' T_Menu_Click look it up by key in ContextMenuStrip1.Items.
            T_Context_Menu(Function_j) = New ToolStripMenuItem()
            With T_Context_Menu(Function_j)
                .Text = T_Menu(Function_j)
                .Name = "ToolStripMenuItem" & CStr(Function_j)
                .Checked = False
                .Tag = Function_j
            End With

            ContextMenuStrip1.Items.Add(T_Context_Menu(Function_j))
            AddHandler T_Context_Menu(Function_j).Click, AddressOf T_Menu_Click
        Next Function_j

        'オプション機能（反転）の選択肢
        F_Menu(0) = "左右反転"
        F_Menu(1) = "上下反転"

        For Function_j = 0 To F_M_No - 1
            ' These items reuse the names of the aspect items, but they live in ContextMenuStrip2,
            ' so the name lookup in T_Menu_Click never reaches them.
            F_Context_Menu(Function_j) = New ToolStripMenuItem()
            With F_Context_Menu(Function_j)
                .Text = F_Menu(Function_j)
                .Name = "ToolStripMenuItem" & CStr(Function_j)
                .TextAlign = ContentAlignment.MiddleCenter
                .Tag = Function_j
            End With
            ContextMenuStrip2.Items.Add(F_Context_Menu(Function_j))
            AddHandler F_Context_Menu(Function_j).Click, AddressOf F_Menu_Click
        Next Function_j


        ' Item 0 (free selection) starts checked, matching the initial Horizontal = Vertical = 0.
        T_Context_Menu(0).Checked = True

        ' Only the first argument that is an existing file is opened; File_Open itself reports a
        ' file that is not a picture.
        For Each File_Path In My.Application.CommandLineArgs
            If File.Exists(File_Path) Then
                File_Open(File_Path)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Makes the clicked aspect item the only checked one and stores its ratio for
    ''' Picture_Box_MouseMove. A frame already drawn keeps its shape until the next drag.
    ''' </summary>
    Public Sub T_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Selected_Menu As ToolStripMenuItem
        Selected_Menu = CType(sender, ToolStripMenuItem)
        '選択された項目のCheckedプロパティをtrue（チェックあり）にする
        Selected_Menu.Checked = True

        '選択された項目以外のCheckedプロパティを
        'false（チェックなし）にする
        Dim menu As ToolStripItem
        For Each menu In ContextMenuStrip1.Items

            ' Items are compared by reference with the item found under the clicked item's Name,
            ' which is unique within this strip.
            If menu IsNot ContextMenuStrip1.Items.Item(Selected_Menu.Name) Then
                CType(menu, ToolStripMenuItem).Checked = False
            End If
        Next


        '縦横比の計算式の割り振り
        If CInt(Selected_Menu.Tag) = 0 Then
            '自由選択
            Horizontal = 0
            Vertical = 0
        ElseIf CInt(Selected_Menu.Tag) = 1 Then
            '1:1
            Horizontal = 1
            Vertical = 1
        ElseIf CInt(Selected_Menu.Tag) = 2 Then
            '2:1
            Horizontal = 2
            Vertical = 1
        ElseIf CInt(Selected_Menu.Tag) = 3 Then
            '3:2
            Horizontal = 3
            Vertical = 2
        ElseIf CInt(Selected_Menu.Tag) = 4 Then
            '4:3
            Horizontal = 4
            Vertical = 3
        ElseIf CInt(Selected_Menu.Tag) = 5 Then
            '16:9
            Horizontal = 16.0
            Vertical = 9
        ElseIf CInt(Selected_Menu.Tag) = 6 Then
            ' 縦が長い場合
            '1:2
            Horizontal = 1
            Vertical = 2
        ElseIf CInt(Selected_Menu.Tag) = 7 Then
            '2:3
            Horizontal = 2
            Vertical = 3
        ElseIf CInt(Selected_Menu.Tag) = 8 Then
            '3:4
            Horizontal = 3
            Vertical = 4
        ElseIf CInt(Selected_Menu.Tag) = 9 Then
            '9:16
            Horizontal = 9.0
            Vertical = 16
        End If


    End Sub

    ''' <summary>
    ''' 反転メニュー（ContextMenuStrip2）の処理。Tag 0:左右反転、1:上下反転
    ''' </summary>
    Public Sub F_Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Any Tag other than 0 flips vertically.
        If CInt(CType(sender, ToolStripMenuItem).Tag) = 0 Then
            Image_RotateFlip(RotateFlipType.RotateNoneFlipX)
        Else
            Image_RotateFlip(RotateFlipType.RotateNoneFlipY)
        End If

    End Sub

    ''' <summary>
    ''' 八つの機能ボタンに共通のクリック処理。押されたボタンのTagの番号で処理を振り分ける。
    ''' </summary>
    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'この押下で切り抜きが確定した（Picture_Box_LostFocusを通った）かどうか
        Dim Trimming_End As Boolean = Trimming_End_Flag
        ' The flag is consumed before dispatch, so it suppresses at most one press.
        Trimming_End_Flag = False

        Select Case CInt(CType(sender, Button).Tag)
            Case 0
                '開く
                OpenFileDialog1.Filter = "画像ファイル|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.tif;*.tiff|すべてのファイル|*.*"
                ' Cancelling the dialog leaves the current picture unchanged.
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    File_Open(OpenFileDialog1.FileName)
                End If
            Case 1
                '光補正（明るさ・コントラスト・鮮やかさのスライダー）
                Panel1.Visible = True
                Panel2.Visible = False
                Panel3.Visible = False
            Case 2
                '色補正（赤・緑・青のスライダー）
                Panel1.Visible = False
                Panel2.Visible = True
                Panel3.Visible = False
            Case 3
                '切り抜き（この押下で切り抜きを終えた場合は、再び始めない）
                If Not Trimming_End Then
                    ' Crop mode shows the whole picture so a frame can be drawn anywhere. The
                    ' previous crop is kept in srcDrawRectangle_temp, both to draw it in
                    ' yellow-green and to restore it if no new frame is made. Image_Process runs
                    ' with the flag already set, so the size label keeps the old crop size.
                    Trimming_Flag = True
                    '今の切り抜き枠を残して、写真全体を表示する
                    srcDrawRectangle_temp = srcDrawRectangle
                    srcDrawRectangle = New Rectangle(0, 0, img_Width, img_Height)
                    Area_rect = New Rectangle
                    Image_Process()
                    ' Right-clicking now offers the aspect-ratio menu instead of flip;
                    ' Picture_Box_LostFocus switches it back.
                    Picture_Box.ContextMenuStrip = ContextMenuStrip1
                    ' Focus goes to Picture_Box so that its later LostFocus, such as when another
                    ' button is clicked, ends crop mode.
                    Picture_Box.Focus()
                    Picture_Box.Invalidate()
                End If
            Case 4
                '右回転
                Image_RotateFlip(RotateFlipType.Rotate90FlipNone)
            Case 5
                '左回転
                Image_RotateFlip(RotateFlipType.Rotate270FlipNone)
            Case 6
                '保存
                SaveFileDialog1.Filter = "JPEG|*.jpg;*.jpeg|PNG|*.png|BMP|*.bmp"
                ' FilterIndex is 1-based and follows the filter order above, so it is passed to
                ' File_Save as the format number.
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    File_Save(SaveFileDialog1.FileName, SaveFileDialog1.FilterIndex)
                End If
            Case 7
                '印刷ウインドウ
                Dim Print_Window As New Form2
                ' Form2 is shown modally with this form as owner and is disposed as soon as it
                ' closes.
                Print_Window.ShowDialog(Me)
                Print_Window.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' The tab control follows the window size with fixed margins. A loaded picture is refitted to
    ''' the new box, which discards zoom, pan and any unfinished crop frame.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        'TabControlの位置と大きさ
        With TabControl1
            .Location = New Point(100, 10)
            .Size = New Size(Me.Width - 125, Me.Height - 130)
        End With


        If Not img Is Nothing Then
            Area_rect = New Rectangle
            Image_Process()
            'テンポラリに描画
            Picture_Box.Invalidate()
        End If

    End Sub
#End Region

#Region "各処理関数"

    ''' <summary>
    ''' Fits the crop into Picture_Box by whichever side is tighter, leaving 4 pixels left and top
    ''' and 6 right and bottom when the fit is exact. Example: a 4000x3000 crop in a 710x510 box
    ''' gives 1.333 &lt; 1.392, so zoomRatio = 500 / 3000 ≈ 0.1667, size 667x500, X = round(16.67) +
    ''' 4 = 21 and Y = 0 + 4 = 4.
    ''' </summary>
    Private Sub Image_Process()

        '画面上での写真の大きさを適正に計算する

        '表示領域の縦横比に対して写真が縦長か横長かを判断し、比が小さい方を基準にする
        If srcDrawRectangle.Width / srcDrawRectangle.Height < Picture_Box.Width / Picture_Box.Height Then
            '写真の方が縦長の場合
            '倍率で表示領域にあわせ、高さを合わせる
            zoomRatio = (Picture_Box.Height - 10) / srcDrawRectangle.Height
        Else
            '写真の方が横長の場合、またはアスペクト比が等しい場合
            '倍率で表示領域にあわせ、幅を合わせる
            zoomRatio = (Picture_Box.Width - 10) / srcDrawRectangle.Width
        End If

        ' Zoom and drag change only desDrawRectangle, so calling this method resets both to the
        ' fitted view.
        desDrawRectangle.Width = Math.Round(srcDrawRectangle.Width * zoomRatio, MidpointRounding.AwayFromZero)
        desDrawRectangle.Height = Math.Round(srcDrawRectangle.Height * zoomRatio, MidpointRounding.AwayFromZero)
        desDrawRectangle.X = Math.Round((Picture_Box.Width - 10 - srcDrawRectangle.Width * zoomRatio) / 2, MidpointRounding.AwayFromZero) + 4
        desDrawRectangle.Y = Math.Round((Picture_Box.Height - 10 - srcDrawRectangle.Height * zoomRatio) / 2, MidpointRounding.AwayFromZero) + 4

        '切り抜きモードでない場合
        If Not Trimming_Flag Then
            '写真のサイズ表示を行う
            Trimming_Rectangle()
            ' Outside crop mode the label shows the crop size in image pixels; during crop mode it
            ' keeps the previous value.
            Label6.Text = "【 画像サイズ ：　幅 " + CStr(srcDrawRectangle.Width) + " x 高さ " + CStr(srcDrawRectangle.Height) + " pixel " + "】"
        End If

    End Sub

    ''' <summary>
    ''' 写真ファイルを開いて全体を表示し、撮影/ファイル情報を一覧に入れる。画像として読めない
    ''' ファイルはメッセージを出すだけで、表示中の写真はそのままにする。
    ''' </summary>
    Private Sub File_Open(ByVal FileName As String)

        ' The file is loaded into a local first, so a failure leaves img, canvas and the display
        ' untouched.
        Dim New_img As Bitmap
        'EXIFの項目番号（撮影日時、絞り値、シャッター速度、露出補正、ISO感度、カメラメーカー、カメラ機種）
        Dim Exif_Id As Integer() = {&H9003, &H829D, &H829A, &H9204, &H8827, &H10F, &H110}
        Dim i As Integer

        Try
            New_img = New Bitmap(FileName)
        Catch ex As Exception
            MessageBox.Show("画像ファイルとして開けませんでした。" + Chr(13) + FileName, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' img and canvas always exist together, so both are disposed. canvas is recreated because
        ' its size must follow the new picture.
        If Not IsNothing(img) Then
            img.Dispose()
            canvas.Dispose()
        End If

        img = New_img
        ' canvas starts blank; Color_Arrange below paints the adjusted picture into it using the
        ' current slider values.
        canvas = New Bitmap(img.Width, img.Height)
        img_Width = img.Width
        img_Height = img.Height
        img_wDpi = img.HorizontalResolution
        img_hDpi = img.VerticalResolution

        '写真全体を表示する
        srcDrawRectangle = New Rectangle(0, 0, img_Width, img_Height)
        ' A new picture is shown whole, leaves crop mode and drops any frame, and the flip menu
        ' becomes the right-click menu.
        Area_rect = New Rectangle
        Trimming_Flag = False
        Picture_Box.ContextMenuStrip = ContextMenuStrip2
        ' Order matters: Image_Process sets the display rectangles, Color_Arrange fills canvas,
        ' and only then is a repaint requested.
        Image_Process()
        Color_Arrange()
        Picture_Box.Invalidate()

        '撮影情報（EXIFに無い項目は空欄）
        For i = 0 To Exif_Id.Length - 1
            ' Each value is cleared first, so a tag missing from this file does not keep the
            ' previous file's text.
            ListView1.Items(i).SubItems(1).Text = ""
            If Array.IndexOf(img.PropertyIdList, Exif_Id(i)) >= 0 Then
                ListView1.Items(i).SubItems(1).Text = Exif_Text(img.GetPropertyItem(Exif_Id(i)))
            End If
        Next i

        'ファイル情報
        ListView1.Items(7).SubItems(1).Text = "幅 " + CStr(img_Width) + " x 高さ " + CStr(img_Height) + " pixel"
        ListView1.Items(8).SubItems(1).Text = CStr(img_wDpi) + " x " + CStr(img_hDpi) + " dpi"
        ' Example: a 2,560,000-byte file shows as 2,500.0 KB.
        ListView1.Items(9).SubItems(1).Text = Format(New FileInfo(FileName).Length / 1024, "#,0.0") + " KB"
        ListView1.Items(10).SubItems(1).Text = Path.GetFullPath(FileName)
        ListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        'ほかの機能ボタンを有効にする
        For i = 1 To B_No - 1
            ' Loading a picture is what enables buttons 1 to 7, and no shown code disables them
            ' again.
            Function_Button(i).Enabled = True
        Next i

    End Sub

    ''' <summary>
    ''' EXIFの項目を表示用の文字列にする（Type 2:文字列、3:整数、5と10:分数）。
    ''' </summary>
    Private Shared Function Exif_Text(ByVal Item As PropertyItem) As String

        Dim Value As Double

        Select Case Item.Type
            Case 2
                ' Type 2 is ASCII text; trailing NULs and surrounding spaces are removed.
                Return System.Text.Encoding.ASCII.GetString(Item.Value).TrimEnd(Chr(0)).Trim()
            ' Type 3 reads only the first unsigned 16-bit value.
            Case 3
                'ISO感度
                Return CStr(BitConverter.ToUInt16(Item.Value, 0))
            Case Else
                ' Every other type is read as a rational: numerator in bytes 0 to 3, denominator
                ' in bytes 4 to 7, both signed 32-bit. A zero denominator returns an empty string
                ' instead of dividing.
                If BitConverter.ToInt32(Item.Value, 4) = 0 Then
                    Return ""
                End If
                Value = BitConverter.ToInt32(Item.Value, 0) / BitConverter.ToInt32(Item.Value, 4)
        End Select

        ' The rational is formatted by tag. Aperture 28/10 gives F2.8. Shutter 1/250 = 0.004 is
        ' below 1, so it shows as 1/250 秒, while 2/1 shows as 2 秒. Exposure -2/3 shows as -0.7 EV
        ' and 0 as 0.0 EV.
        Select Case Item.Id
            Case &H829D
                '絞り値
                Return "F" + Format(Value, "0.0")
            Case &H829A
                'シャッター速度（1秒未満は「1/250 秒」のように表す）
                If Value < 1 Then
                    Return "1/" + CStr(Math.Round(1 / Value)) + " 秒"
                End If
                Return CStr(Value) + " 秒"
            Case Else
                '露出補正
                Return Format(Value, "+0.0;-0.0;0.0") + " EV"
        End Select

    End Function

    ''' <summary>
    ''' 画面上の新しい切り抜き枠Area_rectを、写真上の座標NewTrimRectに直す。表示は
    ''' srcDrawRectangleをdesDrawRectangleに描いたものなので、その比で角ごとに変換する。
    ''' </summary>
    Private Sub Trimming_Rectangle()

        ' Each edge is converted on its own and the size is the difference, so the right edge is
        ' rounded directly rather than built from a rounded width. Example: desDrawRectangle X 21
        ' and width 667, crop X 0 and width 4000, and a frame from 121 to 421 give X1 = round(100
        ' * 4000 / 667) = 600, X2 = round(400 * 4000 / 667) = 2399, width 1799.
        Dim X1, Y1, X2, Y2 As Integer

        X1 = Math.Round((Area_rect.Left - desDrawRectangle.X) * srcDrawRectangle.Width / desDrawRectangle.Width, MidpointRounding.AwayFromZero)
        X2 = Math.Round((Area_rect.Right - desDrawRectangle.X) * srcDrawRectangle.Width / desDrawRectangle.Width, MidpointRounding.AwayFromZero)
        Y1 = Math.Round((Area_rect.Top - desDrawRectangle.Y) * srcDrawRectangle.Height / desDrawRectangle.Height, MidpointRounding.AwayFromZero)
        Y2 = Math.Round((Area_rect.Bottom - desDrawRectangle.Y) * srcDrawRectangle.Height / desDrawRectangle.Height, MidpointRounding.AwayFromZero)

        ' The crop origin is added because the display starts at srcDrawRectangle's corner, which
        ' is 0,0 in crop mode. An empty Area_rect gives width and height 0.
        NewTrimRect = New Rectangle(srcDrawRectangle.X + X1, srcDrawRectangle.Y + Y1, X2 - X1, Y2 - Y1)

    End Sub

    ''' <summary>
    ''' 写真とキャンバスを回転または反転し、切り抜き枠も写真の同じ部分を囲むように動かす。
    ''' </summary>
    Private Sub Image_RotateFlip(ByVal Kind As RotateFlipType)

        ' R keeps the crop from before the transform. img_Width and img_Height keep the old size
        ' until they are refreshed after the Select, and the formulas below rely on that.
        Dim R As Rectangle = srcDrawRectangle

        img.RotateFlip(Kind)
        ' canvas is turned the same way so its size keeps matching img; Color_Arrange draws img
        ' over the whole canvas rectangle and needs the two sizes equal.
        canvas.RotateFlip(Kind)

        Select Case Kind
            ' Example for a 4000x3000 picture with crop (100, 200, 1000, 500): turning right gives
            ' (3000 - 700, 100, 500, 1000) = (2300, 100, 500, 1000), and turning left gives (200,
            ' 4000 - 1100, 500, 1000) = (200, 2900, 500, 1000).
            Case RotateFlipType.Rotate90FlipNone
                '右回転：上端が右端になる
                srcDrawRectangle = New Rectangle(img_Height - R.Bottom, R.X, R.Height, R.Width)
            Case RotateFlipType.Rotate270FlipNone
                '左回転：左端が下端になる
                srcDrawRectangle = New Rectangle(R.Y, img_Width - R.Right, R.Height, R.Width)
            ' Flips keep the size and mirror one coordinate; with the same crop, a horizontal flip
            ' moves X to 4000 - 1100 = 2900.
            Case RotateFlipType.RotateNoneFlipX
                srcDrawRectangle.X = img_Width - R.Right
            Case RotateFlipType.RotateNoneFlipY
                srcDrawRectangle.Y = img_Height - R.Bottom
        End Select

        img_Width = img.Width
        img_Height = img.Height

        ' The crop is refitted, which also resets zoom and pan.
        Image_Process()
        Color_Arrange()
        Picture_Box.Invalidate()

    End Sub

    ''' <summary>
    ''' 表示中の写真（色調整したキャンバスの切り抜き部分）を元の解像度で保存する。
    ''' Type はSaveFileDialog1の種類の番号（1:JPEG、2:PNG、3:BMP）。
    ''' </summary>
    Private Sub File_Save(ByVal FileName As String, ByVal Type As Integer)

        ' Only the crop of canvas is saved, so the file carries colour adjustments, crop and
        ' rotation but not the on-screen zoom.
        Dim Save_img As Bitmap = canvas.Clone(srcDrawRectangle, canvas.PixelFormat)
        Dim eps As New EncoderParameters(1)

        '解像度の記録が無い写真（0 dpi）は、既定の解像度のまま保存する
        If img_wDpi > 0 And img_hDpi > 0 Then
            Save_img.SetResolution(img_wDpi, img_hDpi)
        End If

        Select Case Type
            Case 1
                'JPEGは画質を指定して保存する
                eps.Param(0) = New EncoderParameter(Encoder.Quality, 95L)
                ' Quality 95 applies only to JPEG; GetEncoderInfo finds the JPEG encoder by format
                ' GUID.
                Save_img.Save(FileName, GetEncoderInfo(ImageFormat.Jpeg), eps)
            Case 2
                Save_img.Save(FileName, ImageFormat.Png)
            Case Else
                Save_img.Save(FileName, ImageFormat.Bmp)
        End Select

        Save_img.Dispose()

    End Sub

#End Region

#Region "ピクチャーに対する動作を設定する"

    Private Sub Picture_Box_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Picture_Box.DragDrop

        ' DragEnter accepts only file drops, so the data is the list of dropped paths; only the
        ' first path is opened.
        Dim filename As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim File_Path As String

        File_Path = filename(0)

        File_Open(File_Path)


    End Sub

    Private Sub Picture_Box_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Picture_Box.DragEnter
        ' Any other data leaves Effect at None, which refuses the drop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    ''' <summary>
    ''' 写真の上で左ボタンを押した時、切り抜き中は新しい切り抜き枠を描き始め、それ以外は写真の
    ''' 移動を始める。
    ''' </summary>
    Private Sub Picture_Box_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture_Box.MouseDown

        ' Presses without a picture, with other buttons, or outside the displayed picture are
        ' ignored, so a frame or drag always starts on the picture.
        If img Is Nothing OrElse e.Button <> MouseButtons.Left OrElse Not desDrawRectangle.Contains(e.Location) Then
            Exit Sub
        End If

        If Trimming_Flag Then
            ' Setting sPos is what lets MouseMove draw a frame; the old frame is cleared at once.
            sPos = e
            Area_rect = New Rectangle
        Else
            Move_Flag = True
            Me.Cursor = System.Windows.Forms.Cursors.SizeAll
            ' The press point and the picture origin are saved so MouseMove can offset from them
            ' instead of adding up small moves.
            mouse_point = e.Location
            imgPoint1 = desDrawRectangle.Location
        End If

    End Sub

    ''' <summary>
    ''' ドラッグ中、切り抜き中は写真の内側に縦横比を保った新しい枠を作り、それ以外は押した位置からの
    ''' 移動量だけ写真を動かす。
    ''' </summary>
    Private Sub Picture_Box_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture_Box.MouseMove

        Dim W, H As Integer

        ' Moves with no drag in progress also arrive here; sPos is Nothing then, so frames change
        ' only between MouseDown and MouseUp.
        If Trimming_Flag And Not IsNothing(sPos) Then
            '終了位置を写真の内側に収める
            ePos = New MouseEventArgs(e.Button, 0, Math.Min(Math.Max(e.X, desDrawRectangle.Left), desDrawRectangle.Right - 1), Math.Min(Math.Max(e.Y, desDrawRectangle.Top), desDrawRectangle.Bottom - 1), 0)
            ' ePos is clamped to one pixel inside desDrawRectangle, so the frame never leaves the
            ' picture.
            W = Math.Abs(ePos.X - sPos.X)
            H = Math.Abs(ePos.Y - sPos.Y)

            '縦横比の指定がある場合は、ドラッグした範囲に収まる大きさにする
            If Horizontal > 0 And Vertical > 0 Then
                ' With a ratio set, the dragged box is shrunk on one side to fit it. Example with
                ' 3:2: a 300x250 drag gives 300 * 2 / 3 = 200 ≤ 250, so H = 200 (300x200). A
                ' 300x150 drag fails the test, so W = Int(150 * 3 / 2) = 225 (225x150).
                If W * Vertical / Horizontal <= H Then
                    H = Int(W * Vertical / Horizontal)
                Else
                    W = Int(H * Horizontal / Vertical)
                End If
            End If

            ' The frame stays anchored at the press point and grows toward the pointer, so
            ' dragging up or left still yields a positive width and height.
            Area_rect = New Rectangle(If(ePos.X < sPos.X, sPos.X - W, sPos.X), If(ePos.Y < sPos.Y, sPos.Y - H, sPos.Y), W, H)
            Picture_Box.Invalidate()

        ElseIf Move_Flag Then
            ' The new location is the saved origin plus the total pointer movement since
            ' MouseDown; no limit keeps the picture inside the box.
            desDrawRectangle.Location = New Point(imgPoint1.X + e.X - mouse_point.X, imgPoint1.Y + e.Y - mouse_point.Y)
            Picture_Box.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' 切り抜き中に写真をダブルクリックすると、写真全体を選び直す。
    ''' </summary>
    Private Sub Picture_Box_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture_Box.DoubleClick

        ' The second press of a double-click runs MouseDown first, which clears Area_rect. This
        ' handler then replaces it with the whole displayed picture, which LostFocus turns into a
        ' full-image crop.
        If Trimming_Flag Then
            Area_rect = desDrawRectangle
            Picture_Box.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Ends crop mode whenever Picture_Box loses focus, such as when a button or slider is clicked.
    ''' The frame becomes the new crop if it maps to a positive size; otherwise the crop from before
    ''' crop mode is restored.
    ''' </summary>
    Private Sub Picture_Box_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture_Box.LostFocus

        '切り抜きの新しい領域が選択されており、規定の大きさを上回っている場合
        If Trimming_Flag Then

            ' The conversion runs while desDrawRectangle still shows the whole picture, before
            ' Image_Process refits the view to the new crop.
            Trimming_Rectangle()

            ' Nothing here means a default Rectangle, which is what Area_rect is reset to whenever
            ' no frame has been drawn.
            If Not Area_rect = Nothing And NewTrimRect.Width > 0 And NewTrimRect.Height > 0 Then

                '新しい切り抜き枠をもとに切り抜き位置の座標等を再計算する
                srcDrawRectangle = NewTrimRect

            Else
                ' Without a usable frame, the crop saved by Button_Click comes back, so the
                ' picture is left as it was.
                srcDrawRectangle = srcDrawRectangle_temp

            End If

            Picture_Box.ContextMenuStrip = ContextMenuStrip2

            ''描画をして、新しい画像を表示する処理
            '作業変数の初期化
            Area_rect = New Rectangle

            Trimming_Flag = False
            ' Marks the ending for Button_Click: if focus was lost to the Trimming button itself,
            ' that click must not restart crop mode.
            Trimming_End_Flag = True
            ' Image_Process runs after Trimming_Flag is cleared, so the size label shows the new
            ' crop.
            Image_Process()
            Color_Arrange()
            'テンポラリに描画
            Picture_Box.Invalidate()

        End If
    End Sub


    ''' <summary>
    ''' Hovering focuses Picture_Box, so the wheel and arrow keys reach it without a click.
    ''' </summary>
    Private Sub Picture_Box_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture_Box.MouseEnter

        Picture_Box.Focus()

    End Sub

    ''' <summary>
    ''' ↑↓キーをフォーカスの移動に使わず、Form1_KeyDownのズームに届ける。
    ''' </summary>
    Private Sub Picture_Box_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Picture_Box.PreviewKeyDown

        ' KeyData includes modifier keys, so only a plain Up or Down without Shift, Ctrl or Alt is
        ' claimed.
        If e.KeyData = Keys.Up Or e.KeyData = Keys.Down Then
            e.IsInputKey = True
        End If

    End Sub

    Private Sub Picture_Box_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture_Box.MouseUp

        '切り抜き中ならば、切り抜きの開始・終了位置をクリアする
        '写真の移動中ならば、移動を終了する
        If Trimming_Flag Then

            '切り抜きの位置をクリックした開始位置をクリア
            sPos = Nothing
            ' Clearing sPos stops MouseMove from changing the frame; Area_rect keeps the last
            ' frame until crop mode ends or a new drag starts.
            ePos = Nothing


        Else
            ' Outside crop mode any release ends a drag and restores the cursor, even if no drag
            ' had started.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Move_Flag = False
        End If

    End Sub

    Private Sub Picture_Box_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture_Box.MouseWheel

        'マウス位置にある写真上の点
        Dim Ref_Point As New Point

        '切り抜きモードでない場合
        '同時に幅などを乗じているだけだと解像度の低下を誘うため，
        'もとのサイズを基準に拡大倍率を決定し、そこから全体の寸法を求める
        If Not Trimming_Flag Then
            ' Ref_Point is the image offset under the pointer. Example: e.X = 300,
            ' desDrawRectangle.X = 100 and zoomRatio 0.5 give 400. After one notch in, zoomRatio
            ' is 0.55 and X = 300 - 400 * 0.55 = 80, so the same image point stays under the
            ' pointer.
            Ref_Point = New Point(Math.Round((e.X - desDrawRectangle.X) / zoomRatio, MidpointRounding.AwayFromZero), Math.Round((e.Y - desDrawRectangle.Y) / zoomRatio, MidpointRounding.AwayFromZero))
            'ホイールを上に回した場合はズームイン
            If e.Delta > 0 Then
                '縮小率が1000%ではない場合は、縮尺率を上げる
                If desDrawRectangle.Width < Picture_Box.Width * 10 Or desDrawRectangle.Height < Picture_Box.Height * 10 Then
                    ' Each notch changes zoomRatio by 10% whatever the size of Delta, and a Delta
                    ' of zero or less takes the zoom-out branch.
                    zoomRatio = zoomRatio * 1.1
                End If
            Else
                'ホイールを下に回した場合はズームアウト
                If desDrawRectangle.Width > Picture_Box.Width / 2 Or desDrawRectangle.Height > Picture_Box.Height / 2 Then
                    '縮小率が50%ではない場合は、縮尺率を下げる
                    zoomRatio = zoomRatio * 0.9
                End If
            End If

            desDrawRectangle.Width = Math.Round(srcDrawRectangle.Width * zoomRatio, MidpointRounding.AwayFromZero)
            desDrawRectangle.Height = Math.Round(srcDrawRectangle.Height * zoomRatio, MidpointRounding.AwayFromZero)

            '写真の幅がPicture_Boxより小さい時、描画場所を中央一致に再設定
            If desDrawRectangle.Width < Picture_Box.Width Then
                ' A picture narrower than the box is centred as in Form1_KeyDown; once it is
                ' wider, the pointer anchors it.
                desDrawRectangle.X = Math.Round((Picture_Box.Width - srcDrawRectangle.Width * zoomRatio) / 2, MidpointRounding.AwayFromZero)
            Else
                'X座標の最終座標を作成
                'マウス位置を基点として写真を描画する場所とサイズ変更後値から算出
                desDrawRectangle.X = Math.Round(e.X - (Ref_Point.X * zoomRatio), MidpointRounding.AwayFromZero)
            End If

            '写真の高さがPicture_Boxより小さい時、描画場所を中央一致に再設定
            If desDrawRectangle.Height < Picture_Box.Height Then
                desDrawRectangle.Y = Math.Round((Picture_Box.Height - srcDrawRectangle.Height * zoomRatio) / 2, MidpointRounding.AwayFromZero)
            Else
                '縮尺率を変えた場合のY座標の最終座標を作成
                desDrawRectangle.Y = Math.Round(e.Y - (Ref_Point.Y * zoomRatio), MidpointRounding.AwayFromZero)
            End If

            '描画
            Picture_Box.Invalidate()

        End If


    End Sub

    Private Sub Picture_Box_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture_Box.Paint

        ' canvas, not img, is drawn so the colour adjustments show; only srcDrawRectangle is taken
        ' from it and scaled into desDrawRectangle.
        If Not img Is Nothing Then
            'アスペクト比を保った状態で描画
            e.Graphics.DrawImage(canvas, desDrawRectangle, srcDrawRectangle, GraphicsUnit.Pixel)

            If Trimming_Flag Then
                '今の切り抜き枠を黄緑色で、新しい切り抜き枠を赤色で縁取る
                Using Frame_Pen As New Pen(Color.YellowGreen, 2)
                    ' The old crop is in image pixels and crop mode shows the picture from 0,0, so
                    ' scaling by zoomRatio and adding the picture origin places it. Example: crop
                    ' X 600, zoomRatio 0.1667 and picture X 21 give 21 + 100 = 121.
                    e.Graphics.DrawRectangle(Frame_Pen, CInt(desDrawRectangle.X + srcDrawRectangle_temp.X * zoomRatio), CInt(desDrawRectangle.Y + srcDrawRectangle_temp.Y * zoomRatio), CInt(srcDrawRectangle_temp.Width * zoomRatio), CInt(srcDrawRectangle_temp.Height * zoomRatio))
                    ' Area_rect is already in box coordinates and is drawn as is.
                    If Not Area_rect.IsEmpty Then
                        Frame_Pen.Color = Color.Red
                        e.Graphics.DrawRectangle(Frame_Pen, Area_rect)
                    End If
                End Using
            End If

        End If
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged

        ' Slider changes are ignored until a picture exists, since Color_Arrange needs img and
        ' canvas.
        If Not img Is Nothing Then
            Label1.Text = "明るさ（" + CStr(TrackBar1.Value) + "）"
            Color_Arrange()

            Picture_Box.Invalidate()
        End If
    End Sub

    Private Sub TrackBar2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar2.ValueChanged

        If Not img Is Nothing Then

            Label2.Text = "コントラスト（" + CStr(TrackBar2.Value) + "）"
            Color_Arrange()

            Picture_Box.Invalidate()
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds canvas from img in two passes: a matrix for contrast, brightness and per-channel
    ''' gains, then a saturation matrix applied from canvas onto itself. All six sliders are read on
    ''' each call, so the result depends only on their current values and img, not on earlier calls.
    ''' </summary>
    Private Sub Color_Arrange()

        ' Brightness adds TrackBar1.Value * 15 / 255 to every channel on the 0 to 1 scale; for
        ' example, 5 adds 75/255, about 0.29.
        Dim offset As Single    ' 輝度
        Dim scale As Single     ' コントラスト
        Dim translate As Single ' コントラストによる移動量
        Dim r_gain As Single    ' Ｒゲイン
        Dim g_gain As Single    ' Ｇゲイン
        Dim b_gain As Single    ' Ｂゲイン

        ' 色成分変更のための作業用オブジェクトです
        Dim cm, sm As ColorMatrix

        ' Graphicオブジェクト
        Dim g As Graphics

        'キャンバスに描画するGraphicsを取得
        g = Graphics.FromImage(canvas)

        ' 輝度設定。
        offset = TrackBar1.Value * 15.0F / 255.0F
        ' コントラスト設定。
        scale = 100 + TrackBar2.Value * 10 '0以上200以下にする必要がある
        ' The contrast factor is ((100 + 10 v) / 100) squared. Example v = 5: 1.5 squared = 2.25
        ' and translate = 0.5 * (1 - 2.25) = -0.625, so a mid value 0.5 maps to 0.5 * 2.25 - 0.625
        ' = 0.5 and stays fixed while other values spread out.
        scale = scale / 100
        scale *= scale
        ' コントラストが上なら縮小、下なら拡大させないとおかしくなる。
        translate = 0.5F * (1.0F - scale)

        ' 色の設定を行います。
        r_gain = 1.25 ^ (TrackBar3.Value / 3.0F)
        ' Gains grow geometrically: every 3 slider steps multiply a channel by 1.25, so +3 gives
        ' 1.25, -3 gives 0.8 and 0 gives 1.
        g_gain = 1.25 ^ (TrackBar4.Value / 3.0F)
        b_gain = 1.25 ^ (TrackBar5.Value / 3.0F)

        ' colormatrixオブジェクトに色成分を設定します。
        cm = New ColorMatrix(New Single()() { _
                                New Single() {scale * r_gain, 0, 0, 0, 0}, _
                                New Single() {0, scale * g_gain, 0, 0, 0}, _
                                New Single() {0, 0, scale * b_gain, 0, 0}, _
                                New Single() {0, 0, 0, 1, 0}, _
                                New Single() {offset + translate - 0.0001F, offset + translate - 0.0001F, offset + translate - 0.0001F, 0, 1}})


        ' ImageAttributesオブジェクトに色成分変更オブジェクトを設定します。
        Dim ia As New ImageAttributes
        ' The fifth matrix row holds the added terms, so each colour channel becomes channel *
        ' scale * gain + offset + translate, and alpha passes through.
        ia.SetColorMatrix(cm)

        ' 色成分変更を反映してビットマップを描く。
        g.DrawImage(img, _
        New Rectangle(0, 0, canvas.Width, canvas.Height), _
        0, 0, _
        img.Width, img.Height, _
        GraphicsUnit.Pixel, ia)

        ' 鮮やかさ。
        sm = New ColorMatrix

        ' 彩度の設定を行う。
        ' 彩度の設定ではオフセットは増えません。
        sm.Matrix01 = (1.0F - (TrackBar6.Value / 10.0F)) * 0.3086F
        ' With s = TrackBar6.Value / 10, each output channel is s times its own input plus (1 - s)
        ' times a weighted sum of R, G and B that is the same for all three outputs. At Value 10
        ' (s = 1) the matrix is the identity, at 0 every channel gets that sum and the picture
        ' turns grey, and above 10 colours move away from it.
        sm.Matrix02 = sm.Matrix01
        sm.Matrix00 = sm.Matrix01 + (TrackBar6.Value / 10.0F)

        sm.Matrix10 = (1.0F - (TrackBar6.Value / 10.0F)) * 0.6094F
        sm.Matrix12 = sm.Matrix10
        sm.Matrix11 = sm.Matrix10 + (TrackBar6.Value / 10.0F)

        sm.Matrix20 = (1.0F - (TrackBar6.Value / 10.0F)) * 0.082F
        sm.Matrix21 = sm.Matrix20
        sm.Matrix22 = sm.Matrix20 + (TrackBar6.Value / 10.0F)

        ' The first matrix is replaced, not combined, so the second pass applies saturation only.
        ia.ClearColorMatrix()
        ia.SetColorMatrix(sm)

        ' The second pass reads and writes canvas, so it works on pixels already adjusted by the
        ' first; the source size uses img's size, which equals canvas's.
        g.DrawImage(canvas, _
        New Rectangle(0, 0, canvas.Width, canvas.Height), _
        0, 0, _
        img.Width, img.Height, _
        GraphicsUnit.Pixel, ia)

        g.Dispose()
        ia.Dispose()

    End Sub

    Private Sub TrackBar3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar3.ValueChanged
        If Not img Is Nothing Then
            Label3.Text = "赤（" + CStr(TrackBar3.Value) + "）"
            Color_Arrange()
            Picture_Box.Invalidate()
        End If
    End Sub

    Private Sub TrackBar4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar4.ValueChanged
        If Not img Is Nothing Then
            Label4.Text = "緑（" + CStr(TrackBar4.Value) + "）"
            Color_Arrange()
            Picture_Box.Invalidate()
        End If
    End Sub

    Private Sub TrackBar5_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar5.ValueChanged
        If Not img Is Nothing Then
            Label5.Text = "青（" + CStr(TrackBar5.Value) + "）"
            Color_Arrange()
            Picture_Box.Invalidate()
        End If
    End Sub

    Private Sub TrackBar6_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar6.ValueChanged
        If Not img Is Nothing Then
            ' The label shows Value - 10, so the neutral position 10 reads as 0.
            Label10.Text = "鮮やかさ（" + CStr(TrackBar6.Value - 10) + "）"
            Color_Arrange()
            Picture_Box.Invalidate()

        End If
    End Sub

    Private Shared Function GetEncoderInfo(ByVal format As ImageFormat) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            ' Returns the first installed encoder whose FormatID matches the format's GUID, or
            ' Nothing if none does.
            If encoders(j).FormatID = format.Guid Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function

    Private Sub TabControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.GotFocus

        ' Cleared so that the next press of the Trimming button starts crop mode.
        Trimming_End_Flag = False

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Choosing any tab swaps the slider panels for Panel3; buttons 1 and 2 bring back Panel1
        ' or Panel2.
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = True

    End Sub

#End Region

#Region "ヘルプボタンと説明書の起動"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Trimming_End_Flag = False

        '説明書の表示（表示する項目を指定する形は、Mono では何もしないため使わない）
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)


    End Sub

#End Region

#Region "印刷"

    Private Sub pd_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim ImageRatio As Double
        Dim RedPen, YellowGreenPen As Pen
        ' Fits the crop inside MarginBounds by the tighter side, then scales by p_zoomRatio2.
        ' Example: a 4000x3000 crop in 800x1100 margins at 0,0 gives 1.333 > 0.727, so
        ' p_zoomRatio1 = 800 / 4000 = 0.2 when p_zoomRatio2 = 1, giving an 800x600 picture at (0,
        ' 250).
        ImageRatio = srcDrawRectangle.Width / srcDrawRectangle.Height


        '印刷領域の縦横比に対して写真が縦長か横長かを判断し、比が小さい方を基準にする
        If ImageRatio < e.MarginBounds.Width / e.MarginBounds.Height Then
            'p_zoomRatio1（写真→ページの倍率）
            p_zoomRatio1 = (e.MarginBounds.Height / srcDrawRectangle.Height) * p_zoomRatio2
        Else
            p_zoomRatio1 = (e.MarginBounds.Width / srcDrawRectangle.Width) * p_zoomRatio2
        End If

        '描画する座標とサイズの計算
        p_Rectangle.X = Math.Round((e.MarginBounds.Width - srcDrawRectangle.Width * p_zoomRatio1) / 2, MidpointRounding.AwayFromZero) + e.MarginBounds.X
        p_Rectangle.Y = Math.Round((e.MarginBounds.Height - srcDrawRectangle.Height * p_zoomRatio1) / 2, MidpointRounding.AwayFromZero) + e.MarginBounds.Y
        p_Rectangle.Width = Math.Round(srcDrawRectangle.Width * p_zoomRatio1, MidpointRounding.AwayFromZero)
        p_Rectangle.Height = Math.Round(srcDrawRectangle.Height * p_zoomRatio1, MidpointRounding.AwayFromZero)

        '印刷可能領域の位置だけ描画位置を補正する
        If Print_Flag Then
            ' With OriginAtMargins off, a printer's origin is the corner of the printable area, so
            ' its offset is subtracted to keep the picture where MarginBounds puts it on the
            ' paper.
            ' Mono（libgdiplus）のプリンターへの描画では、切り取り範囲を指定した DrawImage の大きさが
            ' 狂うため、切り抜いた写真をそのまま描く。
            Using Print_img As Bitmap = Me.canvas.Clone(srcDrawRectangle, Me.canvas.PixelFormat)
                e.Graphics.DrawImage(Print_img, New Rectangle(p_Rectangle.X - Rectangle.Round(e.PageSettings.PrintableArea).X, p_Rectangle.Y - Rectangle.Round(e.PageSettings.PrintableArea).Y, p_Rectangle.Width, p_Rectangle.Height))
            End Using
        Else
            ' The preview draws the crop straight from canvas and adds dashed guides for the
            ' margin rectangle and the printable area. The margin frame is one pixel smaller so
            ' its right and bottom edges stay inside.
            e.Graphics.DrawImage(Me.canvas, p_Rectangle, srcDrawRectangle.X, srcDrawRectangle.Y, srcDrawRectangle.Width, srcDrawRectangle.Height, GraphicsUnit.Pixel)
            RedPen = New Pen(Color.Red, 3)
            YellowGreenPen = New Pen(Color.YellowGreen, 3)
            YellowGreenPen.DashStyle = Drawing2D.DashStyle.Dash
            RedPen.DashStyle = Drawing2D.DashStyle.Dash

            '余白の内側を縁取り
            e.Graphics.DrawRectangle(YellowGreenPen, e.MarginBounds.X, e.MarginBounds.Y, e.MarginBounds.Width - 1, e.MarginBounds.Height - 1)

            '用紙の印刷可能領域を縁取り
            If Not e.PageSettings.Landscape Then
                e.Graphics.DrawRectangle(RedPen, Rectangle.Round(e.PageSettings.PrintableArea))

            Else
                '横向きの場合は縦横を入れ替える
                e.Graphics.DrawRectangle(RedPen, Rectangle.Round(e.PageSettings.PrintableArea).Y, Rectangle.Round(e.PageSettings.PrintableArea).X, Rectangle.Round(e.PageSettings.PrintableArea).Height, Rectangle.Round(e.PageSettings.PrintableArea).Width)
            End If
            RedPen.Dispose()
            YellowGreenPen.Dispose()
        End If

        ' Printing always produces a single page.
        e.HasMorePages = False

    End Sub

#End Region

#Region "スライダーラベルのダブルクリックで値を元に戻す"

    Private Sub Label1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        ' Setting Value raises ValueChanged only when the value differs; the direct Color_Arrange
        ' call recolours even when the slider was already at its default.
        TrackBar1.Value = 0
        Color_Arrange()
        Picture_Box.Invalidate()
    End Sub

    Private Sub Label2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.DoubleClick
        TrackBar2.Value = 0
        Color_Arrange()
        Picture_Box.Invalidate()
    End Sub

    Private Sub Label10_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.DoubleClick
        ' 10 is the neutral saturation, where the matrix in Color_Arrange is the identity and the
        ' label reads 0.
        TrackBar6.Value = 10
        Color_Arrange()
        Picture_Box.Invalidate()
    End Sub

    Private Sub Label3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.DoubleClick
        TrackBar3.Value = 0
        Color_Arrange()
        Picture_Box.Invalidate()
    End Sub

    Private Sub Label4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.DoubleClick
        TrackBar4.Value = 0
        Color_Arrange()
        Picture_Box.Invalidate()
    End Sub

    Private Sub Label5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.DoubleClick
        TrackBar5.Value = 0
        Color_Arrange()
        Picture_Box.Invalidate()
    End Sub

#End Region

End Class
