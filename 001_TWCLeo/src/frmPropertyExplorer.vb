' Browses the folder tree under the profile's root folder and marks each folder and file with ■
' when PD.Properties holds a matching row, □ otherwise, then opens a property editor for the
' chosen item or deletes its rows. InitScreen builds the whole tree in one pass through recursive
' MountFolders. Selecting a node sets _targetNode and _targetPath, which MountFiles, EditProc and
' DeleteProc then read. Edits and deletions save the profile through TLC.SaveProfile and change
' only the marks of the affected node or items instead of rebuilding the views. With preview on, a
' short Timer1 delay comes before CreateBitmap, which keeps one bitmap that picImage_Paint draws
' into _dstRect.
Imports Pririnex.TWCLeo
Imports Pririnex.TWCLeo.Types
Imports Pririnex.TWCLeo.Data.Prof
Imports Pririnex.TWCLeo.TWCLeoCore
Imports Pririnex.TWCLeo.TWCLeoExec
Imports Pririnex.TWCLeo.Share
Imports TWCLeo.Constants

Public Class frmPropertyExplorer
    Inherits FormBase

    ''' <summary>
    ''' Holds the root folder without a trailing "\"; InitScreen trims it so that _rootPath &amp;
    ''' "\" matches the path EditProc and DeleteProc build for the root node.
    ''' </summary>
    Dim _rootPath As String        ' トップフォルダ
    ''' <summary>
    ''' Set from the selected node's FullPath with marks removed and no trailing "\"; MountFiles and
    ''' the edit and delete procedures append the "\" themselves.
    ''' </summary>
    Dim _targetPath As String      ' 対象フォルダ
    ''' <summary>
    ''' EditProc and DeleteProc rewrite this node's mark after a folder edit or delete.
    ''' </summary>
    Dim _targetNode As TreeNode    ' 対象ノード
    ''' <summary>
    ''' Kept so cMenuTv_Popup can refuse deletion on the root node, which EditProc treats as
    ''' PropertyType.Basic.
    ''' </summary>
    Dim _rootNode As TreeNode      ' トップノード
    ''' <summary>
    ''' Covers the whole loaded bitmap; it is reset to zero size after a failed load so that drawing
    ''' is skipped.
    ''' </summary>
    Dim _srcRect As Rectangle      ' 変換元のイメージ
    ''' <summary>
    ''' Placement inside picImage from GetAlignRectangle; it is recomputed on resize without
    ''' reloading the file.
    ''' </summary>
    Dim _dstRect As Rectangle      ' 変換先のイメージ
    ''' <summary>
    ''' An all-zero rectangle that picImage_Paint compares against to skip drawing.
    ''' </summary>
    Dim _nullRect As New Rectangle(0, 0, 0, 0)
    ReadOnly _point As Point
    ''' <summary>
    ''' The only preview bitmap held; it is disposed before each new load and when the form closes.
    ''' </summary>
    Dim _resultBitmap As Bitmap

    ''' <summary>
    ''' フォルダをマウントする
    ''' </summary>
    ''' <param name="path">フォルダパス</param>
    ''' <param name="name">フォルダ名</param>
    ''' <returns>フォルダ生成結果ノード</returns>
    Private Function MountFolders(ByVal path As String, ByVal name As String) As TreeNode
        ' Builds the node for one folder and, depth first, the nodes for every folder beneath it,
        ' so the whole tree exists after one call on the root; each node's mark depends only on
        ' rows whose Path equals that folder, not on its ancestors.
        Dim child As TreeNode
        Dim dirs() As String
        Dim dir As String
        Dim prows As DataRow()
        Dim fullpath As String

        tvFolder.Nodes.Clear()
        txtFolder.Text = ""
        ' A path with no "\" at all, such as the drive root "C:\" after InitScreen trims it to
        ' "C:", gets the separator back here, so GetDirectories and the lookup both use "C:\".
        If InStr(path, "\") <= 0 Then
            path = path & "\"
            fullpath = path
        Else
            ' Property rows store folder paths with a trailing "\", so the lookup key always ends
            ' in one; "D:\Data" is looked up as "D:\Data\". GetFullPath gives the same form as
            ' TWCLeoCore.GetPropertyWithHierarchy where the file calls answer mixed separators.
            fullpath = System.IO.Path.GetFullPath(path) & "\"
        End If
        ' フォルダが存在しない場合はNOP
        If Not System.IO.Directory.Exists(fullpath) Then
            MsgBox("フォルダにアクセスできませんでした", MsgBoxStyle.Critical, VERSION_TEXT)
        Else
            ' サブフォルダの存在チェックとフォルダの再帰生成
            Try
                dirs = System.IO.Directory.GetDirectories(path)
            Catch ex As UnauthorizedAccessException
                ' A folder that cannot be read, as on a drive root, is shown without subfolders.
                dirs = New String() {}
            End Try
            If dirs.Length > 0 Then
                ' Only rows of PropertyType 'f' or 'b' for this exact folder path count; single
                ' quotes are doubled for the DataTable filter syntax, so "D:\It's\" is matched as
                ' 'D:\It''s\'.
                prows = PD.Properties.Select("Path='" & Replace(fullpath, "'", "''") & "' AND PropertyType IN ('f', 'b')")
                If prows.Length = 0 Then
                    child = New TreeNode("□" & name)
                Else
                    child = New TreeNode("■" & name)
                End If
                For Each dir In dirs
                    ' The child's text is what Share.GetFilename returns for dir;
                    ' tvFolder_AfterSelect relies on node texts joining back into the folder path.
                    child.Nodes.Add(MountFolders(dir, Share.GetFilename(dir)))
                Next
                Return child
            Else
                prows = PD.Properties.Select("Path='" & Replace(fullpath, "'", "''") & "' AND PropertyType IN ('f', 'b')")
                If prows.Length = 0 Then
                    Return New TreeNode("□" & name)
                Else
                    Return New TreeNode("■" & name)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' ファイルをマウントする
    ''' </summary>
    ''' <param name="path">フォルダパス</param>
    Private Sub MountFiles(ByVal path As String)
        Dim files() As String
        Dim file As String
        Dim prow() As DataRow
        Dim text As String

        ' txtFolder keeps the folder with its trailing "\", and CreateBitmap puts it in front of
        ' the selected file name to load the preview.
        txtFolder.Text = _targetPath & "\"
        lvFile.Items.Clear()
        If Not System.IO.Directory.Exists(_targetPath) Then
            MsgBox("フォルダにアクセスできませんでした", MsgBoxStyle.Critical, VERSION_TEXT)
        Else
            ' ファイルがあればマウント
            Try
                ' If GetTargetFiles throws UnauthorizedAccessException, the list stays empty
                ' because it was cleared above.
                files = TWCLeoCore.GetTargetFiles(path, True)
            Catch ex As UnauthorizedAccessException
                MsgBox("フォルダにアクセスできませんでした", MsgBoxStyle.Critical, VERSION_TEXT)
                Exit Sub
            End Try
            For Each file In files
                ' A file is marked ■ when any row has this folder's path plus "\" and the same
                ' Filename; unlike MountFolders, the PropertyType is not checked here.
                prow = PD.Properties.Select("Path='" & Replace(_targetPath, "'", "''") & "\' AND Filename='" & Replace(file, "'", "''") & "'")
                If prow.Length = 0 Then
                    text = "□" & GetFilename(file)
                Else
                    text = "■" & GetFilename(file)
                End If
                lvFile.Items.Add(New ListViewItem(text))
            Next
        End If
    End Sub

    ''' <summary>
    ''' GUIの状態チェックと更新
    ''' </summary>
    Private Sub SetGUIStatus()
    End Sub

    ''' <summary>
    ''' マーカーの削除( □ または ■ )
    ''' </summary>
    Private Function RemoveMark(ByVal text As String) As String
        ' Removes every □ and ■ anywhere in the text, not just the first character, so a FullPath
        ' that carries a mark on each level comes out clean.
        Return text.Replace("□", "").Replace("■", "")
    End Function

    ''' <summary>
    ''' 属性の編集処理
    ''' </summary>
    Private Sub EditProc(ByVal folder As Boolean)
        Dim i As Integer
        Dim pRow As PropertyRow
        Dim files() As String
        Dim subForm As FormBase
        Dim hash As Hashtable
        Dim ptype As PropertyType
        Dim path As String

        ' _targetPath has no trailing "\", so path ends in exactly one; for the node "Photos"
        ' under the root "D:\Data" it is "D:\Data\Photos\".
        path = RemoveMark(_targetPath) & "\"
        ReDim files(0)
        ' files(0) = "" stands for the folder itself; otherwise files holds every selected item
        ' name without marks, in SelectedItems order.
        If folder = True Then
            files(0) = ""
        Else
            If lvFile.SelectedItems.Count > 0 Then
                ReDim files(lvFile.SelectedItems.Count - 1)
                For i = 0 To lvFile.SelectedItems.Count - 1
                    files(i) = RemoveMark(lvFile.SelectedItems(i).Text)
                Next
            Else
                Exit Sub
            End If
        End If
        ' The root node edits PropertyType.Basic, any other folder PropertyType.Folder, and a file
        ' selection PropertyType.File; only files(0) is checked for existence, even when several
        ' files are selected.
        If path = _rootPath & "\" AndAlso files(0) = "" Then
            If Not System.IO.Directory.Exists(path) Then
                MsgBox("フォルダにアクセスできませんでした", MsgBoxStyle.Critical, VERSION_TEXT)
                Exit Sub
            Else
                ptype = PropertyType.Basic
            End If
        Else
            If files(0) = "" Then
                If Not System.IO.Directory.Exists(path) Then
                    MsgBox("フォルダにアクセスできませんでした", MsgBoxStyle.Critical, VERSION_TEXT)
                    Exit Sub
                Else
                    ptype = PropertyType.Folder
                End If
            Else
                If Not System.IO.File.Exists(path & files(0)) Then
                    MsgBox("ファイルにアクセスできませんでした", MsgBoxStyle.Critical, VERSION_TEXT)
                    Exit Sub
                Else
                    ptype = PropertyType.File
                End If
            End If
        End If
        ' 属性の取得
        pRow = GetPropertyWithHierarchy(path & files(0), ptype <> PropertyType.File, PD)
        ' 関連パラメータの設定/属性編集サブフォームの起動
        hash = New Hashtable
        ' The editor starts from the first target's property only (path & files(0), which for a
        ' folder is the folder path itself), and "Targets" tells it how many items the result
        ' covers, for example 3 for three selected files.
        hash.Add("Targets", files.Length)
        Select Case ptype
            Case PropertyType.Basic
                ' Basic rows get no Path or Filename; for a folder or file the editor row receives
                ' the target path and files(0), which is "" for a folder.
                PD.PrepareEditorRow(pRow, ptype)
                hash.Add("Property", PD.EditorRow)
            Case PropertyType.Folder, PropertyType.File
                PD.PrepareEditorRow(pRow, ptype)
                PD.EditorRow.Path = path
                PD.EditorRow.Filename = files(0)
                hash.Add("Property", PD.EditorRow)
        End Select
        subForm = GotoSubForm(FormType.PropertyEditor, hash, True, False)
        ' On Cancel nothing below runs: no after-edit update, no save and no mark change.
        If subForm.DialogResult = DialogResult.Cancel Then Return
        ' 属性をtvとlvにセット
        Select Case ptype
            Case PropertyType.Basic
                PD.SetBasicPropertyAfterEdit()
            Case PropertyType.Folder
                ' Folder and file edits both pass the full files array, so a multi-selection is
                ' handled in one call.
                PD.SetPropertiesAfterEdit(path, files, ptype)
            Case PropertyType.File
                PD.SetPropertiesAfterEdit(path, files, ptype)
        End Select
        ' プロファイルの保存
        PD.SortProperty()
        TLC.SaveProfile(PD)
        ' TreeView/ListViewの再描画
        If folder = True Then
            ' Only the mark of the edited node or of the selected items changes to ■; the tree and
            ' list are not rebuilt, so marks elsewhere stay as they were.
            _targetNode.Text = "■" & RemoveMark(_targetNode.Text)
        Else
            For i = 0 To lvFile.SelectedItems.Count - 1
                lvFile.SelectedItems(i).Text = "■" & RemoveMark(lvFile.SelectedItems(i).Text)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 属性の削除処理
    ''' </summary>
    Private Sub DeleteProc(ByVal folder As Boolean)
        Dim i As Integer
        Dim pRow() As PropertyRow
        Dim files() As String
        Dim ptype As PropertyType
        Dim path As String

        path = RemoveMark(_targetPath) & "\"
        ReDim files(0)
        If folder = True Then
            files(0) = ""
        Else
            If lvFile.SelectedItems.Count > 0 Then
                ReDim files(lvFile.SelectedItems.Count - 1)
                For i = 0 To lvFile.SelectedItems.Count - 1
                    files(i) = RemoveMark(lvFile.SelectedItems(i).Text)
                Next
            Else
                Exit Sub
            End If
        End If
        ' Same classification as EditProc, but without existence checks, so rows for a folder or
        ' file that no longer exists can still be removed.
        If path = _rootPath & "\" AndAlso files(0) = "" Then
            ptype = PropertyType.Basic
        Else
            If files(0) = "" Then
                ptype = PropertyType.Folder
            Else
                ptype = PropertyType.File
            End If
        End If
        ' 属性の取得
        pRow = DirectCast(PD.Properties.Select("Path='" & Replace(path, "'", "''") & "' AND Filename='" & Replace(files(0), "'", "''") & "'", "Filename ASC"), PropertyRow())
        ' The root's basic settings cannot be deleted: PropertyType.Basic leaves before anything
        ' is removed or saved.
        Select Case ptype
            Case PropertyType.Basic
                Exit Sub
            Case PropertyType.Folder, PropertyType.File
                ' Deletion covers every selected name in files, with "" standing for the folder
                ' itself.
                PD.DeleteProperties(path, files, ptype)
        End Select
        ' プロファイルの保存
        TLC.SaveProfile(PD)
        ' TreeView/ListViewの再描画
        If folder = True Then
            ' Marks go back to □ without a new query; cMenuTv_Popup and cMenuLv_Popup read these
            ' marks to decide whether Delete is offered.
            _targetNode.Text = "□" & RemoveMark(_targetNode.Text)
        Else
            For i = 0 To lvFile.SelectedItems.Count - 1
                lvFile.SelectedItems(i).Text = "□" & RemoveMark(lvFile.SelectedItems(i).Text)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 画面項目の初期化
    ''' </summary>
    Private Sub InitScreen()

        _rootPath = PD.Basic.RootPath
        ' A trailing "\" is trimmed, so "D:\Data\" becomes "D:\Data" and the root node text agrees
        ' with the paths built from FullPath.
        If Strings.Right(_rootPath, 1) = "\" Then _rootPath = Strings.Left(_rootPath, Len(_rootPath) - 1)
        txtEditProfName.Text = PD.Basic.ProfileName
        txtCurrentProfName.Text = GD.SelectedProfileName
        ' Setting Checked raises chkPreview_CheckedChanged when the value changes, which writes
        ' the same value back and saves the profile.
        chkPreview.Checked = CBool(PD.Basic.zPropertyExplorer_Preview)
        If Not System.IO.Directory.Exists(_rootPath) Then
            tvFolder.Nodes.Clear()
            lvFile.Items.Clear()
            _rootNode = Nothing
            MsgBox("プロファイル「" & PD.Basic.ProfileName & "」のトップフォルダ「" & _rootPath & "」が見つかりません。" & vbCrLf & "基本設定画面で指定し直してください", MsgBoxStyle.Critical, VERSION_TEXT)
        Else
            ' ツリービュー項目の作成
            Dim node As TreeNode
            ' The root node's text is the full root path, so the FullPath of any descendant starts
            ' with the real root folder.
            node = MountFolders(_rootPath, _rootPath)
            _rootNode = node
            tvFolder.Nodes.Add(node)
            ' The file list is emptied because no folder is selected after a rebuild.
            lvFile.Items.Clear()
            tvFolder.Focus()
        End If
    End Sub

    ''' <summary>
    ''' 基本設定サブフォームに移動
    ''' </summary>
    Private Sub BasicSetting()
        GotoSubForm(FormType.ProfileEditor, Nothing, True, False)
        ' 基本設定が修正されていたら画面項目をリフレッシュする
        If Changed = True Then
            InitScreen()
        End If
        Changed = False
    End Sub

    ''' <summary>
    ''' 表示ビットマップ生成処理
    ''' </summary>
    Private Sub CreateBitmap()

        ' Only the first selected item is previewed; with nothing selected the previous bitmap
        ' stays.
        If lvFile.SelectedItems.Count <> 0 Then
            Try
                ' ビットマップ領域の開放/生成
                If _resultBitmap IsNot Nothing Then _resultBitmap.Dispose()
                _resultBitmap = Nothing
                ' A file that cannot be read, is not an image, or loads as an Image other than a
                ' Bitmap throws here and goes to the Catch.
                _resultBitmap = DirectCast(System.Drawing.Image.FromFile(System.IO.Path.GetFullPath(txtFolder.Text & RemoveMark(lvFile.SelectedItems(0).Text))), Bitmap)
                _srcRect = New Rectangle(0, 0, _resultBitmap.Width, _resultBitmap.Height)
                _dstRect = GetAlignRectangle(_resultBitmap.Width, _resultBitmap.Height, picImage.Width, picImage.Height)
                ' ビットマップの再表示
                picImage.Refresh()
            Catch ex As Exception
                ' After a failed load there is no bitmap, and picImage_Paint and RefreshPreview
                ' skip it.
                _srcRect = New Rectangle(0, 0, 0, 0)
                _dstRect = New Rectangle(0, 0, 0, 0)
                MsgBox("ファイルが読み込めませんでした", MsgBoxStyle.Exclamation, VERSION_TEXT)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 表示ビットマップ再表示処理
    ''' </summary>
    ''' <param name="direct">タイマーを使用するかどうかのフラグ</param>
    Private Sub RefreshPreview(ByVal direct As Boolean)

        ' With direct True, only _dstRect is recomputed for the current picImage size and the
        ' image is repainted without reading the file; with False, Timer1 is restarted so that a
        ' burst of selection changes, such as the deselect and select events of one click, ends in
        ' a single CreateBitmap call after the last one.
        If direct Then
            ' ビットマップの再表示
            If _resultBitmap IsNot Nothing Then
                _dstRect = GetAlignRectangle(_resultBitmap.Width, _resultBitmap.Height, picImage.Width, picImage.Height)
            End If
            picImage.Refresh()
        Else
            ' Disabling before enabling restarts the interval, so a pending tick is pushed back
            ' instead of firing early.
            Timer1.Enabled = False
            Timer1.Interval = 10
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' フォームの非表示→表示開始
    ''' </summary>
    ''' <param name="sender">indirect</param>
    ''' <param name="e">indirect</param>
    Private Sub frmPropertyExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitScreen()
        ' The saved position is applied only when GD.PropertyExplorer.NotSet is False; Sp2 is read
        ' whenever Sp1 exists because Closing adds or updates both together.
        If GD.PropertyExplorer.NotSet = False Then
            GD.PropertyExplorer.LoadPos(Me)
            ' Splitter positions are skipped when the restored window state is minimized.
            If Me.WindowState <> FormWindowState.Minimized Then
                If GD.PropertyExplorer.ExtraProperty.Contains("Sp1") Then
                    Splitter1.SplitPosition = CInt(GD.PropertyExplorer.ExtraProperty("Sp1"))
                    Splitter2.SplitPosition = CInt(GD.PropertyExplorer.ExtraProperty("Sp2"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' フォームの非表示→表示前に位置、サイズの保存
    ''' </summary>
    ''' <param name="sender">indirect</param>
    ''' <param name="e">indirect</param>
    Private Sub frmPropertyExplorer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Splitter positions are stored only when the form is not minimized, so a minimized close
        ' keeps the last normal values; SavePos runs in every case.
        If Me.WindowState <> FormWindowState.Minimized Then
            If Not GD.PropertyExplorer.ExtraProperty.Contains("Sp1") Then
                GD.PropertyExplorer.ExtraProperty.Add("Sp1", Splitter1.SplitPosition)
                GD.PropertyExplorer.ExtraProperty.Add("Sp2", Splitter2.SplitPosition)
            Else
                GD.PropertyExplorer.ExtraProperty("Sp1") = Splitter1.SplitPosition
                GD.PropertyExplorer.ExtraProperty("Sp2") = Splitter2.SplitPosition
            End If
        End If
        GD.PropertyExplorer.SavePos(Me)
    End Sub

    ''' <summary>
    ''' フォームの表示終了時の後始末
    ''' </summary>
    ''' <param name="sender">indirect</param>
    ''' <param name="e">indirect</param>
    Private Sub frmPropertyExplorer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Disposal errors are swallowed so closing the form does not stop on the preview bitmap.
        Try
            If _resultBitmap IsNot Nothing Then _resultBitmap.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' フォームが最小化/最大化/元size復元された時にスプリットパネル位置を再計算する
    ''' </summary>
    ''' <param name="sender">indirect</param>
    ''' <param name="e">indirect</param>
    Private Sub frmPropertyExplorer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        If Me.WindowState = FormWindowState.Minimized Then Return
        ' Integer division puts Splitter2 at half the tree's height, for example 200 for a tree
        ' 401 pixels high.
        Splitter2.SplitPosition = tvFolder.Height \ 2
    End Sub

    ''' <summary>
    ''' TreeView上項目(フォルダ)クリック時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">Tree View</param>
    ''' <param name="e">Tree View側呼び出しイベント</param>
    Private Sub tvFolder_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolder.AfterSelect

        _targetNode = e.Node
        ' TreeNode.FullPath joins every ancestor's text with "\", so each level keeps its own
        ' mark. For example, root "■D:\Data" with child "□Photos" gives "■D:\Data\□Photos", and
        ' RemoveMark turns that into "D:\Data\Photos".
        ' The separators are the system's, as in the keys of TWCLeoCore.GetPropertyWithHierarchy.
        _targetPath = RemoveMark(e.Node.FullPath).Replace("\", System.IO.Path.DirectorySeparatorChar)
        ' Each selection reloads the file list from disk for the new folder.
        MountFiles(_targetPath)
        lvFile.SelectedItems.Clear()
        SetGUIStatus()
    End Sub

    ''' <summary>
    ''' ListView選択項目変更時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">List View</param>
    ''' <param name="e">indirect</param>
    Private Sub lvFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvFile.SelectedIndexChanged
        SetGUIStatus()
        ' The preview loads through the timer path of RefreshPreview, and only while chkPreview is
        ' checked.
        If chkPreview.Checked = True Then
            RefreshPreview(False)
        End If
    End Sub

    ''' <summary>
    ''' TreeView ダブルクリック時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">Tree View</param>
    ''' <param name="e">indirect</param>
    Private Sub tvFolder_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolder.DoubleClick

        ' The null check keeps EditProc from running when the double click left no node selected.
        If tvFolder.SelectedNode Is Nothing Then Return
        EditProc(True)
    End Sub

    ''' <summary>
    ''' ListView ダブルクリック時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">List View</param>
    ''' <param name="e">indirect</param>
    Private Sub lvFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvFile.DoubleClick

        If lvFile.SelectedItems.Count = 0 Then Exit Sub
        EditProc(False)
    End Sub

    Private Sub miTvEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miTvEdit.Click
        EditProc(True)
    End Sub

    Private Sub miTvDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miTvDelete.Click
        DeleteProc(True)
    End Sub

    Private Sub miLvEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miLvEdit.Click
        EditProc(False)
    End Sub

    Private Sub miLvDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miLvDelete.Click
        DeleteProc(False)
    End Sub

    ''' <summary>
    ''' TreeView キー押下時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">Tree View</param>
    ''' <param name="e">indirect</param>
    Private Sub tvFolder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tvFolder.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            If tvFolder.SelectedNode Is Nothing Then Return
            EditProc(True)
        End If
    End Sub

    ''' <summary>
    ''' ListView キー押下時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">List View</param>
    ''' <param name="e">indirect</param>
    Private Sub lvFile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lvFile.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            If lvFile.SelectedItems.Count = 0 Then Exit Sub
            EditProc(False)
        End If
    End Sub

    ''' <summary>
    ''' TreeView右クリック時のイベントハンドラ(メニューポップアップ前)
    ''' </summary>
    ''' <param name="sender">Context Menu</param>
    ''' <param name="e">indirect</param>
    Private Sub cMenuTv_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cMenuTv.Popup

        Dim pos As Point
        Dim node As TreeNode

        ' どの項目にフォーカスがあるかを取得する
        pos = cMenuTv.SourceControl.PointToClient(MousePosition)
        node = tvFolder.GetNodeAt(pos)
        tvFolder.SelectedNode = node
        If tvFolder.SelectedNode Is Nothing Then
            ' ノードが選択されていない(所定の項目にない)
            miTvEdit.Enabled = False
            miTvDelete.Enabled = False
        Else
            miTvEdit.Enabled = True
            ' ルートノード、または属性指定なしのノードならば削除不可
            If tvFolder.SelectedNode Is _rootNode OrElse tvFolder.SelectedNode.Text.Substring(0, 1) = "□" Then
                miTvDelete.Enabled = False
            Else
                miTvDelete.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' ListView右クリック時のイベントハンドラ(メニューポップアップ前)
    ''' </summary>
    ''' <param name="sender">Context Menu</param>
    ''' <param name="e">indirect</param>
    Private Sub cMenuLv_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cMenuLv.Popup

        Dim i As Integer
        Dim item As ListViewItem

        If lvFile.Items.Count = 0 OrElse lvFile.SelectedItems.Count = 0 Then
            ' アイテムが選択されていない
            miLvEdit.Enabled = False
            miLvDelete.Enabled = False
            Return
        Else
            miLvEdit.Enabled = True
            ' 属性指定済み属性がある場合は削除可能
            i = 0
            For Each item In lvFile.SelectedItems
                If item.Text.Substring(0, 1) = "■" Then
                    i += 1
                End If
            Next
            If i = 0 Then
                miLvDelete.Enabled = False
            Else
                miLvDelete.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' フォームを閉じる
    ''' </summary>
    ''' <param name="sender">解放ボタン</param>
    ''' <param name="e">indirect</param>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' 基本設定サブフォームに移動
    ''' </summary>
    ''' <param name="sender">基本設定メニュー</param>
    ''' <param name="e">indirect</param>
    Private Sub miBasic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miBasic.Click
        BasicSetting()
    End Sub

    ''' <summary>
    ''' プロファイルマネージャーの実行
    ''' </summary>
    ''' <param name="sender">プロファイルメニュー</param>
    ''' <param name="e">indirect</param>
    Private Sub miProfMan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miProfMan.Click

        Dim hash As New Hashtable
        ' The sub form gets the currently edited profile name under "EditProfile"; the current
        ' profile label is refreshed even when Changed is False.
        hash.Add("EditProfile", txtEditProfName.Text)
        GotoSubForm(FormType.ProfileSelector, hash, True, False)
        txtCurrentProfName.Text = GD.SelectedProfileName
        If Changed = True Then
            InitScreen()
        End If
        Changed = False
    End Sub

    ''' <summary>
    ''' フォームを閉じる
    ''' </summary>
    ''' <param name="sender">終了メニュー</param>
    ''' <param name="e">indirect</param>
    Private Sub miExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 新しいビットマップを再表示
    ''' </summary>
    ''' <param name="sender">描画領域</param>
    ''' <param name="e">indirect</param>
    Private Sub picImage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picImage.Paint

        ' Drawing is skipped when there is no bitmap or when a failed load has reset the
        ' rectangles to zero; otherwise the whole _srcRect is scaled into _dstRect in pixels.
        If _resultBitmap Is Nothing Then Exit Sub
        If _dstRect.Equals(_nullRect) Then Exit Sub
        If _srcRect.Equals(_nullRect) Then Exit Sub
        e.Graphics.DrawImage(_resultBitmap, _dstRect, _srcRect, GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' ビットマップの生成前処理(タイマーinterval開放)
    ''' </summary>
    ''' <param name="sender">タイマー</param>
    ''' <param name="e">indirect</param>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is disabled first so that each RefreshPreview(False) leads to one load, not
        ' repeated loads.
        Timer1.Enabled = False
        CreateBitmap()
    End Sub

    ''' <summary>
    ''' 画像プレビューon/off
    ''' </summary>
    ''' <param name="sender">プレビューチェックボックス</param>
    ''' <param name="e">indirect</param>
    Private Sub chkPreview_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged

        ' The checkbox state is saved to the profile on every change, so InitScreen restores it
        ' the next time.
        PD.Basic.zPropertyExplorer_Preview = chkPreview.Checked
        TLC.SaveProfile(PD)
    End Sub

    ''' <summary>
    ''' ヘルプの表示
    ''' </summary>
    ''' <param name="sender">ヘルプトピックメニュー</param>
    ''' <param name="e">indirect</param>
    Private Sub miTopic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miTopic.Click

        Try
            ' The help file path is relative to the current working directory, and any failure to
            ' open it is ignored.
            System.Diagnostics.Process.Start(".\helpleo.chm")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報ダイアログの表示
    ''' </summary>
    ''' <param name="sender">バージョンメニュー</param>
    ''' <param name="e">indirect</param>
    Private Sub miVer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miVer.Click

        ' The dialog is modal to this form and is disposed once closed.
        Dim inAbout = New frmVer()
        inAbout.ShowDialog(Me)
        inAbout.Dispose()
    End Sub

    ''' <summary>
    ''' 基本設定サブフォームに移動
    ''' </summary>
    ''' <param name="sender">基本設定ボタン</param>
    ''' <param name="e">indirect</param>
    Private Sub cmdBasic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBasic.Click
        BasicSetting()
    End Sub

    ''' <summary>
    ''' 画面項目のリフレッシュ
    ''' </summary>
    ''' <param name="sender">リフレッシュボタン</param>
    ''' <param name="e">indirect</param>
    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Refresh rebuilds the whole tree from disk, which drops the expansion and selection, and
        ' empties the file list.
        InitScreen()
    End Sub

    ''' <summary>
    ''' 画面のResize後処理(サイズ調整後all再描画)
    ''' </summary>
    ''' <param name="sender">描画領域</param>
    ''' <param name="e">indirect</param>
    Private Sub picImage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles picImage.Resize

        If Me.WindowState = FormWindowState.Minimized Then Return
        ' With preview on, a resize only recomputes the placement from the bitmap already held;
        ' the file is not reloaded.
        If chkPreview.Checked = True Then
            RefreshPreview(True)
        End If
    End Sub

End Class
