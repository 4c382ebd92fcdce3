' Settings dialog for two hotkeys, each made of Ctrl, Alt and Shift choices plus an F-key,
' together with an activation switch and a delay value. Loading reads the stored settings into the
' public fields and then copies those fields into the controls. Apply and OK first check that each
' hotkey has a modifier, then write the controls to storage, turn the hotkey on or off through
' frmCloseAllWindows, and read the settings back. Reading them back is what recomputes the derived
' modifier masks and key codes, so it must follow every save.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Friend Class frmHotkeys
	Inherits System.Windows.Forms.Form
	
	
	Public bMOdCcAlt As Boolean
	Public bMOdCcCtrl As Boolean
	Public bMOdCcShift As Boolean
	Public bMOdCawAlt As Boolean
	Public bMOdCawCtrl As Boolean
	Public bMOdCawShift As Boolean
	Public bMOdHotkeysActivated As Boolean
	
	
	Public svMOdCawHotKeyLetter As String
	Public svMOdCcHotKeyLetter As String
	''' <summary>
	''' Modifier bitmask for the Caw hotkey: Shift adds 1, Ctrl adds 2 and Alt adds 4, giving 0 to
	''' 7; intGMOdCcCtrlAltShift uses the same bits for the Cc hotkey.
	''' </summary>
	Public intGMOdCawCtrlAltShift As Short
	
	Public intMOdCawHotKeyLetter As Short
	Public intGMOdCcCtrlAltShift As Short
	
	Public intMOdCcHotKeyLetter As Short
	Public bMOdTryModifierAgain As Boolean
	
	Public intMOdDelayTime As Short
	''' <summary>
	''' IIf yields 1 or 0, which match the Checked and Unchecked CheckState values, so each box
	''' mirrors its Boolean field.
	''' </summary>
	Private Sub UpdateControlsFromGlobals()
		chkCcCtrl.CheckState = IIf(bMOdCcCtrl, 1, 0)
		chkCcAlt.CheckState = IIf(bMOdCcAlt, 1, 0)
		chkCcShift.CheckState = IIf(bMOdCcShift, 1, 0)
		chkCawCtrl.CheckState = IIf(bMOdCawCtrl, 1, 0)
		chkCawAlt.CheckState = IIf(bMOdCawAlt, 1, 0)
		chkCawShift.CheckState = IIf(bMOdCawShift, 1, 0)
		
		chkHotkeysActivated.CheckState = IIf(bMOdHotkeysActivated, 1, 0)
		cmbCawHotkeyLetter.Text = svMOdCawHotKeyLetter
		cmbCcHotkeyLetter.Text = svMOdCcHotKeyLetter
		
		txtDelay.Text = CStr(intMOdDelayTime)
		
	End Sub
	''' <summary>
	''' Each setting has a fallback: all modifiers on, activation off, F12 for Caw, F11 for Cc and
	''' 300 for the delay. The masks and key codes are derived only here, so they stay stale until
	''' this runs again.
	''' </summary>
	Sub RestoreGlobalsFromRegistry()
		bMOdCcCtrl = fktAllgModule.AppGetSettingBoolean("Settings", "CcCtrl", CStr(True))
		bMOdCcAlt = fktAllgModule.AppGetSettingBoolean("Settings", "CcAlt", CStr(True))
		bMOdCcShift = fktAllgModule.AppGetSettingBoolean("Settings", "CcShift", CStr(True))
		bMOdCawCtrl = fktAllgModule.AppGetSettingBoolean("Settings", "CawCtrl", CStr(True))
		bMOdCawAlt = fktAllgModule.AppGetSettingBoolean("Settings", "CawAlt", CStr(True))
		bMOdCawShift = fktAllgModule.AppGetSettingBoolean("Settings", "CawShift", CStr(True))
		
		' Stored text that is not a whole number from -32768 to 32767 falls back to the 300 default.
		If Not Short.TryParse(fktAllgModule.AppGetSettingString("Settings", "Delay", CStr(300)), intMOdDelayTime) Then intMOdDelayTime = 300
		
		bMOdHotkeysActivated = fktAllgModule.AppGetSettingBoolean("Settings", "HotkeysActivated", CStr(False))
		svMOdCawHotKeyLetter = fktAllgModule.AppGetSettingString("Settings", "CawHotKeyLetter", "F12")
		svMOdCcHotKeyLetter = fktAllgModule.AppGetSettingString("Settings", "CcHotKeyLetter", "F11")
		
		intGMOdCawCtrlAltShift = 0
		intGMOdCcCtrlAltShift = 0
		' Example: Ctrl and Shift checked without Alt gives 1 + 2 = 3; all three checked gives 7.
		intGMOdCawCtrlAltShift = IIf(bMOdCawShift, 1, 0) + IIf(bMOdCawCtrl, 2, 0) + IIf(bMOdCawAlt, 4, 0)
		intGMOdCcCtrlAltShift = IIf(bMOdCcShift, 1, 0) + IIf(bMOdCcCtrl, 2, 0) + IIf(bMOdCcAlt, 4, 0)
		' Letter text that is not F1 to F12 yields a code of 0.
		intMOdCawHotKeyLetter = ConvertFnTxtToCode(svMOdCawHotKeyLetter)
		intMOdCcHotKeyLetter = ConvertFnTxtToCode(svMOdCcHotKeyLetter)
	End Sub
	''' <summary>
	''' Check boxes are stored as the number of their CheckState rather than as True or False text.
	''' </summary>
	Private Sub SaveControlsInRegistry()
		Call fktAllgModule.AppSaveSetting("Settings", "CcCtrl", CStr(chkCcCtrl.CheckState))
		Call fktAllgModule.AppSaveSetting("Settings", "CcAlt", CStr(chkCcAlt.CheckState))
		Call fktAllgModule.AppSaveSetting("Settings", "CcShift", CStr(chkCcShift.CheckState))
		Call fktAllgModule.AppSaveSetting("Settings", "CawCtrl", CStr(chkCawCtrl.CheckState))
		Call fktAllgModule.AppSaveSetting("Settings", "CawAlt", CStr(chkCawAlt.CheckState))
		Call fktAllgModule.AppSaveSetting("Settings", "CawShift", CStr(chkCawShift.CheckState))
		
		
		Call fktAllgModule.AppSaveSetting("Settings", "HotkeysActivated", CStr(chkHotkeysActivated.CheckState))
		' Any nonzero CheckState converts to True here, so only Unchecked deactivates the hotkey.
		If chkHotkeysActivated.CheckState Then
			frmCloseAllWindows.ActivateHotkey()
		Else
			frmCloseAllWindows.DeActivateHotkey()
		End If
		
		Call fktAllgModule.AppSaveSetting("Settings", "CawHotKeyLetter", cmbCawHotkeyLetter.Text)
		Call fktAllgModule.AppSaveSetting("Settings", "CcHotKeyLetter", cmbCcHotkeyLetter.Text)
		
		' Text that is not a whole number from -32768 to 32767 is not saved, so the saved delay stays.
		If Short.TryParse(txtDelay.Text, Nothing) Then Call fktAllgModule.AppSaveSetting("Settings", "Delay", txtDelay.Text)
		
	End Sub
	
	''' <summary>
	''' Saves and reloads but leaves the dialog open; nothing is written if the user chose to fix
	''' the modifiers.
	''' </summary>
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Call CheckForNoneModifier()
		If Not bMOdTryModifierAgain Then
			Call SaveControlsInRegistry()
			Call RestoreGlobalsFromRegistry()
		End If
	End Sub
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Before validating, the user is offered the chance to switch activation on. The dialog closes
	''' only when the settings were saved.
	''' </summary>
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		If chkHotkeysActivated.CheckState <> System.Windows.Forms.CheckState.Checked Then
			Dim intMsgBoxReturn As Short = MsgBox(fktTranslation.Lang(50), MsgBoxStyle.YesNo)
			If intMsgBoxReturn = MsgBoxResult.Yes Then
				chkHotkeysActivated.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		Call CheckForNoneModifier()
		If Not bMOdTryModifierAgain Then
			Call SaveControlsInRegistry()
			Call RestoreGlobalsFromRegistry()
			Me.Close()
		End If
	End Sub
	
	Private Sub cmdTextHotKeys_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTextHotKeys.Click
		frmTextHotKeys.ShowDialog()
	End Sub
	''' <summary>
	''' Captions come from the translation table by number. Settings must be loaded before the
	''' controls are filled, because UpdateControlsFromGlobals only copies the fields.
	''' </summary>
	Private Sub frmHotkeys_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = fktTranslation.Lang(10)
		lblCloseAllWin.Text = fktTranslation.Lang(11)
		lblCleanClipboard.Text = fktTranslation.Lang(12)
		lblCTRL.Text = fktTranslation.Lang(13)
		lblAlt.Text = fktTranslation.Lang(14)
		lblShift.Text = fktTranslation.Lang(15)
		cmdOk.Text = fktTranslation.Lang(16)
		cmdCancel.Text = fktTranslation.Lang(17)
		cmdApply.Text = fktTranslation.Lang(18)
		chkHotkeysActivated.Text = fktTranslation.Lang(19)
		cmdTextHotKeys.Text = fktTranslation.Lang(49)
		lblDelayTime.Text = fktTranslation.Lang(51)
        Call RestoreGlobalsFromRegistry()
		
		Call UpdateControlsFromGlobals()
	End Sub
	
	''' <summary>
	''' Maps "F1" to "F12" onto the consecutive Windows virtual-key codes 112 to 123; for example,
	''' "F11" gives 122. The argument is only read.
	''' </summary>
	Public Function ConvertFnTxtToCode(ByRef p_FnText As String) As Short
		Dim intFKey As Short
		
		Select Case p_FnText
			Case "F1"
				intFKey = 112
			Case "F2"
				intFKey = 113
			Case "F3"
				intFKey = 114
			Case	"F4"
				intFKey = 115
			Case	"F5"
				intFKey = 116
			Case	"F6"
				intFKey = 117
			Case	"F7"
				intFKey = 118
			Case	"F8"
				intFKey = 119
			Case	"F9"
				intFKey = 120
			Case	"F10"
				intFKey = 121
			Case	"F11"
				intFKey = 122
			Case	"F12"
				intFKey = 123
			' Any other text, including an empty combo box, stops at the assertion in debug builds
			' and returns the Short default of 0.
			Case Else
				System.Diagnostics.Debug.Assert(False, "")
				
		End Select
		
		ConvertFnTxtToCode = intFKey
	End Function
	
	' * subty *****************************************************************************************************************
	' * Name     : frmHotkeys::CheckForNoneModifier
	' * Typ      : Sub
	' * Subject  :
	' *        Tests weather at least one modifier(Ctrl, Shift, Alt) key is selected.
	' *************************************************************************************************************************
	Public Sub CheckForNoneModifier()
		' Reset on every call so that a refusal from an earlier click does not block this one.
		bMOdTryModifierAgain = False 'only when user wants too
		Dim ok
		' And binds tighter than Or, so the prompt appears when either hotkey has all three
		' modifiers unchecked. For example, Caw with none checked and Cc with Ctrl checked still
		' prompts.
		If chkCawCtrl.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCawAlt.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCawShift.CheckState = System.Windows.Forms.CheckState.Unchecked Or (chkCcCtrl.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCcAlt.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCcShift.CheckState = System.Windows.Forms.CheckState.Unchecked) Then 
			
			' No is the default button. Answering No sets the flag so callers skip saving, while
			' Yes lets the save go ahead without modifiers.
			ok = MsgBox(fktTranslation.Lang(20), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo)
			If ok = MsgBoxResult.No Then
				bMOdTryModifierAgain = True
			End If
			
		End If
	End Sub
	
End Class
