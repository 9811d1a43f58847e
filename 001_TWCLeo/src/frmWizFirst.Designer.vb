Partial Class frmWizFirst
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWizFirst))
Me.lblMsg = New System.Windows.Forms.Label
Me.PictureBox1 = New System.Windows.Forms.PictureBox
Me.cmdOK = New System.Windows.Forms.Button
Me.cmdCancel = New System.Windows.Forms.Button
Me.SuspendLayout()
'
'lblMsg
'
Me.lblMsg.Location = New System.Drawing.Point(8, 60)
Me.lblMsg.Name = "lblMsg"
Me.lblMsg.Size = New System.Drawing.Size(236, 124)
Me.lblMsg.TabIndex = 0
Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'PictureBox1
'
Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
Me.PictureBox1.Location = New System.Drawing.Point(4, 4)
Me.PictureBox1.Name = "PictureBox1"
Me.PictureBox1.Size = New System.Drawing.Size(240, 50)
Me.PictureBox1.TabIndex = 1
Me.PictureBox1.TabStop = False
'
'cmdOK
'
Me.cmdOK.Location = New System.Drawing.Point(20, 192)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.Size = New System.Drawing.Size(116, 23)
Me.cmdOK.TabIndex = 2
Me.cmdOK.Text = "初期設定を開始(&Y)"
'
'cmdCancel
'
Me.cmdCancel.Location = New System.Drawing.Point(156, 192)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.TabIndex = 3
Me.cmdCancel.Text = "終了"
'
'frmWizFirst
'
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
Me.ClientSize = New System.Drawing.Size(248, 224)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.PictureBox1)
Me.Controls.Add(Me.lblMsg)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmWizFirst"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "はじめまして"
Me.ResumeLayout(False)

End Sub

End Class
