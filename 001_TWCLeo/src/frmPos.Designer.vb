Option Explicit On
Option Strict On

Partial Class frmPos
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

	Friend cmdPos(8) As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cmdPos (3x3)
		'
		For i As Integer = 0 To 8
			Me.cmdPos(i) = New System.Windows.Forms.Button
			Me.cmdPos(i).Location = New System.Drawing.Point(8 + (i Mod 3) * 68, 8 + (i \ 3) * 32)
			Me.cmdPos(i).Size = New System.Drawing.Size(64, 28)
			Me.cmdPos(i).TabIndex = i
			Me.cmdPos(i).Text = GetText(i)
			AddHandler Me.cmdPos(i).Click, AddressOf Me.cmdPos_Click
			Me.Controls.Add(Me.cmdPos(i))
		Next
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(144, 108)
		Me.cmdCancel.Size = New System.Drawing.Size(64, 24)
		Me.cmdCancel.TabIndex = 9
		Me.cmdCancel.Text = "キャンセル"
		'
		'frmPos
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(216, 140)
		Me.Controls.Add(Me.cmdCancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPos"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "切り取り位置"
		Me.ResumeLayout(False)

	End Sub

End Class
