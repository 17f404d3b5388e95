''' <summary>
''' 印刷ウインドウ。持ち主のForm1のpd（印刷ドキュメント）をプレビューし、用紙（psd）、
''' プリンター（pdlg）、印刷倍率（p_zoomRatio2）を選んで印刷する。
''' </summary>
Public Class Form2

    ''' <summary>
    ''' Owner form that every handler here reads or changes through pd, psd, pdlg, p_zoomRatio2 and
    ''' Print_Flag; it is set once in Load.
    ''' </summary>
    Private Main_Form As Form1

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The window must be shown with a Form1 as owner, as in Show(f), because every handler
        ' below goes through this field.
        Main_Form = CType(Me.Owner, Form1)

        'プレビューでは余白と印刷可能領域も縁取る
        Main_Form.Print_Flag = False
        ' Setting the document makes the control render pages through pd's page handler, so the
        ' flag must already be False here.
        PrintPreviewControl1.Document = Main_Form.pd

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '用紙設定
        If Main_Form.psd.ShowDialog() = DialogResult.OK Then
            PrintPreviewControl1.InvalidatePreview()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        'プリンターの選択
        If Main_Form.pdlg.ShowDialog() = DialogResult.OK Then
            PrintPreviewControl1.InvalidatePreview()
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        '拡大
        Main_Form.p_zoomRatio2 = Main_Form.p_zoomRatio2 * 1.1
        PrintPreviewControl1.InvalidatePreview()

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        '縮小
        Main_Form.p_zoomRatio2 = Main_Form.p_zoomRatio2 * 0.9
        PrintPreviewControl1.InvalidatePreview()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        '印刷（印刷中だけPrint_Flagを立て、縁取りをせずに写真だけを印刷する）
        Main_Form.Print_Flag = True
        'プレビューが差し替えた印刷の送り先を、プリンターに戻す
        Main_Form.pd.PrintController = New Printing.StandardPrintController
        ' Print draws every page before it returns, so the flag is cleared only after the last
        ' page has been drawn.
        Main_Form.pd.Print()
        Main_Form.Print_Flag = False

    End Sub

End Class
