Partial Class frmWizContinue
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
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWizContinue))
Me.lblMsg = New System.Windows.Forms.Label
Me.cmdCancel = New System.Windows.Forms.Button
Me.cmdNext = New System.Windows.Forms.Button
Me.txtNote = New System.Windows.Forms.TextBox
Me.SuspendLayout()
'
'lblMsg
'
Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.lblMsg.Location = New System.Drawing.Point(12, 12)
Me.lblMsg.Name = "lblMsg"
Me.lblMsg.Size = New System.Drawing.Size(416, 20)
Me.lblMsg.TabIndex = 1
Me.lblMsg.Text = "初期設定は完了しました。"
'
'cmdCancel
'
Me.cmdCancel.Location = New System.Drawing.Point(328, 208)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.Size = New System.Drawing.Size(100, 23)
Me.cmdCancel.TabIndex = 9
Me.cmdCancel.Text = "完了"
'
'cmdNext
'
Me.cmdNext.Location = New System.Drawing.Point(216, 208)
Me.cmdNext.Name = "cmdNext"
Me.cmdNext.Size = New System.Drawing.Size(100, 23)
Me.cmdNext.TabIndex = 8
Me.cmdNext.Text = "詳細設定(&D) >"
'
'txtNote
'
Me.txtNote.Location = New System.Drawing.Point(25, 36)
Me.txtNote.Multiline = True
Me.txtNote.Name = "txtNote"
Me.txtNote.ReadOnly = True
Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtNote.Size = New System.Drawing.Size(388, 164)
Me.txtNote.TabIndex = 10
Me.txtNote.Text = ""
'
'frmWizContinue
'
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
Me.ClientSize = New System.Drawing.Size(438, 240)
Me.Controls.Add(Me.txtNote)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdNext)
Me.Controls.Add(Me.lblMsg)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmWizContinue"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "初期設定完了"
Me.ResumeLayout(False)

End Sub
    Friend WithEvents txtNote As System.Windows.Forms.TextBox

End Class
