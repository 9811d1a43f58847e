''' <summary>
''' Shows a small dialog whose button closes the form and whose link label opens a web page through
''' the shell with Process.Start.
''' </summary>
Public Class frmVer
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化は InitializeComponent() 呼び出しの後で追加します。

    End Sub


#End Region

  
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '概要    : Ver情報内のリンクボタンをクリックした時に発生するイベント関数
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Any exception from launching the page, such as when no handler is registered for it, is
        ' caught and ignored, so the dialog stays open with no message.
        Try
            'Webへアクセス
            Process.Start("http://homepage.example/n1/index.htm")
        Catch ex As System.Exception
        End Try
    End Sub

End Class
