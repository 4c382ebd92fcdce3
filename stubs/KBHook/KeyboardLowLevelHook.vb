' Stand-in for the outside KBHook library (a system-wide low-level keyboard hook), which these
' machines lack. It raises KeyDown on the UI thread for key presses anywhere on the X display,
' with the key code and the Shift, Ctrl and Alt modifiers held at the time. The presses are
' recorded by the native user32 stand-in (stubs/user32) and fetched here by a WinForms timer.
Option Strict Off
Option Explicit On

Public Class KeyboardLowLevelHook

	Public Event KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

	''' <summary>
	''' Next recorded key press as a Keys value (key code Or modifiers), or 0 when none waits.
	''' </summary>
	Private Declare Function KBHookNextKey Lib "user32.dll" () As Integer

	Private WithEvents tmrPoll As New Timer

	Public Sub New()
		tmrPoll.Interval = 20
		tmrPoll.Enabled = True
	End Sub

	Private Sub tmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPoll.Tick
		Dim intKey As Integer = KBHookNextKey()
		Do While intKey <> 0
			RaiseEvent KeyDown(Me, New KeyEventArgs(CType(intKey, Keys)))
			intKey = KBHookNextKey()
		Loop
	End Sub
End Class
