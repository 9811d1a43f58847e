<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropertyEditor
    Inherits TWCLeo.FormBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBlightness As System.Windows.Forms.Label
    Friend WithEvents tbBlightness As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDesktopColor As System.Windows.Forms.CheckBox
    Friend WithEvents rdoAlign_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAlign_0 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAlign_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDisplay_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDisplay_0 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDisplay_1 As System.Windows.Forms.RadioButton
    Friend WithEvents lstFrame As System.Windows.Forms.ListBox
    Friend WithEvents txtRightSpace As System.Windows.Forms.TextBox
    Friend WithEvents lblRightSpace As System.Windows.Forms.Label
    Friend WithEvents lblLeftSpace As System.Windows.Forms.Label
    Friend WithEvents txtLeftSpace As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBottomSpace As System.Windows.Forms.TextBox
    Friend WithEvents txtTopSpace As System.Windows.Forms.TextBox
    Friend WithEvents lblBottomSpace As System.Windows.Forms.Label
    Friend WithEvents lblTopSpace As System.Windows.Forms.Label
    Friend WithEvents txtSelectedFrame As System.Windows.Forms.TextBox
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents tbRed As System.Windows.Forms.TrackBar
    Friend WithEvents chkFilter_0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilter_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilter_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilter_3 As System.Windows.Forms.CheckBox
    Friend WithEvents tbBlue As System.Windows.Forms.TrackBar
    Friend WithEvents tbGreen As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblRed As System.Windows.Forms.Label
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents lblBlue As System.Windows.Forms.Label
    Friend WithEvents txtCaution As System.Windows.Forms.TextBox
    Friend WithEvents rdoType_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoType_0 As System.Windows.Forms.RadioButton
    Friend WithEvents chkFilterApplyAll As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdFrameClear As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents lblImageBack As System.Windows.Forms.Label
    Friend WithEvents cmdPos As System.Windows.Forms.Button
    Friend WithEvents cmdSetWall As System.Windows.Forms.Button
    Friend WithEvents cmdSaveAs As System.Windows.Forms.Button
    Friend WithEvents sfDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents miAuthor As System.Windows.Forms.MenuItem
    Friend WithEvents cMenuFrame As System.Windows.Forms.ContextMenu
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents picPreviewOn As System.Windows.Forms.PictureBox
    Friend WithEvents picPreviewOff As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPropertyEditor))
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblBlightness = New System.Windows.Forms.Label
        Me.tbBlightness = New System.Windows.Forms.TrackBar
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblBlue = New System.Windows.Forms.Label
        Me.lblGreen = New System.Windows.Forms.Label
        Me.lblRed = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkFilterApplyAll = New System.Windows.Forms.CheckBox
        Me.chkFilter_3 = New System.Windows.Forms.CheckBox
        Me.chkFilter_2 = New System.Windows.Forms.CheckBox
        Me.chkFilter_1 = New System.Windows.Forms.CheckBox
        Me.chkFilter_0 = New System.Windows.Forms.CheckBox
        Me.tbBlue = New System.Windows.Forms.TrackBar
        Me.tbGreen = New System.Windows.Forms.TrackBar
        Me.tbRed = New System.Windows.Forms.TrackBar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkDesktopColor = New System.Windows.Forms.CheckBox
        Me.rdoAlign_2 = New System.Windows.Forms.RadioButton
        Me.rdoAlign_0 = New System.Windows.Forms.RadioButton
        Me.rdoAlign_1 = New System.Windows.Forms.RadioButton
        Me.cmdPos = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSize = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdFrameClear = New System.Windows.Forms.Button
        Me.rdoDisplay_2 = New System.Windows.Forms.RadioButton
        Me.rdoDisplay_0 = New System.Windows.Forms.RadioButton
        Me.rdoDisplay_1 = New System.Windows.Forms.RadioButton
        Me.txtSelectedFrame = New System.Windows.Forms.TextBox
        Me.lstFrame = New System.Windows.Forms.ListBox
        Me.cMenuFrame = New System.Windows.Forms.ContextMenu
        Me.miAuthor = New System.Windows.Forms.MenuItem
        Me.txtRightSpace = New System.Windows.Forms.TextBox
        Me.lblRightSpace = New System.Windows.Forms.Label
        Me.lblLeftSpace = New System.Windows.Forms.Label
        Me.txtLeftSpace = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoType_1 = New System.Windows.Forms.RadioButton
        Me.rdoType_0 = New System.Windows.Forms.RadioButton
        Me.txtBottomSpace = New System.Windows.Forms.TextBox
        Me.txtTopSpace = New System.Windows.Forms.TextBox
        Me.lblBottomSpace = New System.Windows.Forms.Label
        Me.lblTopSpace = New System.Windows.Forms.Label
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.txtCaution = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picPreviewOn = New System.Windows.Forms.PictureBox
        Me.picPreviewOff = New System.Windows.Forms.PictureBox
        Me.cmdSetWall = New System.Windows.Forms.Button
        Me.cmdSaveAs = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.lblImageBack = New System.Windows.Forms.Label
        Me.sfDialog = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox6.SuspendLayout()
        CType(Me.tbBlightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.tbBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.Color.FromArgb(236, 233, 216)
        Me.txtPath.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPath.Location = New System.Drawing.Point(4, 4)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(592, 19)
        Me.txtPath.TabIndex = 0
        Me.txtPath.TabStop = False
        Me.txtPath.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(672, 432)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 24)
        Me.cmdClose.TabIndex = 22
        Me.cmdClose.Text = "閉じる"
        Me.ToolTip1.SetToolTip(Me.cmdClose, "編集内容を保存せず終わります")
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(564, 432)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 24)
        Me.cmdOK.TabIndex = 21
        Me.cmdOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.cmdOK, "編集内容を確定します")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblBlightness)
        Me.GroupBox6.Controls.Add(Me.tbBlightness)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox6.Location = New System.Drawing.Point(4, 380)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(380, 68)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "明るさ"
        '
        'lblBlightness
        '
        Me.lblBlightness.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBlightness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBlightness.Location = New System.Drawing.Point(304, 24)
        Me.lblBlightness.Name = "lblBlightness"
        Me.lblBlightness.Size = New System.Drawing.Size(48, 23)
        Me.lblBlightness.TabIndex = 7
        Me.lblBlightness.Text = "100%"
        Me.lblBlightness.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbBlightness
        '
        Me.tbBlightness.BackColor = System.Drawing.Color.FromArgb(236, 233, 216)
        Me.tbBlightness.LargeChange = 1
        Me.tbBlightness.Location = New System.Drawing.Point(8, 20)
        Me.tbBlightness.Minimum = 1
        Me.tbBlightness.Name = "tbBlightness"
        Me.tbBlightness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbBlightness.Size = New System.Drawing.Size(288, 45)
        Me.tbBlightness.TabIndex = 5
        Me.tbBlightness.Value = 10
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblBlue)
        Me.GroupBox7.Controls.Add(Me.lblGreen)
        Me.GroupBox7.Controls.Add(Me.lblRed)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.chkFilterApplyAll)
        Me.GroupBox7.Controls.Add(Me.chkFilter_3)
        Me.GroupBox7.Controls.Add(Me.chkFilter_2)
        Me.GroupBox7.Controls.Add(Me.chkFilter_1)
        Me.GroupBox7.Controls.Add(Me.chkFilter_0)
        Me.GroupBox7.Controls.Add(Me.tbBlue)
        Me.GroupBox7.Controls.Add(Me.tbGreen)
        Me.GroupBox7.Controls.Add(Me.tbRed)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox7.Location = New System.Drawing.Point(392, 28)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(380, 144)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "フィルター効果"
        '
        'lblBlue
        '
        Me.lblBlue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBlue.Location = New System.Drawing.Point(300, 44)
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.Size = New System.Drawing.Size(48, 16)
        Me.lblBlue.TabIndex = 17
        Me.lblBlue.Text = "0"
        Me.lblBlue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGreen
        '
        Me.lblGreen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreen.Location = New System.Drawing.Point(188, 44)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(48, 16)
        Me.lblGreen.TabIndex = 16
        Me.lblGreen.Text = "0"
        Me.lblGreen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRed
        '
        Me.lblRed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRed.Location = New System.Drawing.Point(76, 44)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.Size = New System.Drawing.Size(48, 16)
        Me.lblRed.TabIndex = 15
        Me.lblRed.Text = "0"
        Me.lblRed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Blue
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(268, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "青"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Lime
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(156, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "緑"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Red
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(44, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "赤"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFilterApplyAll
        '
        Me.chkFilterApplyAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterApplyAll.Location = New System.Drawing.Point(8, 120)
        Me.chkFilterApplyAll.Name = "chkFilterApplyAll"
        Me.chkFilterApplyAll.Size = New System.Drawing.Size(192, 20)
        Me.chkFilterApplyAll.TabIndex = 11
        Me.chkFilterApplyAll.Text = "壁紙全体に適用する"
        Me.ToolTip1.SetToolTip(Me.chkFilterApplyAll, "フレームもフィルター対象にします")
        '
        'chkFilter_3
        '
        Me.chkFilter_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilter_3.Location = New System.Drawing.Point(196, 16)
        Me.chkFilter_3.Name = "chkFilter_3"
        Me.chkFilter_3.Size = New System.Drawing.Size(92, 24)
        Me.chkFilter_3.TabIndex = 10
        Me.chkFilter_3.Text = "カスタムセピア"
        Me.ToolTip1.SetToolTip(Me.chkFilter_3, "RGBを自分で編集できるセピアです")
        '
        'chkFilter_2
        '
        Me.chkFilter_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilter_2.Location = New System.Drawing.Point(140, 16)
        Me.chkFilter_2.Name = "chkFilter_2"
        Me.chkFilter_2.Size = New System.Drawing.Size(56, 24)
        Me.chkFilter_2.TabIndex = 9
        Me.chkFilter_2.Text = "セピア"
        Me.ToolTip1.SetToolTip(Me.chkFilter_2, "セピア調にします")
        '
        'chkFilter_1
        '
        Me.chkFilter_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilter_1.Location = New System.Drawing.Point(56, 16)
        Me.chkFilter_1.Name = "chkFilter_1"
        Me.chkFilter_1.Size = New System.Drawing.Size(84, 24)
        Me.chkFilter_1.TabIndex = 8
        Me.chkFilter_1.Text = "モノクローム"
        Me.ToolTip1.SetToolTip(Me.chkFilter_1, "白黒にします")
        '
        'chkFilter_0
        '
        Me.chkFilter_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilter_0.Location = New System.Drawing.Point(8, 16)
        Me.chkFilter_0.Name = "chkFilter_0"
        Me.chkFilter_0.Size = New System.Drawing.Size(48, 24)
        Me.chkFilter_0.TabIndex = 7
        Me.chkFilter_0.Text = "なし"
        '
        'tbBlue
        '
        Me.tbBlue.BackColor = System.Drawing.SystemColors.Control
        Me.tbBlue.LargeChange = 1
        Me.tbBlue.Location = New System.Drawing.Point(268, 64)
        Me.tbBlue.Maximum = 8
        Me.tbBlue.Minimum = -8
        Me.tbBlue.Name = "tbBlue"
        Me.tbBlue.Size = New System.Drawing.Size(104, 45)
        Me.tbBlue.TabIndex = 6
        Me.tbBlue.TickFrequency = 2
        '
        'tbGreen
        '
        Me.tbGreen.BackColor = System.Drawing.SystemColors.Control
        Me.tbGreen.LargeChange = 1
        Me.tbGreen.Location = New System.Drawing.Point(156, 64)
        Me.tbGreen.Maximum = 8
        Me.tbGreen.Minimum = -8
        Me.tbGreen.Name = "tbGreen"
        Me.tbGreen.Size = New System.Drawing.Size(104, 45)
        Me.tbGreen.TabIndex = 5
        Me.tbGreen.TickFrequency = 2
        '
        'tbRed
        '
        Me.tbRed.BackColor = System.Drawing.SystemColors.Control
        Me.tbRed.LargeChange = 1
        Me.tbRed.Location = New System.Drawing.Point(44, 64)
        Me.tbRed.Maximum = 8
        Me.tbRed.Minimum = -8
        Me.tbRed.Name = "tbRed"
        Me.tbRed.Size = New System.Drawing.Size(104, 45)
        Me.tbRed.TabIndex = 4
        Me.tbRed.TickFrequency = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkDesktopColor)
        Me.GroupBox2.Controls.Add(Me.rdoAlign_2)
        Me.GroupBox2.Controls.Add(Me.rdoAlign_0)
        Me.GroupBox2.Controls.Add(Me.rdoAlign_1)
        Me.GroupBox2.Controls.Add(Me.cmdPos)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(4, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 68)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画像の調整"
        '
        'chkDesktopColor
        '
        Me.chkDesktopColor.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDesktopColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesktopColor.Location = New System.Drawing.Point(8, 40)
        Me.chkDesktopColor.Name = "chkDesktopColor"
        Me.chkDesktopColor.Size = New System.Drawing.Size(316, 20)
        Me.chkDesktopColor.TabIndex = 5
        Me.chkDesktopColor.Text = "無色部分をデスクトップの色にあわせる"
        '
        'rdoAlign_2
        '
        Me.rdoAlign_2.Checked = True
        Me.rdoAlign_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoAlign_2.Location = New System.Drawing.Point(232, 16)
        Me.rdoAlign_2.Name = "rdoAlign_2"
        Me.rdoAlign_2.Size = New System.Drawing.Size(140, 20)
        Me.rdoAlign_2.TabIndex = 4
        Me.rdoAlign_2.TabStop = True
        Me.rdoAlign_2.Text = "拡大・縮小(比率保持)"
        '
        'rdoAlign_0
        '
        Me.rdoAlign_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoAlign_0.Location = New System.Drawing.Point(8, 16)
        Me.rdoAlign_0.Name = "rdoAlign_0"
        Me.rdoAlign_0.Size = New System.Drawing.Size(48, 20)
        Me.rdoAlign_0.TabIndex = 1
        Me.rdoAlign_0.Text = "カット"
        '
        'rdoAlign_1
        '
        Me.rdoAlign_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoAlign_1.Location = New System.Drawing.Point(140, 16)
        Me.rdoAlign_1.Name = "rdoAlign_1"
        Me.rdoAlign_1.Size = New System.Drawing.Size(84, 20)
        Me.rdoAlign_1.TabIndex = 3
        Me.rdoAlign_1.Text = "拡大・縮小"
        '
        'cmdPos
        '
        Me.cmdPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPos.Location = New System.Drawing.Point(60, 16)
        Me.cmdPos.Name = "cmdPos"
        Me.cmdPos.Size = New System.Drawing.Size(52, 20)
        Me.cmdPos.TabIndex = 2
        Me.cmdPos.TabStop = False
        Me.cmdPos.Text = "中央"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "壁紙サイズ"
        '
        'cboSize
        '
        Me.cboSize.AccessibleDescription = ""
        Me.cboSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSize.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboSize.Items.AddRange(New Object() {"元画像の大きさを保持", "デスクトップの大きさにあわせる", "640×480(VGA)", "800×600(SVGA)", "1024×768(XGA)", "1280×1024(SXGA)", "1400×1050(SXGA+)", "1600×1200(USXGA)", "2048×1536(QXGA)", "2560×2048(QSXGA)"})
        Me.cboSize.Location = New System.Drawing.Point(4, 44)
        Me.cboSize.MaxDropDownItems = 10
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(380, 20)
        Me.cboSize.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmdFrameClear)
        Me.GroupBox1.Controls.Add(Me.rdoDisplay_2)
        Me.GroupBox1.Controls.Add(Me.rdoDisplay_0)
        Me.GroupBox1.Controls.Add(Me.rdoDisplay_1)
        Me.GroupBox1.Controls.Add(Me.txtSelectedFrame)
        Me.GroupBox1.Controls.Add(Me.lstFrame)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(4, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 220)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "フレーム"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(12, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(356, 16)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "一覧上で右クリックするとフレーム作者の情報が表示できます"
        '
        'cmdFrameClear
        '
        Me.cmdFrameClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFrameClear.Location = New System.Drawing.Point(296, 40)
        Me.cmdFrameClear.Name = "cmdFrameClear"
        Me.cmdFrameClear.Size = New System.Drawing.Size(75, 20)
        Me.cmdFrameClear.TabIndex = 48
        Me.cmdFrameClear.Text = "選択解除"
        '
        'rdoDisplay_2
        '
        Me.rdoDisplay_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoDisplay_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoDisplay_2.Location = New System.Drawing.Point(204, 16)
        Me.rdoDisplay_2.Name = "rdoDisplay_2"
        Me.rdoDisplay_2.Size = New System.Drawing.Size(132, 20)
        Me.rdoDisplay_2.TabIndex = 2
        Me.rdoDisplay_2.Text = "ｵｰﾊﾞｰﾚｲﾌﾚｰﾑ"
        Me.ToolTip1.SetToolTip(Me.rdoDisplay_2, "壁紙画像の上にフレーム画像を重ねます")
        '
        'rdoDisplay_0
        '
        Me.rdoDisplay_0.Checked = True
        Me.rdoDisplay_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoDisplay_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoDisplay_0.Location = New System.Drawing.Point(8, 16)
        Me.rdoDisplay_0.Name = "rdoDisplay_0"
        Me.rdoDisplay_0.Size = New System.Drawing.Size(56, 20)
        Me.rdoDisplay_0.TabIndex = 0
        Me.rdoDisplay_0.TabStop = True
        Me.rdoDisplay_0.Text = "なし"
        '
        'rdoDisplay_1
        '
        Me.rdoDisplay_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoDisplay_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoDisplay_1.Location = New System.Drawing.Point(68, 16)
        Me.rdoDisplay_1.Name = "rdoDisplay_1"
        Me.rdoDisplay_1.Size = New System.Drawing.Size(132, 20)
        Me.rdoDisplay_1.TabIndex = 1
        Me.rdoDisplay_1.Text = "ｱﾝﾀﾞｰﾚｲﾌﾚｰﾑ"
        Me.ToolTip1.SetToolTip(Me.rdoDisplay_1, "壁紙候補画像の下にフレーム画像を敷きます")
        '
        'txtSelectedFrame
        '
        Me.txtSelectedFrame.BackColor = System.Drawing.Color.FromArgb(236, 233, 216)
        Me.txtSelectedFrame.Location = New System.Drawing.Point(8, 40)
        Me.txtSelectedFrame.Name = "txtSelectedFrame"
        Me.txtSelectedFrame.ReadOnly = True
        Me.txtSelectedFrame.Size = New System.Drawing.Size(284, 19)
        Me.txtSelectedFrame.TabIndex = 47
        Me.txtSelectedFrame.Text = ""
        '
        'lstFrame
        '
        Me.lstFrame.ContextMenu = Me.cMenuFrame
        Me.lstFrame.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lstFrame.ItemHeight = 12
        Me.lstFrame.Location = New System.Drawing.Point(8, 64)
        Me.lstFrame.Name = "lstFrame"
        Me.lstFrame.Size = New System.Drawing.Size(364, 124)
        Me.lstFrame.TabIndex = 7
        '
        'cMenuFrame
        '
        Me.cMenuFrame.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miAuthor})
        '
        'miAuthor
        '
        Me.miAuthor.Index = 0
        Me.miAuthor.Text = "作者について(&A)..."
        '
        'txtRightSpace
        '
        Me.txtRightSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRightSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRightSpace.Location = New System.Drawing.Point(708, 304)
        Me.txtRightSpace.Name = "txtRightSpace"
        Me.txtRightSpace.Size = New System.Drawing.Size(48, 19)
        Me.txtRightSpace.TabIndex = 10
        Me.txtRightSpace.Text = "0"
        Me.txtRightSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRightSpace, "%指定時は左右余白の合計が100を超えないようにしてください")
        '
        'lblRightSpace
        '
        Me.lblRightSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRightSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRightSpace.Location = New System.Drawing.Point(708, 284)
        Me.lblRightSpace.Name = "lblRightSpace"
        Me.lblRightSpace.Size = New System.Drawing.Size(48, 20)
        Me.lblRightSpace.TabIndex = 40
        Me.lblRightSpace.Text = "右余白"
        Me.lblRightSpace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLeftSpace
        '
        Me.lblLeftSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLeftSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeftSpace.Location = New System.Drawing.Point(412, 284)
        Me.lblLeftSpace.Name = "lblLeftSpace"
        Me.lblLeftSpace.Size = New System.Drawing.Size(48, 20)
        Me.lblLeftSpace.TabIndex = 39
        Me.lblLeftSpace.Text = "左余白"
        Me.lblLeftSpace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLeftSpace
        '
        Me.txtLeftSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLeftSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeftSpace.Location = New System.Drawing.Point(412, 304)
        Me.txtLeftSpace.Name = "txtLeftSpace"
        Me.txtLeftSpace.Size = New System.Drawing.Size(48, 19)
        Me.txtLeftSpace.TabIndex = 9
        Me.txtLeftSpace.Text = "0"
        Me.txtLeftSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoType_1)
        Me.GroupBox3.Controls.Add(Me.rdoType_0)
        Me.GroupBox3.Location = New System.Drawing.Point(648, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(124, 40)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'rdoType_1
        '
        Me.rdoType_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoType_1.Location = New System.Drawing.Point(60, 12)
        Me.rdoType_1.Name = "rdoType_1"
        Me.rdoType_1.Size = New System.Drawing.Size(56, 24)
        Me.rdoType_1.TabIndex = 1
        Me.rdoType_1.Text = "pixel"
        '
        'rdoType_0
        '
        Me.rdoType_0.Checked = True
        Me.rdoType_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoType_0.Location = New System.Drawing.Point(12, 12)
        Me.rdoType_0.Name = "rdoType_0"
        Me.rdoType_0.Size = New System.Drawing.Size(40, 24)
        Me.rdoType_0.TabIndex = 0
        Me.rdoType_0.TabStop = True
        Me.rdoType_0.Text = "%"
        '
        'txtBottomSpace
        '
        Me.txtBottomSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBottomSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBottomSpace.Location = New System.Drawing.Point(564, 404)
        Me.txtBottomSpace.Name = "txtBottomSpace"
        Me.txtBottomSpace.Size = New System.Drawing.Size(48, 19)
        Me.txtBottomSpace.TabIndex = 11
        Me.txtBottomSpace.Text = "0"
        Me.txtBottomSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTopSpace
        '
        Me.txtTopSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTopSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTopSpace.Location = New System.Drawing.Point(564, 196)
        Me.txtTopSpace.Name = "txtTopSpace"
        Me.txtTopSpace.Size = New System.Drawing.Size(48, 19)
        Me.txtTopSpace.TabIndex = 8
        Me.txtTopSpace.Text = "0"
        Me.txtTopSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTopSpace, "%指定時は上下余白の合計が100を超えないようにしてください")
        '
        'lblBottomSpace
        '
        Me.lblBottomSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBottomSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBottomSpace.Location = New System.Drawing.Point(516, 404)
        Me.lblBottomSpace.Name = "lblBottomSpace"
        Me.lblBottomSpace.Size = New System.Drawing.Size(48, 20)
        Me.lblBottomSpace.TabIndex = 46
        Me.lblBottomSpace.Text = "下余白"
        Me.lblBottomSpace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTopSpace
        '
        Me.lblTopSpace.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTopSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTopSpace.Location = New System.Drawing.Point(516, 196)
        Me.lblTopSpace.Name = "lblTopSpace"
        Me.lblTopSpace.Size = New System.Drawing.Size(48, 20)
        Me.lblTopSpace.TabIndex = 45
        Me.lblTopSpace.Text = "上余白"
        Me.lblTopSpace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picImage
        '
        Me.picImage.BackColor = System.Drawing.Color.Black
        Me.picImage.Location = New System.Drawing.Point(464, 220)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(240, 180)
        Me.picImage.TabIndex = 47
        Me.picImage.TabStop = False
        Me.picImage.Visible = False
        '
        'txtCaution
        '
        Me.txtCaution.BackColor = System.Drawing.Color.FromArgb(236, 233, 216)
        Me.txtCaution.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCaution.Location = New System.Drawing.Point(600, 4)
        Me.txtCaution.Name = "txtCaution"
        Me.txtCaution.ReadOnly = True
        Me.txtCaution.Size = New System.Drawing.Size(172, 19)
        Me.txtCaution.TabIndex = 48
        Me.txtCaution.TabStop = False
        Me.txtCaution.Text = ""
        '
        'picPreviewOn
        '
        Me.picPreviewOn.Image = CType(resources.GetObject("picPreviewOn.Image"), System.Drawing.Image)
        Me.picPreviewOn.Location = New System.Drawing.Point(8, 10)
        Me.picPreviewOn.Name = "picPreviewOn"
        Me.picPreviewOn.Size = New System.Drawing.Size(24, 24)
        Me.picPreviewOn.TabIndex = 52
        Me.picPreviewOn.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picPreviewOn, "プレビューできます")
        '
        'picPreviewOff
        '
        Me.picPreviewOff.Image = CType(resources.GetObject("picPreviewOff.Image"), System.Drawing.Image)
        Me.picPreviewOff.Location = New System.Drawing.Point(20, 20)
        Me.picPreviewOff.Name = "picPreviewOff"
        Me.picPreviewOff.Size = New System.Drawing.Size(24, 24)
        Me.picPreviewOff.TabIndex = 53
        Me.picPreviewOff.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picPreviewOff, "プレビューできません")
        '
        'cmdSetWall
        '
        Me.cmdSetWall.Location = New System.Drawing.Point(392, 404)
        Me.cmdSetWall.Name = "cmdSetWall"
        Me.cmdSetWall.Size = New System.Drawing.Size(104, 23)
        Me.cmdSetWall.TabIndex = 54
        Me.cmdSetWall.Text = "今すぐ壁紙に設定"
        Me.ToolTip1.SetToolTip(Me.cmdSetWall, "今すぐにデスクトップに壁紙として貼り付けます")
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Location = New System.Drawing.Point(392, 432)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(104, 23)
        Me.cmdSaveAs.TabIndex = 55
        Me.cmdSaveAs.Text = "ファイルとして保存"
        Me.ToolTip1.SetToolTip(Me.cmdSaveAs, "ファイルとして書き出します")
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.Location = New System.Drawing.Point(392, 176)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(96, 20)
        Me.chkAutoRefresh.TabIndex = 49
        Me.chkAutoRefresh.Text = "自動で再描画"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(392, 196)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(64, 20)
        Me.cmdRefresh.TabIndex = 50
        Me.cmdRefresh.Text = "再描画"
        '
        'lblImageBack
        '
        Me.lblImageBack.BackColor = System.Drawing.Color.Black
        Me.lblImageBack.Location = New System.Drawing.Point(416, 372)
        Me.lblImageBack.Name = "lblImageBack"
        Me.lblImageBack.TabIndex = 53
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.picPreviewOff)
        Me.GroupBox4.Controls.Add(Me.picPreviewOn)
        Me.GroupBox4.Location = New System.Drawing.Point(404, 228)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(40, 40)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        '
        'frmPropertyEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.FromArgb(236, 233, 216)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(778, 460)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.cmdSetWall)
        Me.Controls.Add(Me.picImage)
        Me.Controls.Add(Me.lblImageBack)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.chkAutoRefresh)
        Me.Controls.Add(Me.txtCaution)
        Me.Controls.Add(Me.txtBottomSpace)
        Me.Controls.Add(Me.txtTopSpace)
        Me.Controls.Add(Me.txtRightSpace)
        Me.Controls.Add(Me.txtLeftSpace)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblBottomSpace)
        Me.Controls.Add(Me.lblTopSpace)
        Me.Controls.Add(Me.lblRightSpace)
        Me.Controls.Add(Me.lblLeftSpace)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSize)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropertyEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "属性編集"
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.tbBlightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.tbBlue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
