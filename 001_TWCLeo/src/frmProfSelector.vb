' Shows the stored profiles in a list and lets the user adopt one as the default, open one for
' editing, or create, duplicate, rename and delete profiles. RefreshList rebuilds the list from
' ProfileList and then calls SetGUIStatus, which runs again on every selection change to keep the
' buttons in step. Shared state includes GD.SelectedProfileName (the default profile),
' BootParams("EditProfile") (the profile being edited), TLC.ProfileName and PD. The default and
' the edited profile are treated as in use and cannot be deleted. When BootParams holds
' "ProfileSelectMode", the form runs in select-only mode.
Option Strict On
Imports Pririnex.TWCLeo.TWCLeoCore
Imports Util = Pririnex.TWCLeo.Share

Public Class frmProfSelector
    Inherits FormBase

    Private _profs As SortedList
    Private _gotoNext As Boolean = False
    ''' <summary>
    ''' Set once in the Load handler, before the first RefreshList, so the first SetGUIStatus call
    ''' already sees the mode.
    ''' </summary>
    Private _selectOnly As Boolean = False

    ''' <summary>
    ''' A profile counts as in use, and so cannot be deleted, when it is the adopted default or the
    ''' one named in BootParams("EditProfile").
    ''' </summary>
    Private Function IsDeletable(ByVal item As String) As Boolean
        If item = Main.GD.SelectedProfileName Then
            Return False
        ElseIf item = BootParams("EditProfile").ToString Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' In select-only mode with a selection, only Adopt is enabled and the other buttons keep their
    ''' state; with no selection, every button but New is disabled.
    ''' </summary>
    Private Sub SetGUIStatus()
        ' SelectedIndex is -1 when no row is selected, so b is True only while a profile is
        ' highlighted.
        Dim b As Boolean = (Me.lstMain.SelectedIndex <> -1)
        If _selectOnly Then
            If b Then
                Me.cmdDecide.Enabled = b
                Return
            End If
        End If

        Me.cmdDecide.Enabled = b
        Me.cmdEdit.Enabled = b
        Me.cmdNew.Enabled = True
        Me.cmdDup.Enabled = b

        Me.cmdRename.Enabled = b
        Me.cmdDelete.Enabled = b
        ' Even with a selection, Delete stays disabled for an in-use profile; cmdDelete_Click
        ' checks this again before deleting.
        If b Then
            If Not IsDeletable(Me.lstMain.SelectedItem.ToString) Then
                Me.cmdDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch: it remounts ProfileList and adds the main filename of each
    ''' key. It reselects the profile being edited, then updates the buttons.
    ''' </summary>
    Private Sub RefreshList()
        Me.lstMain.Items.Clear()
        MountProfileList()
        Dim filename As String
        Dim mainName As String
        For Each filename In ProfileList.Keys
            mainName = Util.GetMainFilename(filename)
            Me.lstMain.Items.Add(mainName)
            ' Contains is checked first, so a missing EditProfile entry simply skips the
            ' preselection.
            If BootParams.Contains("EditProfile") AndAlso BootParams("EditProfile").ToString = mainName Then
                Me.lstMain.SelectedItem = mainName
            End If
        Next
        Me.SetGUIStatus()
    End Sub

    ''' <summary>
    ''' Asks for names until one can be saved. An empty answer (including Cancel) stops the loop, an
    ''' existing name asks again, and a save that throws asks again.
    ''' </summary>
    Private Sub AddProc()
        Dim nm As String
        Do
            nm = InputBox("作成するプロファイル名を入力してください", "プロファイルの新規作成", "", Me.Left, Me.Top)
            If nm = "" Then
                Return
            End If
            ' IsExistProfile takes no argument here, so TLC.ProfileName must be set before the
            ' check.
            TLC.ProfileName = nm
            If TLC.IsExistProfile Then
                MsgBox("このプロファイルは既に存在しています", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, VERSION_TEXT)
                Continue Do
            End If
            Try
                TLC.SaveNewProfile(nm)
                MountProfileList()
                RefreshList()
            Catch e As Exception
                MsgBox("プロファイルが作成できません。ファイル名として使用できない文字が含まれている可能性があります", MsgBoxStyle.OKOnly Or MsgBoxStyle.Critical, VERSION_TEXT)
                Continue Do
            End Try
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' LoadProfile takes no name, so TLC.ProfileName must be set first. Changed = True records that
    ''' a profile was loaded into PD before the form closes.
    ''' </summary>
    Private Sub EditProc()
        TLC.ProfileName = CStr(Me.lstMain.SelectedItem)
        PD = TLC.LoadProfile
        Changed = True
        Me.Close()
    End Sub

    Private Sub frmProfSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If BootParams.Contains("ProfileSelectMode") Then
            _selectOnly = True
        End If
        RefreshList()
    End Sub

    Private Sub lstMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMain.DoubleClick
        ' A double-click on empty list space leaves SelectedIndex at -1, and EditProc would
        ' otherwise run with no item.
        If Me.lstMain.SelectedIndex = -1 Then
            Return
        End If
        Me.EditProc()
    End Sub

    Private Sub frmProfSelector_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    Private Sub lstMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMain.SelectedIndexChanged
        Me.SetGUIStatus()
    End Sub

    Private Sub cmdDecide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDecide.Click
        ' The choice is written out through SaveGlobal right away, so it persists beyond this
        ' form.
        GD.SelectedProfileName = CStr(Me.lstMain.SelectedItem)
        TLC.SaveGlobal(GD)
        MsgBox("「" & GD.SelectedProfileName & "」を既定のプロファイルとして採用しました", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, VERSION_TEXT)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Me.EditProc()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' The list is rebuilt only when the wizard reports success.
        If ProcessCreateWizard() Then
            RefreshList()
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim item As String = CStr(Me.lstMain.SelectedItem)
        ' This repeats the button-state rule in case the handler runs while an in-use profile is
        ' selected.
        If Not IsDeletable(item) Then
            MsgBox("このプロファイルは使用中です。削除できません", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, VERSION_TEXT)
            Return
        End If
        If MsgBox("削除します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, VERSION_TEXT) <> MsgBoxResult.Yes Then
            Return
        End If
        DeleteProfileSet(item)
        Me.RefreshList()
    End Sub

    Private Sub cmdRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRename.Click
        Dim orgName As String = CStr(Me.lstMain.SelectedItem)
        Dim newName As String
        ' The loop ends only with a valid, unused name; an empty answer cancels the rename.
        Do
            newName = InputBox("新しいプロファイル名を入力してください", VERSION_TEXT)
            If newName = "" Then
                Return
            End If
            If Not Main.IsValidProfileName(newName) Then
                MsgBox("プロファイル名には、ファイル名として利用できない次の文字は使えません　\ / : * ? < > |", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, VERSION_TEXT)
                Continue Do
            End If
            If Not TLC.IsExistProfile(newName) Then
                Exit Do
            End If
            MsgBox("この名前のプロファイルはすでに存在しています", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, VERSION_TEXT)
        Loop

        ' Renaming an in-use profile changes what GD or the editor refers to, so Changed is set.
        If Not IsDeletable(orgName) Then
            Changed = True
        End If
        ' A rename is a copy followed by a delete. Copying first keeps the data if the copy fails.
        TLC.CopyProfileSet(orgName, newName)
        DeleteProfileSet(orgName)
        If GD.SelectedProfileName = orgName Then
            GD.SelectedProfileName = newName
            TLC.SaveGlobal(GD)
        End If
        ' When the edited profile is renamed, BootParams, TLC.ProfileName and PD are all moved to
        ' the new name so that later saves go to it.
        If BootParams("EditProfile").ToString = orgName Then
            BootParams("EditProfile") = newName
            TLC.ProfileName = newName
            PD = TLC.LoadProfile
        End If
        Me.RefreshList()
    End Sub

    Private Sub cmdDup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDup.Click
        Dim orgName As String = CStr(Me.lstMain.SelectedItem)
        Dim newName As String
        Do
            newName = InputBox("新しいプロファイル名を入力してください", VERSION_TEXT, "")
            If newName = "" Then
                Return
            End If
            If Not Main.IsValidProfileName(newName) Then
                MsgBox("プロファイル名には、ファイル名として利用できない次の文字は使えません　\ / : * ? < > |", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, VERSION_TEXT)
                Continue Do
            End If
            If Not TLC.IsExistProfile(newName) Then
                Exit Do
            End If
            MsgBox("この名前のプロファイルはすでに存在しています", MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, VERSION_TEXT)
        Loop
        ' The original stays in place; only a new set under newName is added.
        TLC.CopyProfileSet(orgName, newName)
        Me.RefreshList()
    End Sub

End Class
