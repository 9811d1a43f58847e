Option Strict On
Option Explicit On 
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfSelector

#Region " Windows フォーム デザイナによって生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lstMain = New System.Windows.Forms.ListBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmnPopup = New System.Windows.Forms.ContextMenu
        Me.mipNew = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mipTruncate = New System.Windows.Forms.MenuItem
        Me.mipCopy = New System.Windows.Forms.MenuItem
        Me.mipPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDecide = New System.Windows.Forms.Button
        Me.cmdRename = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdDup = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstMain
        '
        Me.lstMain.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstMain.ItemHeight = 12
        Me.lstMain.Location = New System.Drawing.Point(4, 4)
        Me.lstMain.Name = "lstMain"
        Me.lstMain.Size = New System.Drawing.Size(300, 184)
        Me.lstMain.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(312, 196)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "閉じる"
        '
        'cmnPopup
        '
        Me.cmnPopup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mipNew, Me.MenuItem2, Me.mipTruncate, Me.mipCopy, Me.mipPaste, Me.MenuItem3, Me.MenuItem4, Me.MenuItem8, Me.MenuItem7, Me.MenuItem5})
        '
        'mipNew
        '
        Me.mipNew.Index = 0
        Me.mipNew.Text = "新規作成(&N)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mipTruncate
        '
        Me.mipTruncate.Index = 2
        Me.mipTruncate.Text = "切り取り(&T)"
        Me.mipTruncate.Visible = False
        '
        'mipCopy
        '
        Me.mipCopy.Index = 3
        Me.mipCopy.Text = "コピー(&C)"
        '
        'mipPaste
        '
        Me.mipPaste.Index = 4
        Me.mipPaste.Text = "貼り付け(&P)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "削除(&D)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "名前の変更(&M)"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 9
        Me.MenuItem5.Text = "プロパティ(&R)"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(204, 196)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(100, 23)
        Me.cmdEdit.TabIndex = 6
        Me.cmdEdit.Text = "属性編集(&E)"
        Me.ToolTip1.SetToolTip(Me.cmdEdit, "このプロファイルを編集対象にします")
        '
        'cmdDecide
        '
        Me.cmdDecide.Location = New System.Drawing.Point(96, 196)
        Me.cmdDecide.Name = "cmdDecide"
        Me.cmdDecide.Size = New System.Drawing.Size(100, 23)
        Me.cmdDecide.TabIndex = 10
        Me.cmdDecide.Text = "採用(&A)"
        Me.ToolTip1.SetToolTip(Me.cmdDecide, "このプロファイルを壁紙の切替に使います")
        '
        'cmdRename
        '
        Me.cmdRename.Location = New System.Drawing.Point(312, 60)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.Size = New System.Drawing.Size(100, 23)
        Me.cmdRename.TabIndex = 7
        Me.cmdRename.Text = "名前の変更(&R)"
        Me.ToolTip1.SetToolTip(Me.cmdRename, "プロファイルの名前を変更します")
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(312, 88)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(100, 23)
        Me.cmdDelete.TabIndex = 8
        Me.cmdDelete.Text = "削除(&D)"
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "このプロファイルを削除します")
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(312, 4)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(100, 23)
        Me.cmdNew.TabIndex = 9
        Me.cmdNew.Text = "新規作成(&N)"
        Me.ToolTip1.SetToolTip(Me.cmdNew, "プロファイルを新たに作成します")
        '
        'cmdDup
        '
        Me.cmdDup.Location = New System.Drawing.Point(312, 32)
        Me.cmdDup.Name = "cmdDup"
        Me.cmdDup.Size = New System.Drawing.Size(100, 23)
        Me.cmdDup.TabIndex = 11
        Me.cmdDup.Text = "複製(&C)"
        Me.ToolTip1.SetToolTip(Me.cmdDup, "プロファイルを複製します")
        '
        'frmProfSelector
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(418, 226)
        Me.Controls.Add(Me.cmdDup)
        Me.Controls.Add(Me.cmdDecide)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdRename)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lstMain)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProfSelector"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プロファイル マネージャ"
        Me.ResumeLayout(False)

    End Sub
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
    Friend WithEvents lstMain As System.Windows.Forms.ListBox
    Friend WithEvents cmnPopup As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mipNew As System.Windows.Forms.MenuItem
    Friend WithEvents mipTruncate As System.Windows.Forms.MenuItem
    Friend WithEvents mipCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mipPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDecide As System.Windows.Forms.Button
    Friend WithEvents cmdRename As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDup As System.Windows.Forms.Button

#End Region

End Class
