Imports Pririnex.TWCLeo
Partial Class frmProfEditor
    Inherits FormBase

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdMakeList As System.Windows.Forms.Button
    Friend WithEvents txtProfileName As System.Windows.Forms.TextBox
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lnkExplorer As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents lblCountDown As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdRefer As System.Windows.Forms.Button
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents lblSpecMax As System.Windows.Forms.Label
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents nudMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents rdoSort_2 As System.Windows.Forms.RadioButton
    Friend WithEvents fbDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents grpInterval As System.Windows.Forms.GroupBox
    Friend WithEvents rdoInterval_0 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInterval_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInterval_2 As System.Windows.Forms.RadioButton
    Friend WithEvents nudCountDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCountDown As System.Windows.Forms.TextBox
    Friend WithEvents lblElapsed As System.Windows.Forms.Label
    Friend WithEvents nudElapsed As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtElapsed As System.Windows.Forms.TextBox
    'NOTE: 以下のプロシージャは Windows Form デザイナで必要です。
    'Windows Form デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSort_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSort_0 As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdMakeList = New System.Windows.Forms.Button()
        Me.txtProfileName = New System.Windows.Forms.TextBox()
        Me.grpInterval = New System.Windows.Forms.GroupBox()
        Me.lblElapsed = New System.Windows.Forms.Label()
        Me.nudElapsed = New System.Windows.Forms.NumericUpDown()
        Me.txtElapsed = New System.Windows.Forms.TextBox()
        Me.nudCountDown = New System.Windows.Forms.NumericUpDown()
        Me.txtCountDown = New System.Windows.Forms.TextBox()
        Me.lblCountDown = New System.Windows.Forms.Label()
        Me.rdoInterval_0 = New System.Windows.Forms.RadioButton()
        Me.rdoInterval_2 = New System.Windows.Forms.RadioButton()
        Me.rdoInterval_1 = New System.Windows.Forms.RadioButton()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.lnkExplorer = New System.Windows.Forms.LinkLabel()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.cmdRefer = New System.Windows.Forms.Button()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.lblSpecMax = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.nudMax = New System.Windows.Forms.NumericUpDown()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.fbDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoSort_2 = New System.Windows.Forms.RadioButton()
        Me.rdoSort_1 = New System.Windows.Forms.RadioButton()
        Me.rdoSort_0 = New System.Windows.Forms.RadioButton()
        Me.grpInterval.SuspendLayout()
        CType(Me.nudElapsed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCountDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSetting.SuspendLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(268, 284)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(96, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "閉じる"
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(168, 284)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.cmdOK, "設定内容を保存して画面を閉じます")
        '
        'cmdMakeList
        '
        Me.cmdMakeList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdMakeList.Location = New System.Drawing.Point(4, 284)
        Me.cmdMakeList.Name = "cmdMakeList"
        Me.cmdMakeList.Size = New System.Drawing.Size(132, 24)
        Me.cmdMakeList.TabIndex = 6
        Me.cmdMakeList.Text = "壁紙リストの作成"
        Me.ToolTip1.SetToolTip(Me.cmdMakeList, "壁紙リストを作成します。設定内容も保存します")
        '
        'txtProfileName
        '
        Me.txtProfileName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtProfileName.Location = New System.Drawing.Point(4, 4)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.ReadOnly = True
        Me.txtProfileName.Size = New System.Drawing.Size(360, 19)
        Me.txtProfileName.TabIndex = 0
        Me.txtProfileName.TabStop = False
        Me.txtProfileName.Text = ""
        '
        'grpInterval
        '
        Me.grpInterval.BackColor = System.Drawing.SystemColors.Control
        Me.grpInterval.Controls.Add(Me.lblElapsed)
        Me.grpInterval.Controls.Add(Me.nudElapsed)
        Me.grpInterval.Controls.Add(Me.txtElapsed)
        Me.grpInterval.Controls.Add(Me.nudCountDown)
        Me.grpInterval.Controls.Add(Me.txtCountDown)
        Me.grpInterval.Controls.Add(Me.lblCountDown)
        Me.grpInterval.Controls.Add(Me.rdoInterval_0)
        Me.grpInterval.Controls.Add(Me.rdoInterval_2)
        Me.grpInterval.Controls.Add(Me.rdoInterval_1)
        Me.grpInterval.ForeColor = System.Drawing.Color.Blue
        Me.grpInterval.Location = New System.Drawing.Point(4, 184)
        Me.grpInterval.Name = "grpInterval"
        Me.grpInterval.Size = New System.Drawing.Size(360, 92)
        Me.grpInterval.TabIndex = 2
        Me.grpInterval.TabStop = False
        Me.grpInterval.Text = "壁紙切替間隔の設定"
        '
        'lblElapsed
        '
        Me.lblElapsed.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblElapsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblElapsed.Location = New System.Drawing.Point(200, 64)
        Me.lblElapsed.Name = "lblElapsed"
        Me.lblElapsed.Size = New System.Drawing.Size(136, 16)
        Me.lblElapsed.TabIndex = 18
        Me.lblElapsed.Text = "時間(1～9999)"
        Me.lblElapsed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudElapsed
        '
        Me.nudElapsed.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nudElapsed.Location = New System.Drawing.Point(168, 64)
        Me.nudElapsed.Name = "nudElapsed"
        Me.nudElapsed.Size = New System.Drawing.Size(16, 19)
        Me.nudElapsed.TabIndex = 6
        Me.nudElapsed.TabStop = False
        '
        'txtElapsed
        '
        Me.txtElapsed.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ErrorProvider1.SetIconPadding(Me.txtElapsed, 12)
        Me.txtElapsed.Location = New System.Drawing.Point(112, 64)
        Me.txtElapsed.MaxLength = 4
        Me.txtElapsed.Name = "txtElapsed"
        Me.txtElapsed.Size = New System.Drawing.Size(56, 19)
        Me.txtElapsed.TabIndex = 5
        Me.txtElapsed.Text = "12"
        Me.txtElapsed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtElapsed.WordWrap = False
        '
        'nudCountDown
        '
        Me.nudCountDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nudCountDown.Location = New System.Drawing.Point(168, 44)
        Me.nudCountDown.Name = "nudCountDown"
        Me.nudCountDown.Size = New System.Drawing.Size(16, 19)
        Me.nudCountDown.TabIndex = 4
        Me.nudCountDown.TabStop = False
        '
        'txtCountDown
        '
        Me.txtCountDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ErrorProvider1.SetIconPadding(Me.txtCountDown, 12)
        Me.txtCountDown.Location = New System.Drawing.Point(112, 44)
        Me.txtCountDown.MaxLength = 2
        Me.txtCountDown.Name = "txtCountDown"
        Me.txtCountDown.Size = New System.Drawing.Size(56, 19)
        Me.txtCountDown.TabIndex = 3
        Me.txtCountDown.Text = "2"
        Me.txtCountDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCountDown.WordWrap = False
        '
        'lblCountDown
        '
        Me.lblCountDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCountDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountDown.Location = New System.Drawing.Point(200, 44)
        Me.lblCountDown.Name = "lblCountDown"
        Me.lblCountDown.Size = New System.Drawing.Size(136, 16)
        Me.lblCountDown.TabIndex = 13
        Me.lblCountDown.Text = "回(2～99)"
        Me.lblCountDown.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoInterval_0
        '
        Me.rdoInterval_0.Checked = True
        Me.rdoInterval_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoInterval_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoInterval_0.Location = New System.Drawing.Point(8, 24)
        Me.rdoInterval_0.Name = "rdoInterval_0"
        Me.rdoInterval_0.Size = New System.Drawing.Size(104, 16)
        Me.rdoInterval_0.TabIndex = 0
        Me.rdoInterval_0.TabStop = True
        Me.rdoInterval_0.Text = "なし(毎回)"
        '
        'rdoInterval_2
        '
        Me.rdoInterval_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoInterval_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoInterval_2.Location = New System.Drawing.Point(8, 64)
        Me.rdoInterval_2.Name = "rdoInterval_2"
        Me.rdoInterval_2.Size = New System.Drawing.Size(104, 16)
        Me.rdoInterval_2.TabIndex = 2
        Me.rdoInterval_2.Text = "経過時間"
        '
        'rdoInterval_1
        '
        Me.rdoInterval_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoInterval_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoInterval_1.Location = New System.Drawing.Point(8, 44)
        Me.rdoInterval_1.Name = "rdoInterval_1"
        Me.rdoInterval_1.Size = New System.Drawing.Size(104, 16)
        Me.rdoInterval_1.TabIndex = 1
        Me.rdoInterval_1.Text = "カウントダウン"
        '
        'grpSetting
        '
        Me.grpSetting.Controls.Add(Me.GroupBox1)
        Me.grpSetting.Controls.Add(Me.lnkExplorer)
        Me.grpSetting.Controls.Add(Me.cmdTest)
        Me.grpSetting.Controls.Add(Me.cmdRefer)
        Me.grpSetting.Controls.Add(Me.lblPath)
        Me.grpSetting.Controls.Add(Me.txtPath)
        Me.grpSetting.Controls.Add(Me.lblSpecMax)
        Me.grpSetting.Controls.Add(Me.lblMax)
        Me.grpSetting.Controls.Add(Me.nudMax)
        Me.grpSetting.Controls.Add(Me.txtMax)
        Me.grpSetting.ForeColor = System.Drawing.Color.Blue
        Me.grpSetting.Location = New System.Drawing.Point(4, 28)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(360, 148)
        Me.grpSetting.TabIndex = 1
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "壁紙リスト作成時の設定"
        '
        'lnkExplorer
        '
        Me.lnkExplorer.Location = New System.Drawing.Point(200, 16)
        Me.lnkExplorer.Name = "lnkExplorer"
        Me.lnkExplorer.Size = New System.Drawing.Size(88, 16)
        Me.lnkExplorer.TabIndex = 2
        Me.lnkExplorer.TabStop = True
        Me.lnkExplorer.Text = "エクスプローラ"
        '
        'cmdTest
        '
        Me.cmdTest.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTest.Location = New System.Drawing.Point(280, 56)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(68, 20)
        Me.cmdTest.TabIndex = 16
        Me.cmdTest.Text = "変更テスト"
        Me.cmdTest.Visible = False
        '
        'cmdRefer
        '
        Me.cmdRefer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRefer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefer.Location = New System.Drawing.Point(280, 32)
        Me.cmdRefer.Name = "cmdRefer"
        Me.cmdRefer.Size = New System.Drawing.Size(68, 20)
        Me.cmdRefer.TabIndex = 1
        Me.cmdRefer.Text = "参照(&R)..."
        '
        'lblPath
        '
        Me.lblPath.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(8, 20)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(160, 12)
        Me.lblPath.TabIndex = 14
        Me.lblPath.Text = "トップフォルダ"
        '
        'txtPath
        '
        Me.txtPath.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPath.Location = New System.Drawing.Point(8, 32)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(256, 19)
        Me.txtPath.TabIndex = 0
        Me.txtPath.TabStop = False
        Me.txtPath.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPath, "壁紙にしたい画像が入ったフォルダです。中に含まれるサブフォルダも対象になります")
        '
        'lblSpecMax
        '
        Me.lblSpecMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpecMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpecMax.Location = New System.Drawing.Point(132, 124)
        Me.lblSpecMax.Name = "lblSpecMax"
        Me.lblSpecMax.Size = New System.Drawing.Size(160, 16)
        Me.lblSpecMax.TabIndex = 6
        Me.lblSpecMax.Text = "(スペック上限:)"
        '
        'lblMax
        '
        Me.lblMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMax.Location = New System.Drawing.Point(8, 108)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(104, 12)
        Me.lblMax.TabIndex = 3
        Me.lblMax.Text = "画像数上限"
        '
        'nudMax
        '
        Me.nudMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nudMax.Location = New System.Drawing.Point(104, 120)
        Me.nudMax.Name = "nudMax"
        Me.nudMax.Size = New System.Drawing.Size(16, 19)
        Me.nudMax.TabIndex = 6
        Me.nudMax.TabStop = False
        '
        'txtMax
        '
        Me.txtMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ErrorProvider1.SetIconPadding(Me.txtMax, 12)
        Me.txtMax.Location = New System.Drawing.Point(8, 120)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(96, 19)
        Me.txtMax.TabIndex = 5
        Me.txtMax.Text = ""
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMax.WordWrap = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoSort_2)
        Me.GroupBox1.Controls.Add(Me.rdoSort_1)
        Me.GroupBox1.Controls.Add(Me.rdoSort_0)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 40)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表示順"
        '
        'rdoSort_2
        '
        Me.rdoSort_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdoSort_2.Location = New System.Drawing.Point(164, 12)
        Me.rdoSort_2.Name = "rdoSort_2"
        Me.rdoSort_2.Size = New System.Drawing.Size(80, 24)
        Me.rdoSort_2.TabIndex = 22
        Me.rdoSort_2.Text = "シャッフル"
        Me.ToolTip1.SetToolTip(Me.rdoSort_2, "シャッフルします")
        '
        'rdoSort_1
        '
        Me.rdoSort_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdoSort_1.Location = New System.Drawing.Point(80, 12)
        Me.rdoSort_1.Name = "rdoSort_1"
        Me.rdoSort_1.Size = New System.Drawing.Size(80, 24)
        Me.rdoSort_1.TabIndex = 21
        Me.rdoSort_1.Text = "名前降順"
        Me.ToolTip1.SetToolTip(Me.rdoSort_1, "ファイル名逆順にソートします")
        '
        'rdoSort_0
        '
        Me.rdoSort_0.Checked = True
        Me.rdoSort_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdoSort_0.Location = New System.Drawing.Point(8, 12)
        Me.rdoSort_0.Name = "rdoSort_0"
        Me.rdoSort_0.Size = New System.Drawing.Size(68, 24)
        Me.rdoSort_0.TabIndex = 20
        Me.rdoSort_0.TabStop = True
        Me.rdoSort_0.Text = "名前順"
        Me.ToolTip1.SetToolTip(Me.rdoSort_0, "ファイル名順にソートします")
        '
        'frmProfEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(370, 312)
        Me.Controls.Add(Me.grpInterval)
        Me.Controls.Add(Me.grpSetting)
        Me.Controls.Add(Me.txtProfileName)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdMakeList)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProfEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "基本設定"
        Me.grpInterval.ResumeLayout(False)
        CType(Me.nudElapsed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCountDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSetting.ResumeLayout(False)
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
