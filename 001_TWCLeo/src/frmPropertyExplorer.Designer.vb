<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropertyExplorer
    Inherits FormBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tvFolder As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents cMenuTv As System.Windows.Forms.ContextMenu
    Friend WithEvents miTvEdit As System.Windows.Forms.MenuItem
    Friend WithEvents miTvDelete As System.Windows.Forms.MenuItem
    Friend WithEvents cMenuLv As System.Windows.Forms.ContextMenu
    Friend WithEvents miLvEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents miLvDelete As System.Windows.Forms.MenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lvFile As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents miExit As System.Windows.Forms.MenuItem
    Friend WithEvents miBasic As System.Windows.Forms.MenuItem
    Friend WithEvents miProfMan As System.Windows.Forms.MenuItem
    Friend WithEvents miTopic As System.Windows.Forms.MenuItem
    Friend WithEvents miVer As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEditProfName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentProfName As System.Windows.Forms.TextBox
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdBasic As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows Form デザイナに必要です。
    'Windows Form デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPropertyExplorer))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cMenuTv = New System.Windows.Forms.ContextMenu()
        Me.miTvEdit = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.miTvDelete = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdBasic = New System.Windows.Forms.Button()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.txtCurrentProfName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEditProfName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tvFolder = New System.Windows.Forms.TreeView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.cMenuLv = New System.Windows.Forms.ContextMenu()
        Me.miLvEdit = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.miLvDelete = New System.Windows.Forms.MenuItem()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.lvFile = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.miExit = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.miProfMan = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.miBasic = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.miTopic = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.miVer = New System.Windows.Forms.MenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 485)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(568, 32)
        Me.Panel1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(364, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "フォルダまたはファイルを選択して右クリックすることで、属性が編集できます"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdRefresh)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(480, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(88, 32)
        Me.Panel2.TabIndex = 0
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(8, 4)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(75, 24)
        Me.cmdRefresh.TabIndex = 0
        Me.cmdRefresh.Text = "リフレッシュ"
        '
        'cMenuTv
        '
        Me.cMenuTv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miTvEdit, Me.MenuItem3, Me.miTvDelete})
        '
        'miTvEdit
        '
        Me.miTvEdit.Index = 0
        Me.miTvEdit.Text = "属性編集(&E)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'miTvDelete
        '
        Me.miTvDelete.Index = 2
        Me.miTvDelete.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.miTvDelete.Text = "属性削除"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmdBasic)
        Me.Panel3.Controls.Add(Me.chkPreview)
        Me.Panel3.Controls.Add(Me.txtCurrentProfName)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtEditProfName)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtFolder)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(568, 80)
        Me.Panel3.TabIndex = 0
        '
        'cmdBasic
        '
        Me.cmdBasic.Location = New System.Drawing.Point(336, 8)
        Me.cmdBasic.Name = "cmdBasic"
        Me.cmdBasic.Size = New System.Drawing.Size(75, 20)
        Me.cmdBasic.TabIndex = 150
        Me.cmdBasic.TabStop = False
        Me.cmdBasic.Text = "基本設定"
        '
        'chkPreview
        '
        Me.chkPreview.Location = New System.Drawing.Point(448, 12)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(116, 16)
        Me.chkPreview.TabIndex = 160
        Me.chkPreview.TabStop = False
        Me.chkPreview.Text = "画像プレビュー有り"
        Me.chkPreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCurrentProfName
        '
        Me.txtCurrentProfName.Location = New System.Drawing.Point(100, 32)
        Me.txtCurrentProfName.Name = "txtCurrentProfName"
        Me.txtCurrentProfName.ReadOnly = True
        Me.txtCurrentProfName.Size = New System.Drawing.Size(232, 19)
        Me.txtCurrentProfName.TabIndex = 7
        Me.txtCurrentProfName.TabStop = False
        Me.txtCurrentProfName.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "採用中プロファイル"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEditProfName
        '
        Me.txtEditProfName.Location = New System.Drawing.Point(100, 8)
        Me.txtEditProfName.Name = "txtEditProfName"
        Me.txtEditProfName.ReadOnly = True
        Me.txtEditProfName.Size = New System.Drawing.Size(232, 19)
        Me.txtEditProfName.TabIndex = 5
        Me.txtEditProfName.TabStop = False
        Me.txtEditProfName.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "編集中プロファイル"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(4, 56)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(560, 19)
        Me.txtFolder.TabIndex = 2
        Me.txtFolder.TabStop = False
        Me.txtFolder.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(376, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "■=属性指定あり、□=属性指定なし"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'tvFolder
        '
        Me.tvFolder.ContextMenu = Me.cMenuTv
        Me.tvFolder.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvFolder.FullRowSelect = True
        Me.tvFolder.HideSelection = False
        Me.tvFolder.ImageIndex = -1
        Me.tvFolder.Location = New System.Drawing.Point(0, 80)
        Me.tvFolder.Name = "tvFolder"
        Me.tvFolder.SelectedImageIndex = -1
        Me.tvFolder.Size = New System.Drawing.Size(228, 405)
        Me.tvFolder.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(228, 80)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 405)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'cMenuLv
        '
        Me.cMenuLv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miLvEdit, Me.MenuItem2, Me.miLvDelete})
        '
        'miLvEdit
        '
        Me.miLvEdit.Index = 0
        Me.miLvEdit.Text = "属性編集(&E)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'miLvDelete
        '
        Me.miLvDelete.Index = 2
        Me.miLvDelete.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.miLvDelete.Text = "属性削除"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.picImage)
        Me.Panel4.Controls.Add(Me.Splitter2)
        Me.Panel4.Controls.Add(Me.lvFile)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(232, 80)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(336, 405)
        Me.Panel4.TabIndex = 8
        '
        'picImage
        '
        Me.picImage.BackColor = System.Drawing.SystemColors.ControlText
        Me.picImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImage.Location = New System.Drawing.Point(0, 196)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(336, 209)
        Me.picImage.TabIndex = 13
        Me.picImage.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 192)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(336, 4)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        '
        'lvFile
        '
        Me.lvFile.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvFile.ContextMenu = Me.cMenuLv
        Me.lvFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvFile.FullRowSelect = True
        Me.lvFile.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvFile.Location = New System.Drawing.Point(0, 0)
        Me.lvFile.Name = "lvFile"
        Me.lvFile.Size = New System.Drawing.Size(336, 192)
        Me.lvFile.TabIndex = 0
        Me.lvFile.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ファイル名"
        Me.ColumnHeader1.Width = 320
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem4, Me.MenuItem15})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miExit})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'miExit
        '
        Me.miExit.Index = 0
        Me.miExit.Text = "閉じる(&C)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miProfMan, Me.MenuItem13, Me.miBasic})
        Me.MenuItem4.Text = "ツール(&T)"
        '
        'miProfMan
        '
        Me.miProfMan.Index = 0
        Me.miProfMan.Text = "プロファイル マネージャ(&P)..."
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 1
        Me.MenuItem13.Text = "-"
        '
        'miBasic
        '
        Me.miBasic.Index = 2
        Me.miBasic.Text = "基本設定(&B)..."
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 2
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miTopic, Me.MenuItem17, Me.miVer})
        Me.MenuItem15.Text = "ヘルプ(&H)"
        '
        'miTopic
        '
        Me.miTopic.Index = 0
        Me.miTopic.Text = "ヘルプの表示(&H)..."
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "-"
        '
        'miVer
        '
        Me.miVer.Index = 2
        Me.miVer.Text = "バージョン情報(&A)..."
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frmPropertyExplorer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(568, 517)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tvFolder)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmPropertyExplorer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "属性エクスプローラ"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
