Option Explicit On 
Option Strict On

Partial Class frmAuthor
	Inherits System.Windows.Forms.Form

	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lblAuthor As System.Windows.Forms.Label
	Friend WithEvents lnkUrl As System.Windows.Forms.LinkLabel
	Friend WithEvents lnkMailto As System.Windows.Forms.LinkLabel
	Friend WithEvents txtComment As System.Windows.Forms.TextBox
	Friend WithEvents Button1 As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblAuthor = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.lnkUrl = New System.Windows.Forms.LinkLabel
		Me.lnkMailto = New System.Windows.Forms.LinkLabel
		Me.txtComment = New System.Windows.Forms.TextBox
		Me.Button1 = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(4, 4)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(52, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Author:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblAuthor
		'
		Me.lblAuthor.Location = New System.Drawing.Point(60, 4)
		Me.lblAuthor.Name = "lblAuthor"
		Me.lblAuthor.Size = New System.Drawing.Size(328, 16)
		Me.lblAuthor.TabIndex = 1
		Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(4, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(52, 16)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "URL:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(4, 44)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(52, 16)
		Me.Label4.TabIndex = 3
		Me.Label4.Text = "mailto:"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lnkUrl
		'
		Me.lnkUrl.Location = New System.Drawing.Point(60, 24)
		Me.lnkUrl.Name = "lnkUrl"
		Me.lnkUrl.Size = New System.Drawing.Size(328, 16)
		Me.lnkUrl.TabIndex = 4
		Me.lnkUrl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lnkMailto
		'
		Me.lnkMailto.Location = New System.Drawing.Point(60, 44)
		Me.lnkMailto.Name = "lnkMailto"
		Me.lnkMailto.Size = New System.Drawing.Size(328, 16)
		Me.lnkMailto.TabIndex = 5
		Me.lnkMailto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtComment
		'
		Me.txtComment.Location = New System.Drawing.Point(4, 64)
		Me.txtComment.Multiline = True
		Me.txtComment.Name = "txtComment"
		Me.txtComment.ReadOnly = True
		Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtComment.Size = New System.Drawing.Size(384, 104)
		Me.txtComment.TabIndex = 6
		Me.txtComment.TabStop = False
		Me.txtComment.Text = ""
		'
		'Button1
		'
		Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Button1.Location = New System.Drawing.Point(312, 172)
		Me.Button1.Name = "Button1"
		Me.Button1.TabIndex = 0
		Me.Button1.Text = "OK"
		'
		'frmAuthor
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.CancelButton = Me.Button1
		Me.ClientSize = New System.Drawing.Size(392, 200)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.txtComment)
		Me.Controls.Add(Me.lnkMailto)
		Me.Controls.Add(Me.lnkUrl)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblAuthor)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAuthor"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "フレーム作者について"
		Me.ResumeLayout(False)

	End Sub

End Class
