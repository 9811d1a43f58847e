''' <summary>
''' Collects a profile name and a wallpaper folder for the setup wizards. The caller sets
''' ProfileName before ShowDialog, and Load copies it into the name box. SetGUIStatus enables Next
''' only when the name holds no forbidden character and both boxes are filled. Next copies both
''' values back into the public fields and closes with OK, which the caller reads after ShowDialog
''' returns. The folder box gets its text only from the browse button.
''' </summary>
Public Class frmWizProfileName

    Public ProfileName As String
    Public RootPath As String

    ''' <summary>
    ''' Stays True until Load has filled the name box, so the TextChanged raised by that assignment
    ''' does not run SetGUIStatus early.
    ''' </summary>
    Private _prepare As Boolean = True

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "-- 主要プロシージャ・関数 -- "
    Private Sub SetGUIStatus()
        ' Validity is checked first; an invalid name disables Next even when both boxes are
        ' filled.
        If _prepare Then Exit Sub

        If Not Main.IsValidProfileName(Me.txtMyProfile.Text) Then
            Me.ErrorProvider1.SetError(Me.txtMyProfile, "プロファイル名には、ファイル名として利用できない次の文字は使えません　\ / : * ? < > |")
            Me.cmdNext.Enabled = False
            Exit Sub
        Else
            Me.ErrorProvider1.SetError(Me.txtMyProfile, "")
        End If

        If Me.txtMyProfile.Text.Length <> 0 AndAlso Me.txtPath.Text.Length <> 0 Then
            Me.cmdNext.Enabled = True
        Else
            Me.cmdNext.Enabled = False
        End If
    End Sub

#End Region

#Region "-- フォーム・コントロールイベント処理プロシージャ -- "
    Private Sub frmWizProfileName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblNote.Text = "いずれも後で変更することができます。" & vbLf & _
            "プロファイルとは、壁紙表示に関する各種設定を保存・管理する単位です。" & vbLf & _
            "複数のプロファイルを作成して使い分けることができます。"
        Me.txtMyProfile.Text = Me.ProfileName
        _prepare = False
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        ' The browser opens at the current path, and its result is not checked, so cancelling
        ' copies back the path it was given.
        Me.fbDialog.SelectedPath = Me.txtPath.Text
        Me.fbDialog.ShowNewFolderButton = False
        Me.fbDialog.Description = "壁紙にしたい画像が含まれるフォルダを選択してください。"
        Me.fbDialog.ShowDialog(Me)
        Me.txtPath.Text = Me.fbDialog.SelectedPath

        ' Ensures a trailing backslash, e.g. C:\Pics becomes C:\Pics\, while C:\ is left as it is.
        If Me.txtPath.Text.Length > 0 AndAlso Not Me.txtPath.Text.Substring(Me.txtPath.Text.Length - 1).Equals("\") Then
            Me.txtPath.Text &= "\"
        End If
        Call SetGUIStatus()
    End Sub
    Private Sub txtMyProfile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMyProfile.TextChanged
        Call SetGUIStatus()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Me.ProfileName = Me.txtMyProfile.Text
        Me.RootPath = Me.txtPath.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
