' Base form that routes moves to other forms through Main and tells Main to quit the program when
' it closes without a pending move.
Option Explicit On 
Option Strict On

Public Class FormBase

	Public BootParams As New System.Collections.Hashtable

	Private _gotoNext As Boolean = False

	Public Sub New()
		MyBase.New()

		InitializeComponent()

	End Sub

	''' <summary>
	''' Passes the target form, its optional parameters and the dispose and show-only flags straight
	''' to Main.GotoSubForm and returns the form it gives back.
	''' </summary>
	Protected Function GotoSubForm( _
			ByVal nextForm As Constants.FormType, _
			Optional ByVal params As System.Collections.Hashtable = Nothing, _
			Optional ByVal bDispose As Boolean = True, _
			Optional ByVal showOnly As Boolean = False) As FormBase
		Return Main.GotoSubForm(nextForm, params, bDispose, showOnly)
	End Function

	Private Sub FormBase_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' When _gotoNext is False, closing this form ends the program through Main with
		' QuitProgram.
		If Not _gotoNext Then
			Main.NextProgram(Constants.FormType.QuitProgram, Nothing)
		End If
	End Sub
End Class
