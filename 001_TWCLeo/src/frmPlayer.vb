' A small player window drives wallpaper changes and a shared pause flag. Each of the four
' navigation buttons calls ExecRun with its own RunMode. ExecRun builds a fresh core and executor,
' loads the saved global and profile data through them, and runs the wallpaper in that mode. The
' play and pause buttons flip Main.GD.Pause, swap which button and image are visible, and pass
' Main.GD to SaveGlobal at once. The window's position is restored on Load and saved on Closing,
' before Closed hands Main.GD to SaveGlobal.
Imports Pririnex.TWCLeo
Imports Pririnex.TWCLeo.Types
Imports TWCLeo.Constants

Public Class frmPlayer
    Inherits FormBase

    ''****************************************************************
    ''
    ''	GUIの状態を設定
    ''
    ''****************************************************************

    Private Sub SetGUIStatus()

        With Me
            ' When Pause is True, the visible button is btnPause, whose click clears the flag.
            ' Each button pair and image pair shares one spot, so only one of each is shown.
            If Main.GD.Pause = True Then
                .btnPlay.Visible = False
                .btnPause.Visible = True
                .picOn.Visible = False
                .picOff.Visible = True
            Else
                .btnPlay.Visible = True
                .btnPause.Visible = False
                .picOn.Visible = True
                .picOff.Visible = False
            End If
        End With
    End Sub


    ''****************************************************************
    ''
    ''	指定された動作を実行
    ''
    ''****************************************************************

    Private Sub ExecRun(ByVal mode As RunMode)
        ' Both are left unassigned here. If the early Exit Sub runs, or a constructor throws,
        ' Finally still runs and must skip the one that was never created.
        Dim core As TWCLeoCore
        Dim exec As TWCLeoExec

        Try
            core = New TWCLeoCore
            ' The settings are read through this new core, not from Main.GD.
            Dim GD As GlobalData = core.LoadGlobal
            ' OrElse stops the name check when GD is Nothing. An empty profile name counts as
            ' unfinished setup, and the method returns before any executor exists.
            If (GD Is Nothing) OrElse (GD.SelectedProfileName = "") Then
                'まだ設定されてない
                MsgBox("設定が不完全です。壁紙設定を完了してください", MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
                Exit Sub
            End If
            ' The profile name is assigned on the core before LoadProfile is called on it.
            core.ProfileName = GD.SelectedProfileName
            Dim profile As ProfileData = core.LoadProfile
            ' A profile whose ListCount is zero or less is treated the same as a missing one.
            If (profile Is Nothing) OrElse (profile.Basic.ListCount <= 0) Then
                '設定されてない
                MsgBox("設定が不完全です。壁紙設定を完了してください", MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
                Exit Sub
            End If
            exec = New TWCLeoExec(core, profile)
            exec.RunWallpaperMode(mode)
            ' Failures inside RunWallpaperMode are reported through LastError, not as exceptions.
            ' The message and the position are shown on two lines.
            If exec.LastError.IsError Then
                MsgBox(exec.LastError.ErrorMsg + vbCrLf + exec.LastError.ErrorPos, MsgBoxStyle.Exclamation, TWCLeoCore.VERSION_TEXT)
            End If
        Catch ex As Exception
            ' Any other exception is shown in full through ToString, which includes the stack
            ' trace.
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
        Finally
            ' The objects are disposed in the reverse order of their creation: the executor first,
            ' then the core.
            If (Not exec Is Nothing) Then
                exec.Dispose()
            End If
            If (Not core Is Nothing) Then
                core.Dispose()
            End If
        End Try


    End Sub


    ''****************************************************************
    ''
    ''	フォームのロード
    ''
    ''****************************************************************

    Private Sub frmPlayer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stacking btnPause on btnPlay and picOff on picOn lets SetGUIStatus swap them by
        ' visibility alone, without the controls moving.
        Me.btnPause.Left = Me.btnPlay.Left
        Me.btnPause.Top = Me.btnPlay.Top
        Me.picOff.Left = Me.picOn.Left
        Me.picOff.Top = Me.picOn.Top
        Me.SetGUIStatus()
        ' The saved position is applied only when NotSet is False. Otherwise the designer's
        ' placement stays.
        If Main.GD.Player.NotSet = False Then
            Main.GD.Player.LoadPos(Me)
        End If

    End Sub

    ''****************************************************************
    ''
    ''	フォームのクロージング
    ''
    ''****************************************************************

    Private Sub frmPlayer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The flag is set just before SavePos records this form on Main.GD.Player.
        Main.GD.Player.IgnoreWidthHeight = True
        Main.GD.Player.SavePos(Me)
    End Sub

    ''****************************************************************
    ''
    ''	フォームのクロースド
    ''
    ''****************************************************************

    Private Sub frmPlayer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Closed fires after Closing, so the position stored during Closing is part of what is
        ' saved here.
        Main.TLC.SaveGlobal(Main.GD)
    End Sub


    ''****************************************************************
    ''
    ''	先頭へボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        ExecRun(RunMode.ForceFirst)
    End Sub

    ''****************************************************************
    ''
    ''	一つ前へボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ExecRun(RunMode.ForcePrev)
    End Sub

    ''****************************************************************
    ''
    ''	一つ後へボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ExecRun(RunMode.ForceNext)
    End Sub

    ''****************************************************************
    ''
    ''	最後へボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ExecRun(RunMode.ForceLast)
    End Sub


    ''' <summary>
    ''' Holds the open settings window between the button click and that window's Closed event.
    ''' </summary>
    Private _frmSetting As FormBase
    Private _frmInfo As FormBase
    ''****************************************************************
    ''
    ''	設定ボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        ' The button stays disabled while the settings window is open, so a second one cannot be
        ' opened. frmSetting_Closed enables it again.
        Me.btnSetting.Enabled = False
        _frmSetting = GotoSubForm(FormType.PropertyExplorer, Nothing, False, True)
        AddHandler _frmSetting.Closed, AddressOf Me.frmSetting_Closed
    End Sub

    ''****************************************************************
    ''
    ''	状態ボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim ProfileName As String = Main.GD.SelectedProfileName
        Dim CurrentImageName As String
        Dim LastChangedDate As String

        ' If no changer exists, CurrentImageName stays Nothing. In VB, Nothing <> "" is False, so
        ' the message then shows only the profile line.
        If Main.TLC.IsExistChanger Then
            'ファイルがある
            Main.CD = Main.TLC.LoadChanger
            CurrentImageName = Main.CD.CurrentImageName
            LastChangedDate = Main.CD.LastChangedDate
        End If
        Dim message As String
        message = "プロファイル:「" + ProfileName + "」" + vbCrLf
        If CurrentImageName <> "" Then
            message = message + "ファイル名:「" + CurrentImageName + "」" + vbCrLf
            message = message + "最終変更日時:" + LastChangedDate + vbCrLf
        End If
        MsgBox(message, MsgBoxStyle.Information, TWCLeoCore.VERSION_TEXT)
    End Sub

    ''****************************************************************
    ''
    ''	設定ウインドウの終了イベント
    ''
    ''****************************************************************

    Sub frmSetting_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.btnSetting.Enabled = True
        ' The handler is detached before Dispose, and the field is cleared, so the next click
        ' starts from an empty field.
        RemoveHandler _frmSetting.Closed, AddressOf Me.frmSetting_Closed
        _frmSetting.Dispose()
        _frmSetting = Nothing
        ' Focus returns to the player window once the settings window has gone.
        Me.Activate()
    End Sub

    ''****************************************************************
    ''
    ''	一時停止ボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        ' The flag is saved right away, so the paused state is kept even if the window is never
        ' closed.
        Main.GD.Pause = True
        Me.SetGUIStatus()
        ' The clicked button has just been hidden, so focus moves to the button now shown in its
        ' place.
        Me.btnPause.Focus()
        Main.TLC.SaveGlobal(Main.GD)
    End Sub

    ''****************************************************************
    ''
    ''	続行ボタンのクリックイベント
    ''
    ''****************************************************************

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        Main.GD.Pause = False
        Me.SetGUIStatus()
        ' The same pattern as pausing, reversed: the flag is cleared, the controls swap back,
        ' focus moves, and Main.GD is saved.
        Me.btnPlay.Focus()
        Main.TLC.SaveGlobal(Main.GD)
    End Sub

End Class
