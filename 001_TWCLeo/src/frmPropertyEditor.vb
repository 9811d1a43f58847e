' Edits one wallpaper property row (size, alignment, cut position, frame, margins, brightness and
' colour filters) and previews the composed result. Load takes the row from BootParams, fills the
' controls through InitScreen, loads a sample bitmap and creates the TWCLeoExec composer. Only
' then does it clear _prepare. After that, almost every control event calls MountData. MountData
' re-syncs control states, writes the controls back into the row, re-reads frame metadata and
' validates margins, then enables or disables the action buttons. With auto refresh on, it
' restarts Timer1, whose tick runs CreateBitmap; CreateBitmap repaints picImage through its Paint
' handler.
Imports Pririnex.TWCLeo

Partial Public Class frmPropertyEditor
    Inherits TWCLeo.FormBase

    ''' <summary>
    ''' Row being edited; MountData writes every control value back into it, so the caller sees the
    ''' edits through the same object.
    ''' </summary>
    Private _prop As Pririnex.TWCLeo.Data.Prof.PropertyRow
    ''' <summary>
    ''' True while controls are being set in code (InitScreen before Load clears it, and inside
    ''' GetFrameImage). MountData and CheckDrawable return at once while it is set, so the change
    ''' events those assignments raise do no work.
    ''' </summary>
    Private _prepare As Boolean = True
    ''' <summary>
    ''' True while lstFrame lists frame folders (entries prefixed with a backslash). False while it
    ''' lists the files of _currentFolder, where entry 0 is the return entry.
    ''' </summary>
    Private _folderMode As Boolean
    ''' <summary>
    ''' Folder whose files are listed; it becomes the first segment of the frame name built when a
    ''' file is picked.
    ''' </summary>
    Private _currentFolder As String
    ''' <summary>
    ''' Result of CheckDrawable; painting and setting the wallpaper are skipped while it is False.
    ''' </summary>
    Private _drawable As Boolean
    ''' <summary>
    ''' Set by GetFrameImage when frame metadata fixes the wallpaper size; MountData copies it and
    ''' _spaceLock into the row.
    ''' </summary>
    Private _wallpaperSizeLock As Boolean
    Private _spaceLock As Boolean

    ''' <summary>
    ''' Wallpaper size for the current cboSize index, refreshed only in
    ''' cboSize_SelectedIndexChanged; used as the upper bound for pixel-mode margins.
    ''' </summary>
    Private _width As Integer
    Private _height As Integer
    ''' <summary>
    ''' Source image for composing: the library sample image for property types "f" and "b",
    ''' otherwise the target file itself.
    ''' </summary>
    Private _sampleBitmap As Bitmap
    Private _sampleSrcRect As Rectangle
    ''' <summary>
    ''' Part of _resultBitmap drawn in Paint; CreateBitmap sets it to the whole composed size.
    ''' </summary>
    Private _srcRect As Rectangle
    ''' <summary>
    ''' Whole client area of picImage, the target for the stretched preview.
    ''' </summary>
    Private _dstRect As Rectangle
    Private ReadOnly _point As Point

    ''' <summary>
    ''' Composer built from TLC and _prop, so it works on the same row MountData keeps updated.
    ''' </summary>
    Private _tle As TWCLeoExec

    ''' <summary>
    ''' Author data looked up when the frame context menu opens; miAuthor_Click shows it.
    ''' </summary>
    Private _ad As AuthorData

    ''' <summary>
    ''' Last composed wallpaper; it is disposed before each recomposition and when the form closes.
    ''' </summary>
    Private _resultBitmap As Bitmap

    Private _cutEvent As Boolean


    ''' <summary>
    ''' Selects which margin CheckPreviewChange validates. Only Left, Right, Top and Bottom are
    ''' handled there.
    ''' </summary>
    Private Enum PreviewChangeType
        Left
        Right
        Top
        Bottom
        ToPercent
        ToPixel
    End Enum


    ''' <summary>
    ''' Derives each control's Enabled and Visible state from the size, alignment, frame, filter and
    ''' auto-refresh choices. MountData calls it first, so the state always follows the latest
    ''' input.
    ''' </summary>
    Private Sub SetGUIStatus()
        '各パーツ可否を取得
        Dim chkRGB As Boolean
        Dim chkFrame As Boolean
        ' No frame means nothing to list, so the frame list is emptied and disabled below.
        If rdoDisplay_0.Checked Then
            lstFrame.Items.Clear()
            chkFrame = False
            chkRGB = True
        Else
            chkFrame = True
            chkRGB = True
        End If

        'GUIステータス
        If cboSize.SelectedIndex = 0 Then
            '保持時の部品
            rdoAlign_0.Enabled = False
            cmdPos.Enabled = False
            rdoAlign_1.Enabled = False
            rdoAlign_2.Enabled = False
            chkRGB = False

            rdoDisplay_0.Enabled = False
            rdoDisplay_1.Enabled = False
            rdoDisplay_2.Enabled = False
            cmdFrameClear.Enabled = False
            chkFrame = False

            txtLeftSpace.Enabled = False
            txtRightSpace.Enabled = False
            txtTopSpace.Enabled = False
            txtBottomSpace.Enabled = False
            rdoType_0.Enabled = False
            rdoType_1.Enabled = False

            lstFrame.Items.Clear()
            txtSelectedFrame.Text = ""
            rdoDisplay_0.Checked = True
        Else
            'その他常に表示
            rdoAlign_0.Enabled = True
            ' The cut position button only applies to alignment 0.
            If rdoAlign_0.Checked Then
                cmdPos.Enabled = True
            Else
                cmdPos.Enabled = False
            End If

            ' Size index 1 forces percent margins and locks the margin type.
            If cboSize.SelectedIndex = 1 Then
                rdoType_0.Checked = True
                rdoType_0.Enabled = False
                rdoType_1.Enabled = False
            Else
                rdoType_0.Enabled = True
                rdoType_1.Enabled = True
            End If

            rdoAlign_1.Enabled = True
            rdoAlign_2.Enabled = True

            rdoDisplay_0.Enabled = True
            rdoDisplay_1.Enabled = True
            rdoDisplay_2.Enabled = True
            cmdFrameClear.Enabled = True

            txtLeftSpace.Enabled = True
            txtRightSpace.Enabled = True
            txtTopSpace.Enabled = True
            txtBottomSpace.Enabled = True
            rdoType_0.Enabled = (cboSize.SelectedIndex <> 1)
            rdoType_1.Enabled = (cboSize.SelectedIndex <> 1)
        End If

        chkDesktopColor.Enabled = chkRGB
        lstFrame.Enabled = chkFrame

        ' The RGB trackbars are shown only while the custom sepia filter is checked.
        If chkFilter_3.Checked Then
            tbRed.Visible = True
            tbGreen.Visible = True
            tbBlue.Visible = True
        Else
            tbRed.Visible = False
            tbGreen.Visible = False
            tbBlue.Visible = False
        End If

        ' With auto refresh on, the preview follows every change, so the manual refresh button is
        ' disabled.
        If chkAutoRefresh.Checked Then
            cmdRefresh.Enabled = False
        Else
            cmdRefresh.Enabled = True
        End If

    End Sub

    'フォルダ選択を
    Private Sub SetFolders()
        Dim folders() As String
        Dim folder As String
        lstFrame.Items.Clear()
        If rdoDisplay_1.Checked Then
            folders = TLC.GetFolders(Types.FrameMode.Underlay)
        Else
            folders = TLC.GetFolders(Types.FrameMode.Overlay)
        End If
        For Each folder In folders
            lstFrame.Items.Add("\" & System.IO.Path.GetFileName(folder))
        Next
        _folderMode = True
        _currentFolder = ""
    End Sub

    ''' <summary>
    ''' Lists the frame files in one folder, with a return entry first. When the folder cannot be
    ''' read, only the return entry remains, so double-clicking it still leads back to the folder
    ''' list.
    ''' </summary>
    Private Sub SetFiles(ByVal path As String)
        Dim files() As String
        Dim file As String

        'フォルダ上昇
        _currentFolder = path

        lstFrame.Items.Clear()

        If rdoDisplay_1.Checked Then
            files = TLC.GetFiles(Types.FrameMode.Underlay, path)
        Else
            files = TLC.GetFiles(Types.FrameMode.Overlay, path)
        End If

        '先頭にフォルダ移動…これを選別してほかはフレーム指定
        lstFrame.Items.Add("(フォルダ変更)")

        If files Is Nothing Then
            MsgBox("フォルダにアクセスできませんでした", MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
            _folderMode = False
            Return
        End If

        For Each file In files
            lstFrame.Items.Add(System.IO.Path.GetFileName(file))
        Next

        _folderMode = False
    End Sub

    ''' <summary>
    ''' Reads the frame at path for the chosen mode and returns False when an underlay or overlay
    ''' image is missing or the path is empty. When applyMetaData is set, a metadata value other
    ''' than -1 fixes the wallpaper size or the margins and locks their controls. For example,
    ''' WallpaperSize 2 and SpaceType 1 select size index 2 and pixel margins, fill the four margin
    ''' boxes from the metadata and disable them and cboSize.
    ''' </summary>
    Private Function GetFrameImage(ByVal path As String, ByVal applyMetaData As Boolean) As Boolean
        Dim metaData As MetafileData
        Dim fbmp As Bitmap

        If path = "" Then
            Return False
        End If

        If rdoDisplay_0.Checked Then
            'フレームなし
            TLC.GetFrameInfo(Types.FrameMode.Normal, path, metaData, fbmp)
        ElseIf rdoDisplay_1.Checked Then
            'アンダーレイ
            TLC.GetFrameInfo(Types.FrameMode.Underlay, path, metaData, fbmp)
            If fbmp Is Nothing Then
                Return False
            End If
        Else
            'オーバーレイ
            TLC.GetFrameInfo(Types.FrameMode.Overlay, path, metaData, fbmp)
            If fbmp Is Nothing Then
                Return False
            End If
        End If
        ' Only the metadata is used below, so the frame image is released at once.
        If fbmp IsNot Nothing Then fbmp.Dispose()

        GetFrameImage = True
        'ここでメタデータを反映
        Dim lockWallpaperSize As Boolean
        Dim lockSpace As Boolean
        Dim enableSpaceType As Boolean
        Dim enableSpace As Boolean
        Dim enableWallpaperSize As Boolean
        lockWallpaperSize = False
        lockSpace = False
        enableSpaceType = True
        enableSpace = True
        enableWallpaperSize = True

        '通常モードに復帰
        _prepare = True

        ' Without metadata, or with applyMetaData False, every lock is cleared and all controls
        ' are re-enabled.
        If Not metaData Is Nothing Then
            'メタデータあり
            If applyMetaData Then
                If metaData.WallpaperSize <> -1 Then
                    lockWallpaperSize = True
                    cboSize.SelectedIndex = metaData.WallpaperSize
                    enableWallpaperSize = False
                End If
                If metaData.SpaceType <> -1 Then
                    lockSpace = True
                    Select Case metaData.SpaceType
                        Case 0
                            rdoType_0.Checked = True
                        Case 1
                            rdoType_1.Checked = True
                    End Select
                    txtLeftSpace.Text = metaData.LeftSpace.ToString
                    txtRightSpace.Text = metaData.RightSpace.ToString
                    txtTopSpace.Text = metaData.TopSpace.ToString
                    txtBottomSpace.Text = metaData.BottomSpace.ToString
                    enableSpaceType = False
                    enableSpace = False
                End If
            End If
        End If


        _wallpaperSizeLock = lockWallpaperSize
        _spaceLock = lockSpace
        ' Wallpaper size index 1 keeps margins in %, as SetGUIStatus does.
        rdoType_0.Enabled = enableSpaceType AndAlso cboSize.SelectedIndex <> 1
        rdoType_1.Enabled = enableSpaceType AndAlso cboSize.SelectedIndex <> 1
        txtLeftSpace.Enabled = enableSpace
        txtRightSpace.Enabled = enableSpace
        txtTopSpace.Enabled = enableSpace
        txtBottomSpace.Enabled = enableSpace

        cboSize.Enabled = enableWallpaperSize

        ' Always cleared on exit, since the only caller, MountData, runs with _prepare False.
        _prepare = False
    End Function

    ''' <summary>
    ''' Validates one margin box on its own: 0 to 100 in percent mode, or 0 to _width for left and
    ''' right and 0 to _height for top and bottom in pixel mode. Any other mode falls through the
    ''' Select and returns the default False.
    ''' </summary>
    Private Function CheckPreviewChange(ByVal mode As PreviewChangeType) As Boolean
        '数値チェック
        '単独のみ　相対はドローエリアの作成で
        Select Case mode
            Case PreviewChangeType.Left
                If rdoType_0.Checked Then
                    If Share.IsValidNumeric(txtLeftSpace.Text, 0, 100) Then
                        Return True
                    End If
                Else
                    If Share.IsValidNumeric(txtLeftSpace.Text, 0, _width) Then
                        Return True
                    End If
                End If
            Case PreviewChangeType.Right
                If rdoType_0.Checked Then
                    If Share.IsValidNumeric(txtRightSpace.Text, 0, 100) Then
                        Return True
                    End If
                Else
                    If Share.IsValidNumeric(txtRightSpace.Text, 0, _width) Then
                        Return True
                    End If
                End If

            Case PreviewChangeType.Top
                If rdoType_0.Checked Then
                    If Share.IsValidNumeric(txtTopSpace.Text, 0, 100) Then
                        Return True
                    End If
                Else
                    If Share.IsValidNumeric(txtTopSpace.Text, 0, _height) Then
                        Return True
                    End If
                End If
            Case PreviewChangeType.Bottom
                If rdoType_0.Checked Then
                    If Share.IsValidNumeric(txtBottomSpace.Text, 0, 100) Then
                        Return True
                    End If
                Else
                    If Share.IsValidNumeric(txtBottomSpace.Text, 0, _height) Then
                        Return True
                    End If
                End If

        End Select
    End Function

    ''' <summary>
    ''' Sets _drawable when all four margins are valid and each opposite pair fits. For example,
    ''' percent margins of 60 and 50 give 110 &gt; 100, which is not drawable. With _width 1024,
    ''' pixel margins of 600 and 500 give 1100 &gt; 1024, also not drawable. A sum equal to the
    ''' limit passes. While _prepare is set, _drawable keeps its previous value.
    ''' </summary>
    Private Sub CheckDrawable()
        If _prepare Then
            Return
        End If

        '書き込み可能性をチェック
        If CheckPreviewChange(PreviewChangeType.Left) Then
            If CheckPreviewChange(PreviewChangeType.Right) Then
                If rdoType_0.Checked Then
                    '% mode
                    If (Share.ConvNumeric(txtLeftSpace.Text) + Share.ConvNumeric(txtRightSpace.Text)) > 100 Then
                        _drawable = False
                        Return
                    End If
                Else
                    'pixel mode
                    If (Share.ConvNumeric(txtLeftSpace.Text) + Share.ConvNumeric(txtRightSpace.Text)) > _width Then
                        _drawable = False
                        Return
                    End If
                End If
            Else
                _drawable = False
                Return
            End If
        Else
            _drawable = False
            Return
        End If

        If CheckPreviewChange(PreviewChangeType.Top) Then
            If CheckPreviewChange(PreviewChangeType.Bottom) Then
                If rdoType_0.Checked Then
                    '% mode
                    If (Share.ConvNumeric(txtTopSpace.Text) + Share.ConvNumeric(txtBottomSpace.Text)) > 100 Then
                        _drawable = False
                        Return
                    End If
                Else
                    'pixel mode
                    If (Share.ConvNumeric(txtTopSpace.Text) + Share.ConvNumeric(txtBottomSpace.Text)) > _height Then
                        _drawable = False
                        Return
                    End If
                End If
            Else
                _drawable = False
                Return
            End If
        Else
            _drawable = False
            Return
        End If

        _drawable = True

    End Sub

    ''' <summary>
    ''' Copies the row into the controls while _prepare is still True. Mode fields are stored as the
    ''' strings "0", "1" and "2", and unknown values select choice 0.
    ''' </summary>
    Private Sub InitScreen()
        'ターゲットが複数ならば
        If CInt(BootParams("Targets")) > 1 Then
            txtCaution.Text = "ほか 合計" & CInt(BootParams("Targets")) & "個のファイル"
        Else
            txtCaution.Text = ""
        End If

        '初期パラメータをもってGUI画面を設定
        txtPath.Text = _prop.Path & _prop.Filename
        ' This can raise cboSize_SelectedIndexChanged, which is the first place _width and _height
        ' are set.
        cboSize.SelectedIndex = _prop.WallpaperSize
        Select Case _prop.AlignMode
            Case "2"
                rdoAlign_2.Checked = True
            Case "1"
                rdoAlign_1.Checked = True
            Case Else
                rdoAlign_0.Checked = True
        End Select
        cmdPos.Text = frmPos.GetText(_prop.CutPos)
        chkDesktopColor.Checked = _prop.GetDesktopColor
        Select Case _prop.FrameMode
            Case "2"
                rdoDisplay_2.Checked = True
                txtSelectedFrame.Text = _prop.FrameName
            Case "1"
                rdoDisplay_1.Checked = True
                txtSelectedFrame.Text = _prop.FrameName
            Case Else
                rdoDisplay_0.Checked = True
                txtSelectedFrame.Text = ""
        End Select
        ' Takes the leading folder segment of the stored frame name, which
        ' lstFrame_SelectedIndexChanged builds as folder\Underlays\file or folder\Overlays\file.
        _currentFolder = Share.GetToken(txtSelectedFrame.Text, 0, "\")
        Select Case _prop.SpaceType
            Case "1"
                rdoType_1.Checked = True
            Case Else
                rdoType_0.Checked = True
        End Select
        txtLeftSpace.Text = _prop.LeftSpace.ToString
        txtRightSpace.Text = _prop.RightSpace.ToString
        txtTopSpace.Text = _prop.TopSpace.ToString
        txtBottomSpace.Text = _prop.BottomSpace.ToString
        ' The brightness trackbar value is shown as tenths: 7 displays as 70%.
        tbBlightness.Value = _prop.Blightness
        chkFilter_0.Checked = _prop.FilterNone
        chkFilter_1.Checked = _prop.FilterMono
        chkFilter_2.Checked = _prop.FilterSepia
        chkFilter_3.Checked = _prop.FilterCustomSepia
        ' The trackbars hold the channel divided by 5 with integer division: a stored 128 becomes
        ' 25, and MountData writes back 25 * 5 = 125. The labels show the stored value because the
        ' Scroll handlers do not fire for values set in code.
        tbRed.Value = _prop.FilterCustomR \ 5
        tbGreen.Value = _prop.FilterCustomG \ 5
        tbBlue.Value = _prop.FilterCustomB \ 5
        lblRed.Text = _prop.FilterCustomR.ToString
        lblGreen.Text = _prop.FilterCustomG.ToString
        lblBlue.Text = _prop.FilterCustomB.ToString
        chkFilterApplyAll.Checked = _prop.FilterApplyAll

        'プレビュー　初期はオンの位置
        picPreviewOff.Left = picPreviewOn.Left
        picPreviewOff.Top = picPreviewOn.Top
        'プレビュー自動再描画スイッチ
        chkAutoRefresh.Checked = PD.Basic.zPropertyEditor_AutoRefresh
        ' The background label is fitted exactly behind picImage, covering the preview area when
        ' the image is hidden.
        Me.lblImageBack.Left = picImage.Left
        Me.lblImageBack.Top = picImage.Top
        Me.lblImageBack.Width = picImage.Width
        Me.lblImageBack.Height = picImage.Height

        'GUIステータス
        SetGUIStatus()
    End Sub

    ''' <summary>
    ''' Central update run by nearly every change event. It refreshes control states, writes every
    ''' control into _prop and reloads the selected frame with its metadata, then validates the
    ''' margins. On any frame or margin error it switches the preview off, stops the timer, disables
    ''' the actions and returns False. Otherwise it enables the actions and schedules a preview.
    ''' Returns True without doing anything while _prepare is set.
    ''' </summary>
    Private Function MountData(ByVal preview As Boolean) As Boolean
        Dim frameError As Boolean
        frameError = False

        If _prepare Then
            Return True
        End If

        SetGUIStatus()

        _prop.WallpaperSize = cboSize.SelectedIndex
        _prop.WallpaperSizeLock = _wallpaperSizeLock
        If rdoAlign_0.Checked Then
            _prop.AlignMode = "0"
        ElseIf rdoAlign_1.Checked Then
            _prop.AlignMode = "1"
        Else
            _prop.AlignMode = "2"
        End If
        _prop.CutPos = frmPos.GetIndex(cmdPos.Text)
        _prop.GetDesktopColor = chkDesktopColor.Checked

        If rdoDisplay_0.Checked Then
            _prop.FrameMode = "0"
        ElseIf rdoDisplay_1.Checked Then
            _prop.FrameMode = "1"
        Else
            _prop.FrameMode = "2"
        End If
        _prop.FrameName = txtSelectedFrame.Text
        ' With no frame, a size lock left by an earlier frame is released. With a frame mode but
        ' no frame chosen yet, it counts as an error so OK stays disabled.
        Select Case _prop.FrameMode
            Case "0"
                If txtSelectedFrame.Text = "" Then
                    cboSize.Enabled = True
                End If
            Case Else
                If txtSelectedFrame.Text = "" Then
                    frameError = True
                    cboSize.Enabled = True
                Else
                    'フレームを再度取得
                    If Not GetFrameImage(txtSelectedFrame.Text, True) Then
                        MsgBox("設定されているフレーム画像が見つかりませんでした", MsgBoxStyle.Exclamation, TWCLeoCore.VERSION_TEXT)
                        txtSelectedFrame.Text = ""
                        frameError = True
                    End If
                End If

        End Select

        If rdoType_0.Checked Then
            _prop.SpaceType = "0"
        Else
            _prop.SpaceType = "1"
        End If
        _prop.SpaceLock = _spaceLock
        '座標チェック
        Call CheckDrawable()
        If Not _drawable Then
            frameError = True
        End If
        _prop.LeftSpace = Share.ConvNumeric(txtLeftSpace.Text)
        _prop.RightSpace = Share.ConvNumeric(txtRightSpace.Text)
        _prop.TopSpace = Share.ConvNumeric(txtTopSpace.Text)
        _prop.BottomSpace = Share.ConvNumeric(txtBottomSpace.Text)
        _prop.Blightness = tbBlightness.Value

        ' With no filter box checked, the row falls back to FilterNone.
        If (Not chkFilter_0.Checked) AndAlso (Not chkFilter_1.Checked) AndAlso (Not chkFilter_2.Checked) AndAlso (Not chkFilter_3.Checked) Then
            _prop.FilterNone = True
            _prop.FilterMono = False
            _prop.FilterSepia = False
            _prop.FilterCustomSepia = False
        Else
            _prop.FilterNone = chkFilter_0.Checked
            _prop.FilterMono = chkFilter_1.Checked
            _prop.FilterSepia = chkFilter_2.Checked
            _prop.FilterCustomSepia = chkFilter_3.Checked
        End If
        _prop.FilterApplyAll = chkFilterApplyAll.Checked
        _prop.FilterCustomR = tbRed.Value * 5
        _prop.FilterCustomG = tbGreen.Value * 5
        _prop.FilterCustomB = tbBlue.Value * 5

        If frameError Then
            'プレビューオフの位置
            picPreviewOn.Visible = False
            picPreviewOff.Visible = True
            picImage.Visible = False
            Timer1.Enabled = False
            cmdRefresh.Enabled = False
            cmdSetWall.Enabled = False
            cmdSaveAs.Enabled = False
            cmdOK.Enabled = False
            Return False
        Else
            'プレビューオンの位置
            picPreviewOn.Visible = True
            picPreviewOff.Visible = False
            cmdSetWall.Enabled = True
            cmdSaveAs.Enabled = True
            cmdOK.Enabled = True

            '要素がOK出得ればプレビューオン
            If chkAutoRefresh.Checked Then
                RefreshPreview()
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' Restarts the 500 ms timer each time, so a burst of changes produces one CreateBitmap after
    ''' the last of them.
    ''' </summary>
    Private Sub RefreshPreview()
        Timer1.Enabled = False
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Composes the wallpaper from the sample image at the size for the current cboSize index and
    ''' repaints the preview. When the size comes back as zero, the sample's own size is used. When
    ''' the composer returns Nothing, _resultBitmap stays Nothing and Paint draws nothing.
    ''' </summary>
    Private Sub CreateBitmap()
        Dim w As Integer
        Dim h As Integer

        '壁紙のサイズを求める
        TWCLeoCore.GetWallpaperSize(w, h, cboSize.SelectedIndex)
        If w = 0 OrElse h = 0 Then
            w = _sampleBitmap.Width
            h = _sampleBitmap.Height
        End If

        If _resultBitmap IsNot Nothing Then _resultBitmap.Dispose()
        _resultBitmap = _tle.CreateWallpaper(_sampleBitmap, w, h)

        If _resultBitmap Is Nothing Then
            Return
        End If

        _srcRect = New Rectangle(0, 0, w, h)
        picImage.Visible = True
        'コントロールを再描画
        picImage.Refresh()

    End Sub

    ''' <summary>
    ''' BootParams("Property") must hold a PropertyRow, or the cast throws. InitScreen runs before
    ''' _prepare is cleared, so only the final MountData call mounts data.
    ''' </summary>
    Private Sub frmPropertyEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'リザルト用データを入手
        _prop = DirectCast(BootParams("Property"), Pririnex.TWCLeo.Data.Prof.PropertyRow)

        InitScreen()

        'フレーム…なしか画像かを取得する
        If _prop.PropertyType = "f" _
            OrElse _prop.PropertyType = "b" Then
            'フォルダかお気に入りならばサンプル画像の指定
            _sampleBitmap = TLC.GetSampleImage
        Else
            'ファイルならば指定ファイルの読み込み
            Try
                ' Image.FromFile keeps the file open while the bitmap lives; the Closed handler
                ' disposes it.
                _sampleBitmap = CType(Image.FromFile(System.IO.Path.GetFullPath(_prop.Path & _prop.Filename)), Bitmap)
            Catch ex As Exception
                MsgBox("ファイルが見つかりません", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
                ' A missing target file ends the dialog with Cancel before the composer is
                ' created.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Return
            End Try
        End If

        _sampleSrcRect = New Rectangle(0, 0, _sampleBitmap.Width, _sampleBitmap.Height)
        _dstRect = New Rectangle(0, 0, picImage.Width, picImage.Height)

        _tle = New TWCLeoExec(TLC, _prop)


        _prepare = False

        MountData(True)

    End Sub

    ''' <summary>
    ''' Releases both bitmaps; disposal errors are ignored so closing always completes.
    ''' </summary>
    Private Sub frmPropertyEditor_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            If _sampleBitmap IsNot Nothing Then
                _sampleBitmap.Dispose()
            End If
        Catch ex As Exception
        End Try
        Try
            If _resultBitmap IsNot Nothing Then
                _resultBitmap.Dispose()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Size index 0 draws the result in the rectangle TWCLeoExec.GetAlignRectangle gives for the
    ''' result and preview sizes. Other sizes stretch the whole result over the preview area.
    ''' </summary>
    Private Sub picImage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picImage.Paint
        If Not _drawable Then
            Return
        End If

        If _resultBitmap Is Nothing Then
            Return
        End If

        If cboSize.SelectedIndex = 0 Then
            Dim rr As Rectangle
            rr = TWCLeoExec.GetAlignRectangle(_resultBitmap.Width, _resultBitmap.Height, _dstRect.Width, _dstRect.Height)
            e.Graphics.DrawImage(_resultBitmap, rr, _srcRect, GraphicsUnit.Pixel)
        Else
            e.Graphics.DrawImage(_resultBitmap, _dstRect, _srcRect, GraphicsUnit.Pixel)
        End If
    End Sub

    Private Sub cmdSetWall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetWall.Click
        If Not _drawable Then
            Return
        End If
        Dim bmp As Bitmap

        ' Without automatic preview nothing is composed until Refresh, so it is composed here.
        If Not chkAutoRefresh.Checked Then CreateBitmap()
        ' A separate copy is handed to the desktop call, so _resultBitmap stays the form's own
        ' preview.
        bmp = New Bitmap(_resultBitmap)
        _tle.PutBitmapToDesktop(bmp)

    End Sub

    ''' <summary>
    ''' Stays open when the final MountData finds an error; otherwise it saves the auto-refresh
    ''' preference and returns OK.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Not MountData(False) Then
            Return
        End If

        PD.Basic.zPropertyEditor_AutoRefresh = chkAutoRefresh.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The size is read before MountData so that the pixel margin limits already use the new
    ''' wallpaper size.
    ''' </summary>
    Private Sub cboSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSize.SelectedIndexChanged
        TWCLeoCore.GetWallpaperSize(_width, _height, cboSize.SelectedIndex)
        MountData(True)
    End Sub

    Private Sub tbBlightness_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBlightness.ValueChanged
        lblBlightness.Text = CStr(tbBlightness.Value * 10) & "%"
        MountData(True)
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the button being unchecked, so only the newly checked button
    ''' mounts; this avoids a second update per switch. The same pattern is used for the other radio
    ''' groups.
    ''' </summary>
    Private Sub rdoAlign_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAlign_0.CheckedChanged
        If rdoAlign_0.Checked Then
            MountData(True)
        End If
    End Sub
    Private Sub rdoAlign_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAlign_1.CheckedChanged
        If rdoAlign_1.Checked Then
            MountData(True)
        End If
    End Sub

    Private Sub rdoAlign_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAlign_2.CheckedChanged
        If rdoAlign_2.Checked Then
            MountData(True)
        End If
    End Sub

    ''' <summary>
    ''' The cut position lives only as the button text; MountData turns it back into an index with
    ''' frmPos.GetIndex.
    ''' </summary>
    Private Sub cmdPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPos.Click
        Dim frmPos As New frmPos
        frmPos.CurrentPosText = cmdPos.Text
        If frmPos.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            cmdPos.Text = frmPos.CurrentPosText
            MountData(True)
        End If
        frmPos.Dispose()
    End Sub

    Private Sub chkDesktopColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDesktopColor.CheckedChanged
        MountData(True)
    End Sub

    ''' <summary>
    ''' Switching frame type drops the chosen frame. rdoDisplay_1 and rdoDisplay_2 also refill the
    ''' list with that type's folders.
    ''' </summary>
    Private Sub rdoDisplay_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDisplay_0.CheckedChanged
        If rdoDisplay_0.Checked Then
            txtSelectedFrame.Text = ""
            MountData(True)
        End If
    End Sub

    Private Sub rdoDisplay_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDisplay_1.CheckedChanged
        If rdoDisplay_1.Checked Then
            '有効な場合はデータ移動１回目
            Call SetFolders()
            txtSelectedFrame.Text = ""
            MountData(True)
        End If
    End Sub

    Private Sub rdoDisplay_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDisplay_2.CheckedChanged
        If rdoDisplay_2.Checked Then
            '有効な場合はデータ移動１回目
            Call SetFolders()
            txtSelectedFrame.Text = ""
            MountData(True)
        End If
    End Sub

    ''' <summary>
    ''' Also releases a size lock that a frame's metadata set.
    ''' </summary>
    Private Sub cmdFrameClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrameClear.Click
        txtSelectedFrame.Text = ""
        If cboSize.Enabled = False Then
            cboSize.Enabled = True
        End If
        MountData(True)
    End Sub

    ''' <summary>
    ''' Picking a file builds the frame name, for example folder Sample and file a.png as an
    ''' underlay give Sample\Underlays\a.png. Setting the text raises TextChanged, which mounts the
    ''' data and loads that frame.
    ''' </summary>
    Private Sub lstFrame_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFrame.SelectedIndexChanged
        If _folderMode = False Then
            ' Index 0 is the return entry and is skipped here, as is -1 (nothing selected, as
            ' after the list is refilled). In folder mode a single click selects nothing; a
            ' folder opens on double-click.
            If lstFrame.SelectedIndex > 0 Then
                'いちおう先頭がフォルダ移動なのでそれだけははずす…
                If rdoDisplay_1.Checked Then
                    txtSelectedFrame.Text = _currentFolder & "\Underlays\" & CStr(lstFrame.SelectedItem)
                ElseIf rdoDisplay_2.Checked Then
                    txtSelectedFrame.Text = _currentFolder & "\Overlays\" & CStr(lstFrame.SelectedItem)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In folder mode, a double-click opens the folder after its leading backslash is removed. In
    ''' file mode, the return entry at index 0 goes back to the folder list; double-clicking a file
    ''' adds nothing to the single-click selection.
    ''' </summary>
    Private Sub lstFrame_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFrame.DoubleClick
        If lstFrame.SelectedIndex = -1 Then
            Return
        End If
        'ダブルクリックで更新処理をする
        If _folderMode Then
            Call SetFiles(CStr(lstFrame.SelectedItem).Substring(1))
        Else
            If lstFrame.SelectedIndex = 0 Then
                SetFolders()
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up author data for the selected folder in folder mode, or for the current folder in
    ''' file mode, with backslashes removed, so \Sample becomes Sample. The menu item stays disabled
    ''' when nothing is selected in folder mode or no data is found.
    ''' </summary>
    Private Sub cMenuFrame_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cMenuFrame.Popup
        miAuthor.Enabled = True

        Dim filename As String

        If _folderMode Then
            If lstFrame.SelectedIndex = -1 Then
                miAuthor.Enabled = False
                Exit Sub
            End If
            filename = lstFrame.SelectedItem.ToString
        Else
            filename = _currentFolder
        End If

        _ad = TLC.GetAuthorData(filename.Replace("\", ""))

        If _ad Is Nothing Then
            miAuthor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each filter box remounts; MountData falls back to FilterNone when all are cleared.
    ''' </summary>
    Private Sub chkFilter_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilter_0.CheckedChanged
        MountData(True)
    End Sub

    Private Sub chkFilter_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilter_1.CheckedChanged
        MountData(True)
    End Sub

    Private Sub chkFilter_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilter_2.CheckedChanged
        MountData(True)
    End Sub

    Private Sub chkFilter_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilter_3.CheckedChanged
        MountData(True)
    End Sub

    Private Sub chkFilterApplyAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterApplyAll.CheckedChanged
        MountData(True)
    End Sub

    ''' <summary>
    ''' Scroll fires only for user moves. The label shows the stored channel value, five times the
    ''' trackbar value.
    ''' </summary>
    Private Sub tbRed_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRed.Scroll
        lblRed.Text = CStr(tbRed.Value * 5)
        MountData(True)
    End Sub

    Private Sub tbGreen_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGreen.Scroll
        lblGreen.Text = CStr(tbGreen.Value * 5)
        MountData(True)
    End Sub
    Private Sub tbBlue_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBlue.Scroll
        lblBlue.Text = CStr(tbBlue.Value * 5)
        MountData(True)
    End Sub

    Private Sub rdoType_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoType_0.CheckedChanged
        If rdoType_0.Checked Then
            MountData(True)
        End If
    End Sub

    Private Sub rdoType_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoType_1.CheckedChanged
        If rdoType_1.Checked Then
            MountData(True)
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets a typed value replace the old one.
    ''' </summary>
    Private Sub txtLeftSpace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLeftSpace.Enter
        txtLeftSpace.SelectAll()
    End Sub

    Private Sub txtRightSpace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRightSpace.Enter
        txtRightSpace.SelectAll()
    End Sub
    Private Sub txtTopSpace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTopSpace.Enter
        txtTopSpace.SelectAll()
    End Sub
    Private Sub txtBottomSpace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBottomSpace.Enter
        txtBottomSpace.SelectAll()
    End Sub

    ''' <summary>
    ''' Margin edits are committed on leaving the box or pressing Enter, not on each keystroke.
    ''' </summary>
    Private Sub txtLeftSpace_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLeftSpace.Leave
        MountData(True)
    End Sub

    Private Sub txtRightSpace_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRightSpace.Leave
        MountData(True)
    End Sub

    Private Sub txtTopSpace_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTopSpace.Leave
        MountData(True)
    End Sub

    Private Sub txtBottomSpace_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBottomSpace.Leave
        MountData(True)
    End Sub

    Private Sub txtLeftSpace_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLeftSpace.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            MountData(True)
        End If
    End Sub
    Private Sub txtRightSpace_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRightSpace.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            MountData(True)
        End If
    End Sub
    Private Sub txtTopSpace_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTopSpace.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            MountData(True)
        End If
    End Sub
    Private Sub txtBottomSpace_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBottomSpace.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            MountData(True)
        End If
    End Sub

    ''' <summary>
    ''' Stopped first so each restart by RefreshPreview composes only once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        CreateBitmap()
    End Sub

    ''' <summary>
    ''' Turning auto refresh on mounts and so schedules a preview. Turning it off only re-enables
    ''' the manual refresh button.
    ''' </summary>
    Private Sub chkAutoRefresh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.CheckedChanged
        If chkAutoRefresh.Checked Then
            MountData(True)
        Else
            SetGUIStatus()
        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        CreateBitmap()
    End Sub

    ''' <summary>
    ''' Every change of the frame name, typed or set in code, reaches the row through this handler.
    ''' </summary>
    Private Sub txtSelectedFrame_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectedFrame.TextChanged
        MountData(True)
    End Sub

    ''' <summary>
    ''' Saves the composed wallpaper in the format picked in the dialog and shows the saved path in
    ''' txtPath.
    ''' </summary>
    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click

        sfDialog.DefaultExt = ""
        ' The filter alternates description and extension. The 1-based FilterIndex therefore maps
        ' to token FilterIndex * 2 - 1, counted from 0: JPEG at index 2 gives token 3, "JPG".
        sfDialog.Filter = "24 ビット ビットマップ (*.BMP)|BMP|JPEG (*.JPG)|JPG|GIF (*.GIF)|GIF|TIFF (*.TIFF)|TIFF|PNG (*.PNG)|PNG"
        sfDialog.AddExtension = True
        sfDialog.RestoreDirectory = True
        sfDialog.OverwritePrompt = True

        ' Cancel saves nothing, though the dialog keeps the last file name.
        If sfDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        txtPath.Text = sfDialog.FileName

        If txtPath.Text.Length > 0 Then
            Dim targetExt As String
            targetExt = Share.GetToken(sfDialog.Filter, sfDialog.FilterIndex * 2 - 1, "|")
            ' The extension is appended only when the name does not already end in it, compared
            ' without case. For example, wall.jpg with JPEG stays as it is, while wall.png with
            ' JPEG becomes wall.png.JPG.
            If System.IO.Path.GetExtension(txtPath.Text).ToUpper = "." & targetExt.ToUpper() Then
                targetExt = ""
            Else
                targetExt = "." & targetExt
            End If

            Dim bmp As Bitmap
            ' Without auto refresh the result may be stale, so it is composed first; a copy is
            ' saved and disposed, leaving the preview intact.
            If Not chkAutoRefresh.Checked Then CreateBitmap()
            bmp = New Bitmap(_resultBitmap)

            Select Case sfDialog.FilterIndex
                Case 1
                    bmp.Save(txtPath.Text & targetExt, System.Drawing.Imaging.ImageFormat.Bmp)
                Case 2
                    bmp.Save(txtPath.Text & targetExt, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case 3
                    bmp.Save(txtPath.Text & targetExt, System.Drawing.Imaging.ImageFormat.Gif)
                Case 4
                    bmp.Save(txtPath.Text & targetExt, System.Drawing.Imaging.ImageFormat.Tiff)
                Case 5
                    bmp.Save(txtPath.Text & targetExt, System.Drawing.Imaging.ImageFormat.Png)
            End Select

            bmp.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Shows the author data found when the context menu last opened.
    ''' </summary>
    Private Sub miAuthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAuthor.Click
        Dim frmAuthor As New frmAuthor
        frmAuthor.AD = _ad
        frmAuthor.ShowDialog()
        frmAuthor.Dispose()
    End Sub

End Class
