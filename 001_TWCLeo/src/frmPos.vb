Option Explicit On
Option Strict On

''' <summary>
''' 切り取り位置の選択 (3x3 の升目、左から右、上から下の順に CutPos 0～8)
''' </summary>
Public Class frmPos

	''' <summary>
	''' Indexed by CutPos in row-major order over the 3x3 grid, so 4 is the centre and 8 the bottom
	''' right.
	''' </summary>
	Private Shared ReadOnly _posText() As String = {"左上", "上", "右上", "左", "中央", "右", "左下", "下", "右下"}

	Public CurrentPosText As String

	Public Sub New()
		MyBase.New()

		InitializeComponent()

	End Sub

	''' <summary>CutPos からボタン表示文字列を取得 (範囲外は左上)</summary>
	Public Shared Function GetText(ByVal index As Integer) As String
		' Out-of-range values fall back to 0, so GetText(9) and GetText(-1) give the same text as
		' GetText(0).
		If index < 0 OrElse index > 8 Then index = 0
		Return _posText(index)
	End Function

	''' <summary>ボタン表示文字列から CutPos を取得 (不明なら左上)</summary>
	Public Shared Function GetIndex(ByVal text As String) As Integer
		' The reverse of GetText; any text missing from the table, Nothing included, maps to 0.
		Dim index As Integer = Array.IndexOf(_posText, text)
		If index < 0 Then index = 0
		Return index
	End Function

	Private Sub frmPos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Focuses the button that matches CurrentPosText, so the caller must set that text before
		' the form loads.
		Me.ActiveControl = cmdPos(GetIndex(CurrentPosText))
	End Sub

	Private Sub cmdPos_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		' The result is the clicked button's text rather than its index; setting DialogResult
		' closes the form when it was shown modally.
		CurrentPosText = DirectCast(sender, Button).Text
		Me.DialogResult = DialogResult.OK
	End Sub
End Class
