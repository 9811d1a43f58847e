<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPlayer
    Inherits FormBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents btnSetting As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnPlay As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents picOn As System.Windows.Forms.PictureBox
    Friend WithEvents picOff As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPlayer))
        Me.btnFirst = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnPlay = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnInfo = New System.Windows.Forms.Button
        Me.btnSetting = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPause = New System.Windows.Forms.Button
        Me.picOn = New System.Windows.Forms.PictureBox
        Me.picOff = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'btnFirst
        '
        Me.btnFirst.Image = CType(resources.GetObject("btnFirst.Image"), System.Drawing.Image)
        Me.btnFirst.Location = New System.Drawing.Point(32, 4)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(28, 28)
        Me.btnFirst.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnFirst, "先頭の壁紙に強制切替")
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Location = New System.Drawing.Point(64, 4)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(28, 28)
        Me.btnPrev.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnPrev, "前の壁紙に強制切替")
        '
        'btnPlay
        '
        Me.btnPlay.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPlay.Image = CType(resources.GetObject("btnPlay.Image"), System.Drawing.Image)
        Me.btnPlay.Location = New System.Drawing.Point(96, 4)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(28, 28)
        Me.btnPlay.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnPlay, "壁紙切替機能を停止(現在動作中)")
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(128, 4)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(28, 28)
        Me.btnNext.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnNext, "次の壁紙に強制切替")
        '
        'btnLast
        '
        Me.btnLast.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnLast.Image = CType(resources.GetObject("btnLast.Image"), System.Drawing.Image)
        Me.btnLast.Location = New System.Drawing.Point(160, 4)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(28, 28)
        Me.btnLast.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnLast, "最後の壁紙に強制切替")
        '
        'btnInfo
        '
        Me.btnInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnInfo.Location = New System.Drawing.Point(192, 4)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(40, 28)
        Me.btnInfo.TabIndex = 0
        Me.btnInfo.Text = "情報"
        Me.ToolTip1.SetToolTip(Me.btnInfo, "表示中の壁紙の情報を表示します")
        '
        'btnSetting
        '
        Me.btnSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnSetting.Location = New System.Drawing.Point(236, 4)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(40, 28)
        Me.btnSetting.TabIndex = 6
        Me.btnSetting.Text = "設定"
        Me.ToolTip1.SetToolTip(Me.btnSetting, "設定を編集します")
        '
        'btnPause
        '
        Me.btnPause.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPause.Image = CType(resources.GetObject("btnPause.Image"), System.Drawing.Image)
        Me.btnPause.Location = New System.Drawing.Point(112, 16)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(28, 28)
        Me.btnPause.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnPause, "壁紙切替機能を開始(現在停止中)")
        '
        'picOn
        '
        Me.picOn.Image = CType(resources.GetObject("picOn.Image"), System.Drawing.Image)
        Me.picOn.Location = New System.Drawing.Point(4, 6)
        Me.picOn.Name = "picOn"
        Me.picOn.Size = New System.Drawing.Size(24, 24)
        Me.picOn.TabIndex = 7
        Me.picOn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picOn, "壁紙切替機能動作中(TWCLeoRun.exeを実行すると切り替わります)")
        '
        'picOff
        '
        Me.picOff.Image = CType(resources.GetObject("picOff.Image"), System.Drawing.Image)
        Me.picOff.Location = New System.Drawing.Point(16, 12)
        Me.picOff.Name = "picOff"
        Me.picOff.Size = New System.Drawing.Size(24, 24)
        Me.picOff.TabIndex = 8
        Me.picOff.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picOff, "壁紙切替機能停止中(TWCLeoRun.exeを実行しても切り替わりません)")
        '
        'frmPlayer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(280, 36)
        Me.Controls.Add(Me.picOff)
        Me.Controls.Add(Me.picOn)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnFirst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPlayer"
        Me.Text = "スタートアップ"
        Me.ResumeLayout(False)

    End Sub

End Class
