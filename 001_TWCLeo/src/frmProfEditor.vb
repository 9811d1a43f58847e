' Edits one profile's basic settings: the image folder, list order, maximum wallpaper count, and
' interval mode with its countdown and elapsed-hour values. Load copies PD.Basic into the controls
' and records the path, order code and maximum. Those records decide whether Make List or OK must
' call TLC.CreateWallpaperList before saving. Each numeric setting is mirrored both ways between a
' text box and a NumericUpDown. SaveProfile writes the controls back into PD.Basic, passes PD to
' TLC.SaveProfile and sets Main.Changed.
Option Strict On
Imports System.IO
Imports Pririnex.TWCLeo
Public Class frmProfEditor

    Public Sub New()
        MyBase.New()

        Call InitializeComponent()

    End Sub

    ''' <summary>
    ''' _orgPath, _orgShuffleList and _orgMax hold the path, order code and maximum text that the
    ''' current list matches. They start from the loaded profile and are replaced after each
    ''' successful build in cmdMakeList_Click.
    ''' </summary>
    Private _orgPath As String
    Private _orgShuffleList As String
    Private _orgMax As String
    ''' <summary>
    ''' Set after a build in this dialog. Cleared when browsing picks a folder other than _orgPath.
    ''' OK uses it to skip rebuilding when only the folder differs from the snapshot.
    ''' </summary>
    Private _listCreated As Boolean = False
    ''' <summary>
    ''' OK, Make List and the Explorer link all need a folder, so they are disabled while the path
    ''' box is empty. Called after load and after browsing.
    ''' </summary>
    Private Sub SetGUIStatus()
        If txtPath.Text <> "" Then
            cmdOK.Enabled = True
            cmdMakeList.Enabled = True
            lnkExplorer.Visible = True
        Else
            cmdOK.Enabled = False
            cmdMakeList.Enabled = False
            lnkExplorer.Visible = False
        End If
    End Sub

#Region "input check"
    ''' <summary>
    ''' Every field is checked instead of stopping at the first error, so each bad control gets its
    ''' own ErrorProvider mark and marks from an earlier attempt are cleared. One message box
    ''' follows if anything failed, and True is returned only when all checks pass.
    ''' </summary>
    Private Function CheckInput() As Boolean
        Dim anyError As Boolean = False

        If System.IO.Directory.Exists(txtPath.Text) = False Then
            ErrorProvider1.SetError(txtPath, "パスが存在しません")
            anyError = True
        Else
            ErrorProvider1.SetError(txtPath, "")
        End If

        ' The lower bounds 1, 2 and 1 passed here match the NumericUpDown minimums set on load.
        If Share.IsValidNumeric(txtMax.Text, 1, TWCLeoCore.SpecMaxWallpapers) = False Then
            ErrorProvider1.SetError(txtMax, "正しい値を入力してください")
            anyError = True
        Else
            ErrorProvider1.SetError(txtMax, "")
        End If

        If Share.IsValidNumeric(txtCountDown.Text, 2, TWCLeoCore.SpecMaxCountDown) = False Then
            ErrorProvider1.SetError(txtCountDown, "正しい値を入力してください")
            anyError = True
        Else
            ErrorProvider1.SetError(txtCountDown, "")
        End If

        If Share.IsValidNumeric(txtElapsed.Text, 1, TWCLeoCore.SpecMaxElapsedHour) = False Then
            ErrorProvider1.SetError(txtElapsed, "正しい値を入力してください")
            anyError = True
        Else
            ErrorProvider1.SetError(txtElapsed, "")
        End If

        If anyError Then
            MsgBox("画面の入力にエラーがあります", MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
        End If

        Return (anyError = False)
    End Function
#End Region

    ''' <summary>
    ''' An unrecognised ShuffleList code selects the third order button, and an unrecognised
    ''' IntervalMode selects the first interval button.
    ''' </summary>
    Private Sub frmProfEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtProfileName.Text = PD.Basic.ProfileName
        txtPath.Text = PD.Basic.RootPath
        PD.BasicProperty.Path = PD.Basic.RootPath
        Select Case PD.Basic.ShuffleList
            Case "0" : rdoSort_0.Checked = True
            Case "1" : rdoSort_1.Checked = True
            Case Else : rdoSort_2.Checked = True
        End Select
        ' MaxLength is the digit count of the upper limit, so a limit of 500 would allow 3
        ' characters.
        txtMax.MaxLength = TWCLeoCore.SpecMaxWallpapers.ToString.Length
        lblSpecMax.Text = "(1～" & TWCLeoCore.SpecMaxWallpapers.ToString & ")"
        nudMax.Minimum = 1
        nudMax.Maximum = TWCLeoCore.SpecMaxWallpapers
        ' Assigning Value raises ValueChanged when it differs, which writes the number into
        ' txtMax. A stored value outside Minimum..Maximum makes this assignment throw.
        nudMax.Value = PD.Basic.MaxWallpapers

        Select Case PD.Basic.IntervalMode
            Case "2" : rdoInterval_2.Checked = True
            Case "1" : rdoInterval_1.Checked = True
            Case Else : rdoInterval_0.Checked = True
        End Select
        txtCountDown.MaxLength = TWCLeoCore.SpecMaxCountDown.ToString.Length
        lblCountDown.Text = "回(2～" & TWCLeoCore.SpecMaxCountDown.ToString & ")"
        nudCountDown.Minimum = 2
        nudCountDown.Maximum = TWCLeoCore.SpecMaxCountDown
        nudCountDown.Value = PD.Basic.CountDownInterval
        txtElapsed.MaxLength = TWCLeoCore.SpecMaxElapsedHour.ToString.Length
        lblElapsed.Text = "時間(1～" & TWCLeoCore.SpecMaxElapsedHour.ToString & ")"
        nudElapsed.Minimum = 1
        nudElapsed.Maximum = TWCLeoCore.SpecMaxElapsedHour
        nudElapsed.Value = PD.Basic.ElapsedTimeInterval
        SetGUIStatus()
        _orgPath = PD.Basic.RootPath
        _orgShuffleList = PD.Basic.ShuffleList
        ' Read from txtMax after the spinner has filled it, so later comparisons use the same text
        ' form the user sees.
        _orgMax = txtMax.Text
    End Sub

    Private Sub cmdRefer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefer.Click

        ' The dialog result is not inspected; the text box takes SelectedPath whether or not the
        ' user confirmed.
        Me.fbDialog.SelectedPath = Me.txtPath.Text
        Me.fbDialog.ShowNewFolderButton = False
        Me.fbDialog.Description = "壁紙にしたい画像が含まれるフォルダを選択してください。"
        Me.fbDialog.ShowDialog(Me)
        txtPath.Text = Me.fbDialog.SelectedPath

        If txtPath.Text.Length > 0 Then
            ' Paths are compared as plain strings, so a trailing backslash is added to keep forms
            ' consistent: "C:\Pics" becomes "C:\Pics\". Without it, the same folder would count as
            ' changed.
            If txtPath.Text.Substring(Me.txtPath.Text.Length - 1) <> "\" Then
                txtPath.Text = txtPath.Text & "\"
            End If
            ' Picking the original folder again leaves _listCreated unchanged.
            If _orgPath <> txtPath.Text Then
                _listCreated = False
            End If
        End If
        PD.BasicProperty.Path = txtPath.Text
        SetGUIStatus()
    End Sub

    ''' <summary>
    ''' The spinner and text box update each other. The loop stops because assigning an equal Value
    ''' raises no further ValueChanged.
    ''' </summary>
    Private Sub nudMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMax.ValueChanged
        txtMax.Text = nudMax.Value.ToString
    End Sub

    Private Sub nudCountDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCountDown.ValueChanged
        txtCountDown.Text = nudCountDown.Value.ToString
    End Sub

    Private Sub nudElapsed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudElapsed.ValueChanged
        txtElapsed.Text = nudElapsed.Value.ToString
    End Sub

    Private Sub txtMax_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMax.Enter
        txtMax.SelectAll()
    End Sub

    Private Sub txtCountDown_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountDown.Enter
        txtCountDown.SelectAll()
    End Sub

    Private Sub txtElapsed_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElapsed.Enter
        Me.txtElapsed.SelectAll()
    End Sub

    ''' <summary>
    ''' IsNumeric also accepts numbers outside the spinner's range. The resulting exception is
    ''' swallowed, so the box keeps the typed text while the spinner keeps its last value, and
    ''' CheckInput rejects the text later.
    ''' </summary>
    Private Sub txtMax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMax.TextChanged
        If IsNumeric(Me.txtMax.Text) Then
            Try
                nudMax.Value = CDec(Me.txtMax.Text)
            Catch ex As Exception
                'invalid value
            End Try
        End If
    End Sub

    Private Sub txtCountDown_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountDown.TextChanged
        If IsNumeric(Me.txtCountDown.Text) Then
            Try
                Me.nudCountDown.Value = CDec(Me.txtCountDown.Text)
            Catch ex As Exception
                'invalid value
            End Try
        End If
    End Sub

    Private Sub txtElapsed_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElapsed.TextChanged
        If IsNumeric(Me.txtElapsed.Text) Then
            Try
                Me.nudElapsed.Value = CDec(Me.txtElapsed.Text)
            Catch ex As Exception
                'invalid value
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the list immediately and saves all settings. It asks first only when the settings
    ''' differ from the snapshot and no list has been built since the folder last changed.
    ''' </summary>
    Private Sub cmdMakeList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMakeList.Click
        Dim shuffleList As String
        Dim fileCount As Integer
        Dim createNewList As Boolean

        If CheckInput() = False Then
            Exit Sub
        End If

        If rdoSort_0.Checked = True Then
            shuffleList = "0"
        ElseIf rdoSort_1.Checked = True Then
            shuffleList = "1"
        Else
            shuffleList = "2"
        End If

        If _orgPath <> txtPath.Text OrElse _orgShuffleList <> shuffleList OrElse _orgMax <> Me.txtMax.Text Then
            If _listCreated = False Then
                If MsgBox("設定状態を保存して壁紙リストを作成します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, TWCLeoCore.VERSION_TEXT) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
        End If

        ' The CType conversion relies on CheckInput having passed. A count of zero or less leaves
        ' the profile unsaved and the snapshot unchanged.
        fileCount = TLC.CreateWallpaperList(txtPath.Text, True, shuffleList, CType(txtMax.Text, Integer))
        If fileCount <= 0 Then
            MsgBox("指定したフォルダに、壁紙の候補にできる画像が見つかりませんでした", MsgBoxStyle.Exclamation, TWCLeoCore.VERSION_TEXT)
            Exit Sub
        End If
        PD.Basic.ListCount = fileCount
        ' Compared against the snapshot taken before this build, so this is True only when this
        ' build moved to a new folder.
        createNewList = (_orgPath <> txtPath.Text)
        If createNewList Then
            PD.CleanUpProperties(txtPath.Text)
        ElseIf Main.Changed Then
            ' A path change saved by an earlier build in this session stays signalled.
            createNewList = True
        End If
        _listCreated = True
        _orgPath = txtPath.Text
        ' The list now matches these settings, so OK compares later changes against them.
        _orgShuffleList = shuffleList
        _orgMax = txtMax.Text
        ' Saves every field, so interval values typed so far are stored as well.
        SaveProfile(createNewList)
        MsgBox("壁紙リストを作成しました。", MsgBoxStyle.Information, TWCLeoCore.VERSION_TEXT)
    End Sub

    ''' <summary>
    ''' OK rebuilds only when the order or maximum differs, or when no list was built since the
    ''' folder changed. For example, after Make List with order 1 and maximum 50, switching to order
    ''' 2 prompts a rebuild, while changing only the interval saves directly.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim shuffleList As String
        Dim fileCount As Integer
        Dim setChanged As Boolean

        If CheckInput() = False Then
            Exit Sub
        End If

        If rdoSort_0.Checked = True Then
            shuffleList = "0"
        ElseIf Me.rdoSort_1.Checked = True Then
            shuffleList = "1"
        Else
            shuffleList = "2"
        End If

        If _orgPath <> txtPath.Text OrElse _orgShuffleList <> shuffleList OrElse _orgMax <> Me.txtMax.Text Then
            ' When a list was already built in this dialog with the same order and maximum, OK
            ' saves without building it again.
            If _listCreated = False OrElse _orgShuffleList <> shuffleList OrElse _orgMax <> Me.txtMax.Text Then
                If MsgBox("壁紙リスト作成時の設定が変更されたので壁紙リストを作成します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, TWCLeoCore.VERSION_TEXT) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                ' If the rebuild finds no images, the dialog stays open and nothing is saved.
                fileCount = TLC.CreateWallpaperList(txtPath.Text, True, shuffleList, CType(txtMax.Text, Integer))
                If fileCount <= 0 Then
                    MsgBox("指定したフォルダに、壁紙の候補にできる画像が見つかりませんでした", MsgBoxStyle.Exclamation, TWCLeoCore.VERSION_TEXT)
                    Exit Sub
                End If
                PD.Basic.ListCount = fileCount
            End If
        End If

        ' True when the folder differs from the snapshot. This never happens right after Make
        ' List, because that build moves _orgPath to the new folder, so the Main.Changed branch
        ' carries the flag instead.
        setChanged = (_orgPath <> txtPath.Text)
        If setChanged Then
            PD.CleanUpProperties(txtPath.Text)
        ElseIf Main.Changed Then
            setChanged = True
        End If

        SaveProfile(setChanged)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Radio buttons map to the codes "0", "1" and "2", and the last code is also written when
    ''' neither earlier button is checked. The integer conversions depend on both callers running
    ''' CheckInput first. Main.Changed is overwritten rather than combined, so callers pass True
    ''' whenever an earlier flag must survive.
    ''' </summary>
    Private Sub SaveProfile(Optional ByVal changePath As Boolean = False)

        PD.Basic.RootPath = Me.txtPath.Text
        If rdoSort_0.Checked = True Then
            PD.Basic.ShuffleList = "0"
        ElseIf rdoSort_1.Checked = True Then
            PD.Basic.ShuffleList = "1"
        Else
            PD.Basic.ShuffleList = "2"
        End If

        PD.Basic.MaxWallpapers = CType(Me.txtMax.Text, Integer)
        If rdoInterval_0.Checked = True Then
            PD.Basic.IntervalMode = "0"
        ElseIf rdoInterval_1.Checked = True Then
            PD.Basic.IntervalMode = "1"
        Else
            PD.Basic.IntervalMode = "2"
        End If
        PD.Basic.CountDownInterval = CType(Me.txtCountDown.Text, Integer)
        PD.Basic.ElapsedTimeInterval = CType(Me.txtElapsed.Text, Integer)
        TLC.SaveProfile(PD)
        Main.Changed = changePath
    End Sub

    ''' <summary>
    ''' Closes without saving. A list built and saved by Make List stays saved.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub lnkExplorer_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkExplorer.LinkClicked
        Dim p As New Process
        Try
            p.StartInfo.FileName = "explorer.exe"
            ' With the trailing backslash, GetDirectoryName("C:\Pics\") gives "C:\Pics", the
            ' chosen folder itself, while a typed path without it gives the parent. The quotes
            ' keep a path containing spaces as one argument.
            p.StartInfo.Arguments = """" & System.IO.Path.GetDirectoryName(Me.txtPath.Text) & """"

            p.Start()
        Catch ex As Exception
        Finally
            ' Start failures are swallowed, and the Process object is disposed in either case.
            p.Dispose()
        End Try

    End Sub
End Class
