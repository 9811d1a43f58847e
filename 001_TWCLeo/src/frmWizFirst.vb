''' <summary>
''' Shows the first wizard page: on load it fills the welcome label and maps Esc to the cancel
''' button, and the OK button returns DialogResult.OK to the caller.
''' </summary>
Public Class frmWizFirst
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化は InitializeComponent() 呼び出しの後で追加します。

    End Sub

#End Region


    Private Sub frmWizFirst_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A Label breaks lines on a lone vbLf, unlike the multiline TextBox on the continue page.
        Me.lblMsg.Text = "このたびは、TWC.NET Leoを選択して頂き、" + vbLf + _
            "誠にありがとうございます。" + vbLf + vbLf + _
            "それでは、これから初期設定を行いましょう。" + vbLf + vbLf + _
            "ここで終了を選んだ場合、" + vbLf + _
            "TWCLeo設定(TWCLeo.exe)を実行する事で、" + vbLf + _
            "再びこの画面を起動できます。"
        Me.CancelButton = Me.cmdCancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Disabling the button first blocks a second click while the form closes.
        Me.cmdOK.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
