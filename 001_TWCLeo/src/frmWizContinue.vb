Public Class frmWizContinue
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化は InitializeComponent() 呼び出しの後で追加します。

    End Sub

#End Region

    Private Sub frmWizContinue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A multiline TextBox breaks lines only on vbCrLf, so a lone vbLf as used in the label
        ' would not start a new line here.
        Me.txtNote.Text = "TWCLeo壁紙切替(TWCLeoRun.exe)を実行することで壁紙を切り替えることができます。" + vbCrLf + vbCrLf
        Me.txtNote.Text += "「詳細設定」ボタンを押すと、引き続き細かい指定を行うことができます：" + vbCrLf
        Me.txtNote.Text += "　・壁紙サイズ" + vbCrLf
        Me.txtNote.Text += "　・壁紙の明るさ" + vbCrLf
        Me.txtNote.Text += "　・フィルター効果(モノクロ／セピア他)" + vbCrLf
        Me.txtNote.Text += "　・アンダーレイフレーム" + vbCrLf
        Me.txtNote.Text += "　・オーバーレイフレーム" + vbCrLf
        Me.txtNote.Text += "など。是非お試しください。" + vbCrLf + vbCrLf
        Me.txtNote.Text += "指定時刻で壁紙を切り替えたい場合、タスクスケジューラを利用してください。"
        Me.CancelButton = Me.cmdCancel
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' When shown with ShowDialog, setting OK closes the form and lets the caller open the
        ' advanced settings.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub lblMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMsg.Click

    End Sub
End Class
