' Shows the author details held in AD, and opens the web address or mail address in the system's
' default handler when their links are clicked.
Option Explicit On 
Option Strict On

Imports Pririnex.TWCLeo

Public Class frmAuthor

	Public AD As AuthorData

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化処理を追加してください

	End Sub

	Private Sub frmAuthor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' AD must be set before the form loads; if it is Nothing, the controls keep their designer
		' text.
		If AD Is Nothing Then
			Exit Sub
		End If

		lblAuthor.Text = AD.Author
		lnkUrl.Text = AD.Url
		lnkMailto.Text = AD.MailTo
		txtComment.Text = AD.Comment
	End Sub

	Private Sub lnkUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUrl.LinkClicked
		If lnkUrl.Text = "" Then
			Exit Sub
		End If

		' Any failure to launch a handler is swallowed, so a click never raises an error.
		Try
			System.Diagnostics.Process.Start(lnkUrl.Text)
		Catch ex As Exception
		End Try
	End Sub

	Private Sub lnkMailto_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMailto.LinkClicked
		If lnkMailto.Text = "" Then
			Exit Sub
		End If

		Try
			' Prefixing mailto: lets the shell open the default mail client for the address.
			System.Diagnostics.Process.Start("mailto:" & lnkMailto.Text)
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Me.Close()
	End Sub
End Class
