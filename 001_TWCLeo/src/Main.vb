' Drives the application's startup and the movement between its forms, and creates profiles
' through a setup wizard. Main blocks a second instance with a named mutex and loads the profile
' list. It then opens the first-run wizard, the profile selector or the player, each as a modal
' dialog through GotoSubForm. TLC, GD, PD and ProfileList are module-wide state shared by the
' forms. AddFirstProfile points TLC.ProfileName and PD at the profile being created, so
' ProcessCreateWizard saves and restores them around it. GetForm builds a new form instance on
' every call.
Imports Pririnex.TWCLeo

Module Main
    '各種インスタンス
    Friend TLC As New TWCLeoCore
    ''' <summary>
    ''' GD and PD are filled from TLC by Main or AddFirstProfile; a failed AddFirstProfile leaves
    ''' both Nothing.
    ''' </summary>
    Friend GD As GlobalData
    Friend CD As ChangerData
    Friend PD As ProfileData
    Friend MD As MetafileData

    ''' <summary>
    ''' Sorted list from TLC.GetProfileList, refreshed at startup and each time the profile selector
    ''' is built; Main treats Nothing or zero entries as a first run.
    ''' </summary>
    Friend ProfileList As SortedList

    '各種フラグ
    Friend Changed As Boolean

    ''' <summary>
    ''' Recorded together with _params by NextProgram for a later transition.
    ''' </summary>
    Private _nextMode As Constants.FormType
    Private _params As Hashtable
    '*******************************************************************************
    ' Name       : Main()
    ' Function   : Launch application (Startup method)
    ' Parameters : N/A
    ' Return     : N/A
    '*******************************************************************************
    <STAThread()> _
    Public Sub Main()
        ' Declared outside the inner Try so the outer Finally can release and close it; it stays
        ' Nothing if the constructor throws.
        Dim mu As System.Threading.Mutex

        Try
            Dim alreadyRunning As Boolean
            '二重起動チェック
            Try
                ' A system-wide named mutex seen by every process of the application; the first
                ' argument False means creating it does not take ownership.
                mu = New System.Threading.Mutex(False, "TWC.NET Leo")

                'すでに起動していると、mutexは得られない
                alreadyRunning = Not mu.WaitOne(0, False)
            Catch ex As Exception
                ' If setup fails, whatever was opened is released and closed with every error
                ' swallowed, and startup is then treated as blocked.
                Try
                    If Not mu Is Nothing Then
                        Try
                            mu.ReleaseMutex()
                        Catch ex2 As Exception

                        End Try
                        Try
                            mu.Close()
                        Catch ex2 As Exception

                        End Try
                    End If
                Catch ex2 As Exception

                End Try
                mu = Nothing
                alreadyRunning = True
            End Try
            ' alreadyRunning is True when the mutex could not be taken or could not be set up; either
            ' case stops startup here.
            If alreadyRunning Then
                MsgBox("既に起動済みです", MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
                Exit Sub
            End If

            'プロファイル一覧を先読み
            Call MountProfileList()

            'プロファイルのロードが失敗した場合、生成画面を呼ぶ
            If ProfileList Is Nothing OrElse ProfileList.Count = 0 Then
                ' A fresh core object replaces the one that read the list, and the wizard creates
                ' the first profile through it.
                TLC = New TWCLeoCore
                'SetupWizard
                If Not ProcessInitialWizard() Then Exit Sub
                ' The wizard returns True only after a profile with at least one wallpaper was
                ' saved, so the property explorer opens on it.
                GotoSubForm(Constants.FormType.PropertyExplorer)
            Else
                TLC = New TWCLeoCore
                ' With no saved global settings, a new record is saved with an empty name.
                GD = TLC.LoadGlobal()
                If GD Is Nothing Then GD = TLC.SaveNewGlobal("")
                If GD.SelectedProfileName = "" Then
                    MsgBox("プロファイルが選択されていません", MsgBoxStyle.Exclamation, TWCLeoCore.VERSION_TEXT)
                    ' The selector opens in selection mode with no profile to edit; GetForm
                    ' refreshes ProfileList before showing it.
                    Dim params As New Hashtable
                    params.Add("EditProfile", "")
                    params.Add("ProfileSelectMode", True)
                    GotoSubForm(Constants.FormType.ProfileSelector, params)
                Else
                    ' The stored selection names the profile to load, and PD then holds it for the
                    ' player.
                    TLC.ProfileName = GD.SelectedProfileName
                    PD = TLC.LoadProfile()
                    GotoSubForm(Constants.FormType.Player)
                End If
            End If
        Catch ex As Exception
            ' Any startup error is shown in full and ends the application; the Finally still runs.
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
        Finally
            ' Runs on every exit, including the early one above; ReleaseMutex throws when this
            ' thread does not own the mutex, and that error is swallowed.
            If Not mu Is Nothing Then
                Try
                    mu.ReleaseMutex()
                Catch ex As Exception

                End Try
                Try
                    mu.Close()
                Catch ex As Exception

                End Try
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Shows the form for fType with params in BootParams. By default the call is modal, so it
    ''' returns only after the form closes, and the form is then disposed. The returned reference is
    ''' therefore already disposed unless bDispose is False. It is Nothing when GetForm has no case
    ''' for the type.
    ''' </summary>
    Friend Function GotoSubForm( _
        ByVal fType As Constants.FormType, _
        Optional ByVal params As Hashtable = Nothing, _
        Optional ByVal bDispose As Boolean = True, _
        Optional ByVal showOnly As Boolean = False _
        ) As FormBase

        Dim frm As FormBase = GetForm(fType)

        Try
            If Not frm Is Nothing Then
                frm.BootParams = params
                ' Each call builds a new form, so the version text is appended once per showing,
                ' e.g. a title X becomes X, then " - ", then VERSION_TEXT.
                frm.Text &= " - " & TWCLeoCore.VERSION_TEXT
                If showOnly Then frm.Show() Else frm.ShowDialog()
                If bDispose Then frm.Dispose()
            End If
        Catch ex As Exception
            ' Errors while showing a form are reported here, and frm is still returned.
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
        End Try

        Return frm
    End Function
    '*******************************************************************************
    ' Name       : GetForm()
    ' Function   : アプリケーションフォームの実体を返す
    ' Parameters : In  : fType       -> フォームタイプをあらわす定数
    ' Return     : フォームのインスタンス、生成できない場合はNothing
    '*******************************************************************************
    Private Function GetForm(ByVal fType As Constants.FormType) As FormBase
        Select Case fType
            Case Constants.FormType.ProfileSelector
                'プロファイル一覧を再生成
                Call MountProfileList()
                ' Refreshed first so a profile created since the last load appears in the
                ' selector.
                Return New frmProfSelector()
            Case Constants.FormType.PropertyEditor
                Return New frmPropertyEditor()
            Case Constants.FormType.PropertyExplorer
                Return New frmPropertyExplorer()
            Case Constants.FormType.ProfileEditor
                Return New frmProfEditor()
            Case Constants.FormType.Player
                Return New frmPlayer()
            Case Else
                ' Types without a case here get Nothing, and GotoSubForm then shows nothing.
                Return Nothing
        End Select
    End Function
    '*******************************************************************************
    ' Name       : NextProgram()
    ' Function   : 次に移行するプログラムの情報をセットする（Playerから呼ばれる）
    ' Parameters : In  nextForm -> フォームタイプをあらわす定数
    '            : In | Out params -> Key-Value型の引数
    ' Return     : N/A
    ' Comments   : パラメータの詳細は予め決められている。
    '              一時的なものはKey-Valueの形で渡される
    '              (本来の使用方法とはやや異なるが)
    '*******************************************************************************
    Friend Sub NextProgram(ByVal nextForm As Constants.FormType, Optional ByVal params As Hashtable = Nothing)
        _nextMode = nextForm
        _params = params
    End Sub
    '*******************************************************************************
    ' Name       : MountProfileList()
    ' Function   : プロファイル一覧をロードする
    ' Parameters : N/A
    ' Return     : N/A
    ' Comments   : プロファイル一覧は、フォーム間で共有するため、モジュール変数に格納する。
    '*******************************************************************************
    Friend Sub MountProfileList()
        ' Replaces the shared list outright; a form holding the old SortedList reference does not
        ' see the new one.
        ProfileList = TLC.GetProfileList()
    End Sub
    '*******************************************************************************
    ' Name       : AddFirstProfile()
    ' Function   : 最初のプロファイルを生成する
    ' Parameters : In  profileName -> プロファイル名
    '            : In  rootPath    -> 壁紙画像が入ったフォルダ
    '            : In  firstBoot   -> 初回起動のパス(True)、2回目以降の生成(False)
    ' Return     : 結果（True/False)
    ' Comments   : SetupWizardのコアな部分を移譲
    '              プロファイル名やRootFolder(画像ファイルの入ったフォルダの場所）が
    '              すでに存在する場合は、作成するプロファイル数に応じて変更する。
    '              ・プロファイルのインスタンス生成（その過程でプロファイル・一覧が作成）
    '              ・GlobalDataに既定のプロファイル名を登録
    '              ・ファイルシャッフル
    '                  プロファイルが持つ値のうちルートフォルダの指定がないときは、
    '                  ファイルシャッフル（プロファイル作成後でかつ一覧作成前に
    '                  ファイルの入ったフォルダを指定する必要がある）
    '*******************************************************************************
    Friend Function AddFirstProfile(ByVal profileName As String, ByVal rootPath As String, Optional ByVal firstBoot As Boolean = True) As Boolean
        ' Number of wallpapers found under rootPath; zero means the folder is unusable.
        Dim cCnt As Integer

        Try
            'プロファイルの生成 --> プロファイル一覧の生成
            TLC.ProfileName = profileName
            ' The existence check uses the name just assigned, so TLC already points at the new
            ' name even when it is rejected.
            If TLC.IsExistProfile() Then
                MsgBox("指定したプロファイル名は既に登録済みです", MsgBoxStyle.Exclamation, TWCLeoCore.VERSION_TEXT)
                Return False
            Else
                PD = TLC.SaveNewProfile(rootPath)
                ' On first boot the global record is created with this profile as its selection;
                ' later the existing record is kept, and is made with this name only if none
                ' exists.
                If firstBoot Then
                    'GlobalDataには、とりあえず初期設定で決定されたプロファイル名を指定し、
                    '保存しておく
                    GD = TLC.SaveNewGlobal(profileName)
                Else
                    GD = TLC.LoadGlobal()
                    If GD Is Nothing Then GD = TLC.SaveNewGlobal(profileName)
                End If
            End If

            'Created profile is not set a ListCount value yet. So there is nothing to create new wallpaper list.
            cCnt = TLC.CreateWallpaperList(PD.Basic.RootPath, True, PD.Basic.ShuffleList, PD.Basic.MaxWallpapers)
            ' e.g. a folder with no usable images gives cCnt = 0: the just-saved profile is
            ' deleted, and False makes the wizard ask again.
            If cCnt = 0 Then
                'リストが空の場合、画像が入ったフォルダは不適当
                TLC.DeleteProfile()
                MsgBox("指定したフォルダに、壁紙の候補にできる画像が見つかりませんでした", MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
                Return False
            End If
            ' Saving again stores the list size in the profile.
            PD.Basic.ListCount = cCnt
            TLC.SaveProfile(PD)
            Return True

        Catch ex As Exception
            MsgBox("プロファイルの作成に失敗しました", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, TWCLeoCore.VERSION_TEXT)
            ' A profile saved before the failure is removed, so the name can be used again.
            If TLC.ProfileName = profileName Then TLC.DeleteProfile()
            ' Both shared references are cleared so no half-created profile stays in use.
            PD = Nothing : GD = Nothing
            Return False
        End Try
    End Function
    '*******************************************************************************
    ' Name       : ProcessInitialWizard()
    ' Function   : 初回ウィザードの流れを制御
    ' Parameters : N/A
    ' Return     : 結果
    '*******************************************************************************
    Friend Function ProcessInitialWizard() As Boolean
        Dim frmFirst As frmWizFirst
        Dim frmProfName As frmWizProfileName
        Dim frmCont As frmWizContinue
        ' Default name offered on the first showing of the name form.
        Dim profileName As String = "マイプロファイル"

        Try
            frmFirst = New frmWizFirst
            ' Cancelling the first page ends setup with False, and Main then exits.
            If frmFirst.ShowDialog() = DialogResult.Cancel Then Return False

            'Setup wizard process begin
Retry:
            ' Reached again after every failed AddFirstProfile; the previous form is disposed and
            ' a new one opens with the last typed name, so the user keeps their entry.
            If Not frmProfName Is Nothing Then frmProfName.Dispose()
            frmProfName = New frmWizProfileName
            frmProfName.ProfileName = profileName
            If frmProfName.ShowDialog() = DialogResult.Cancel Then Return False
            profileName = frmProfName.ProfileName
            ' AddFirstProfile has already shown why it failed, so the loop just reopens the name
            ' form; only Cancel leaves it.
            If Not AddFirstProfile(frmProfName.ProfileName, frmProfName.RootPath) Then GoTo Retry

            frmCont = New frmWizContinue
            If frmCont.ShowDialog() = DialogResult.Cancel Then Return False

            Return True

        Catch ex As Exception
            ' After an error no Return runs, so the function yields False.
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
        Finally
            If Not frmFirst Is Nothing Then frmFirst.Dispose()
            If Not frmProfName Is Nothing Then frmProfName.Dispose()
            If Not frmCont Is Nothing Then frmCont.Dispose()
        End Try
    End Function
    '*******************************************************************************
    ' Name       : ProcessCreateWizard()
    ' Function   : プロファイル生成の流れを制御
    ' Parameters : N/A
    ' Return     : 結果
    '*******************************************************************************
    Friend Function ProcessCreateWizard() As Boolean
        Dim frmProfName As frmWizProfileName
        ' Starts empty, unlike the first-run default name.
        Dim profileName As String = ""
        ' AddFirstProfile moves TLC and PD onto the new profile; the profile being edited is put
        ' back at the end, whatever the outcome.
        Dim editName As String = TLC.ProfileName
        Dim editPD As ProfileData = PD

        Try
            'Setup wizard process begin
Retry:
            If Not frmProfName Is Nothing Then frmProfName.Dispose()
            frmProfName = New frmWizProfileName
            frmProfName.Text = "新規作成"
            frmProfName.ProfileName = profileName
            If frmProfName.ShowDialog() = DialogResult.Cancel Then Return False
            profileName = frmProfName.ProfileName
            ' Passing False for firstBoot keeps the existing global selection unless no global
            ' record exists yet.
            If Not AddFirstProfile(frmProfName.ProfileName, frmProfName.RootPath, False) Then GoTo Retry

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, TWCLeoCore.VERSION_TEXT)
        Finally
            ' Runs after Return True as well, so the new profile never stays as the one being
            ' edited.
            If Not frmProfName Is Nothing Then frmProfName.Dispose()
            TLC.ProfileName = editName
            PD = editPD
        End Try
    End Function
    '*******************************************************************************
    ' Name       : IsValidProfileName()
    ' Function   : プロファイル名に使用できない文字列が入っていないか
    ' Parameters : In text -> プロファイル名
    ' Return     : 結果
    ' Comments   : プロファイル名はフォルダとして作成されるため、以下の文字列
    '              は利用できない    \ / : * ? < > |
    '*******************************************************************************
    Friend Function IsValidProfileName(ByVal text As String) As Boolean
        ' e.g. My:Profile matches the colon and is rejected; an empty string matches nothing and
        ' passes, which leaves the emptiness check to the caller.
        Dim rgex As New System.Text.RegularExpressions.Regex("[\\\/\:\*\?\<\>\|]")
        Return Not rgex.IsMatch(text)
    End Function
End Module
