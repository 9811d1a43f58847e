' Lists the forms the program can switch to, with QuitProgram as zero.
Option Explicit On 
Option Strict On

Public Class Constants
	Public Enum FormType
		QuitProgram = 0
		ProfileSelector
		ProfileEditor
		PropertyEditor
		PropertyExplorer
		Player
	End Enum
End Class
