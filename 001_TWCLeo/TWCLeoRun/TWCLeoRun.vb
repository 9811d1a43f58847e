Imports Pririnex.TWCLeo

''' <summary>
''' TWCLeo壁紙切替 (TWCLeoRun.exe): 採用中プロファイルの次の壁紙に切り替える。
''' 手動、またはタスクスケジューラから起動する。切替間隔と一時停止に従う。
''' </summary>
Public Module TWCLeoRun

    ''' <summary>
    ''' Gives the process exit code: 0 when a switch ran or nothing was due, and 1 when the profile
    ''' is incomplete or the switch reported an error, with the message written to standard error.
    ''' </summary>
    Public Function Main() As Integer
        Dim core As New TWCLeoCore
        Dim exec As TWCLeoExec

        Try
            Dim GD As GlobalData = core.LoadGlobal
            ' No global data, no adopted profile, or switching paused: nothing switches.
            If (GD Is Nothing) OrElse (GD.SelectedProfileName = "") OrElse GD.Pause Then
                Return 0
            End If
            ' The core must carry the adopted profile's name before LoadProfile can read that
            ' profile.
            core.ProfileName = GD.SelectedProfileName
            Dim profile As ProfileData = core.LoadProfile
            If (profile Is Nothing) OrElse (profile.Basic.ListCount <= 0) Then
                Console.Error.WriteLine("設定が不完全です。壁紙設定を完了してください")
                Return 1
            End If
            ' The exec object is made only after every check has passed, so the Finally block
            ' tests it for Nothing, while the core is disposed on every path.
            exec = New TWCLeoExec(core, profile)
            exec.RunWallpaperMode(Types.RunMode.NormalNext)
            If exec.LastError.IsError Then
                Console.Error.WriteLine(exec.LastError.ErrorMsg & " " & exec.LastError.ErrorPos)
                Return 1
            End If
            Return 0
        Finally
            If (Not exec Is Nothing) Then
                exec.Dispose()
            End If
            core.Dispose()
        End Try
    End Function

End Module
