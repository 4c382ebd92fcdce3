Option Strict Off
Option Explicit On

Module fktAllgModule
	
	'----------------------------------------------------------------------------------------
	' Program settings, kept under APP_REG_NAME
	'----------------------------------------------------------------------------------------
	Public Function AppGetSettingString(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
		AppGetSettingString = GetSetting(APP_REG_NAME, Section, Key, DefaultValue)
	End Function
	
	''' <summary>
	''' Booleans are stored as "1"/"0" (CheckState) or as text, such as "True" or the German "Wahr".
	''' </summary>
	Public Function AppGetSettingBoolean(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As Boolean
		Dim svValue As String
		svValue = UCase(Trim(GetSetting(APP_REG_NAME, Section, Key, DefaultValue)))
		AppGetSettingBoolean = Val(svValue) <> 0 Or svValue = "TRUE" Or svValue = "WAHR"
	End Function
	
	Public Sub AppSaveSetting(ByVal Section As String, ByVal Key As String, ByVal Setting As String)
		SaveSetting(APP_REG_NAME, Section, Key, Setting)
	End Sub
	
	'----------------------------------------------------------------------------------------
	' Registry values under HKEY_CURRENT_USER
	'----------------------------------------------------------------------------------------
	Public Function ImaGetRegistryLocalSTR(ByVal KeyName As String, ByVal ValueName As String, ByVal DefaultValue As String) As String
		Dim regKey As Microsoft.Win32.RegistryKey
		ImaGetRegistryLocalSTR = DefaultValue
		regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
		If Not regKey Is Nothing Then
			ImaGetRegistryLocalSTR = CStr(regKey.GetValue(ValueName, DefaultValue))
			regKey.Close()
		End If
	End Function
	
	Public Sub ImaCreateNewKey(ByVal KeyName As String, ByVal lPredefinedKey As Integer)
		Microsoft.Win32.RegistryKey.OpenBaseKey(CType(lPredefinedKey, Microsoft.Win32.RegistryHive), Microsoft.Win32.RegistryView.Default).CreateSubKey(KeyName).Close()
	End Sub
	
	''' <summary>
	''' Writes a REG_SZ value into an existing key; the key is made first with ImaCreateNewKey.
	''' </summary>
	Public Sub ImaSetRegistryLocal(ByVal KeyName As String, ByVal ValueName As String, ByVal Value As String)
		Dim regKey As Microsoft.Win32.RegistryKey
		regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
		If Not regKey Is Nothing Then
			regKey.SetValue(ValueName, Value)
			regKey.Close()
		End If
	End Sub
	
	'----------------------------------------------------------------------------------------
	' Windows filter: one window title per line, with the wildcards of Like (* ? # [ ]).
	' Lines starting with ; are comments, and a line INVERSE closes only the listed windows.
	'----------------------------------------------------------------------------------------
	Public Sub WindowsFilterRead()
		Dim file1 As System.IO.StreamReader
		Dim svLine As String
		Dim svFileName As String
		
		nGLObWindowsFilterLines = 0
		bGLObInverse = False
		svFileName = svGLObPathAppData & "\WindowsFilter.txt"
		If Not FileExist(svFileName) Then Exit Sub
		
		file1 = New System.IO.StreamReader(svFileName, System.Text.Encoding.Default)
		Do While file1.Peek() >= 0
			svLine = Trim(file1.ReadLine())
			If UCase(svLine) = "INVERSE" Then
				bGLObInverse = True
			ElseIf svLine <> "" And Left(svLine, 1) <> ";" And nGLObWindowsFilterLines < UBound(arrGLObFilterArray) Then
				nGLObWindowsFilterLines = nGLObWindowsFilterLines + 1
				arrGLObFilterArray(nGLObWindowsFilterLines) = svLine
			End If
		Loop
		file1.Close()
	End Sub
	
	Public Function IsNameInWindowsFilter(ByVal svWindowTitle As String) As Boolean
		Dim intLoop As Short
		For intLoop = 1 To nGLObWindowsFilterLines
			If UCase(Trim(svWindowTitle)) Like UCase(arrGLObFilterArray(intLoop)) Then
				Return True
			End If
		Next intLoop
		Return False
	End Function
	
	Public Function IsToolWindow(ByVal hwnd As Integer, ByVal svWindowTitle As String) As Boolean
		IsToolWindow = (GetWindowLong(hwnd, GWL_EXSTYLE) And WS_EX_TOOLWINDOW) <> 0
	End Function
	
	'----------------------------------------------------------------------------------------
	' Files
	'----------------------------------------------------------------------------------------
	Public Sub OpenFileInNotepad(ByVal svFileName As String)
		Shell("notepad """ & svFileName & """", AppWinStyle.NormalFocus)
	End Sub
	
	Public Function FileExist(ByVal svFileName As String) As Boolean
		FileExist = System.IO.File.Exists(svFileName)
	End Function
	
	''' <summary>
	''' Waits without freezing the forms: pending messages are processed after the sleep.
	''' </summary>
	Public Sub MySleep(ByVal intMilliseconds As Integer)
		Sleep(intMilliseconds)
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	'----------------------------------------------------------------------------------------
	' Types text in the SendKeys syntax: {x} types x, {NAME} a named key, ~ is Enter, and
	' + ^ % hold Shift, Ctrl or Alt for the next key. An unknown {NAME} raises error 5.
	'----------------------------------------------------------------------------------------
	Public Sub SendKeysEx(ByVal svText As String, ByRef bSuccess As Boolean)
		Dim intPos As Integer
		Dim intEnd As Integer
		Dim intModifiers As Integer
		Dim svChar As String
		
		bSuccess = False
		intPos = 1
		Do While intPos <= Len(svText)
			svChar = Mid(svText, intPos, 1)
			If svChar = "{" Then
				' "{}}" types a closing brace, so the search for the end starts one further on.
				intEnd = InStr(intPos + 2, svText, "}")
				If intEnd = 0 Then Err.Raise(5, , "Missing } in " & svText)
				svChar = Mid(svText, intPos + 1, intEnd - intPos - 1)
				If Len(svChar) = 1 Then
					TypeKey(TextKeyCode(svChar), intModifiers)
				Else
					TypeKey(NamedKeyCode(svChar), intModifiers)
				End If
				intModifiers = 0
				intPos = intEnd
			ElseIf svChar = "+" Then
				intModifiers = intModifiers Or 1
			ElseIf svChar = "^" Then
				intModifiers = intModifiers Or 2
			ElseIf svChar = "%" Then
				intModifiers = intModifiers Or 4
			ElseIf svChar = "~" Then
				TypeKey(VK_RETURN, intModifiers)
				intModifiers = 0
			Else
				TypeKey(TextKeyCode(svChar), intModifiers)
				intModifiers = 0
			End If
			intPos = intPos + 1
		Loop
		bSuccess = True
	End Sub
	
	''' <summary>
	''' VkKeyScan result for one character: the key code plus 256 for Shift, 512 for Ctrl and
	''' 1024 for Alt.
	''' </summary>
	Private Function TextKeyCode(ByVal svChar As String) As Integer
		Dim intScan As Short
		intScan = VkKeyScan(CByte(AscW(svChar)))
		If intScan = -1 Then Err.Raise(5, , "No key types " & svChar)
		TextKeyCode = intScan
	End Function
	
	Private Function NamedKeyCode(ByVal svName As String) As Integer
		Select Case UCase(svName)
			Case "ENTER"
				NamedKeyCode = VK_RETURN
			Case "TAB"
				NamedKeyCode = 9
			Case "BACKSPACE", "BS", "BKSP"
				NamedKeyCode = 8
			Case "ESC", "ESCAPE"
				NamedKeyCode = 27
			Case "PGUP"
				NamedKeyCode = 33
			Case "PGDN"
				NamedKeyCode = 34
			Case "END"
				NamedKeyCode = 35
			Case "HOME"
				NamedKeyCode = 36
			Case "LEFT"
				NamedKeyCode = 37
			Case "UP"
				NamedKeyCode = 38
			Case "RIGHT"
				NamedKeyCode = 39
			Case "DOWN"
				NamedKeyCode = 40
			Case "INSERT", "INS"
				NamedKeyCode = 45
			Case "DELETE", "DEL"
				NamedKeyCode = 46
			Case "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"
				NamedKeyCode = 111 + CInt(Mid(svName, 2))
			Case Else
				Err.Raise(5, , "Unknown key {" & svName & "}")
		End Select
	End Function
	
	''' <summary>
	''' Presses the modifiers (bits 1 Shift, 2 Ctrl, 4 Alt, also taken from the high byte of
	''' intKeyCode), then the key, and releases them in reverse order.
	''' </summary>
	Private Sub TypeKey(ByVal intKeyCode As Integer, ByVal intModifiers As Integer)
		Dim arrModifierKeys() As Byte = {VK_SHIFT, VK_CONTROL, VK_MENU}
		Dim intLoop As Integer
		Dim bytKey As Byte
		
		intModifiers = intModifiers Or (intKeyCode \ 256)
		bytKey = intKeyCode And 255
		For intLoop = 0 To 2
			If intModifiers And (2 ^ intLoop) Then keybd_event(arrModifierKeys(intLoop), MapVirtualKey(arrModifierKeys(intLoop), 0), 0, 0)
		Next intLoop
		keybd_event(bytKey, MapVirtualKey(bytKey, 0), 0, 0)
		keybd_event(bytKey, MapVirtualKey(bytKey, 0), KEYEVENTF_KEYUP, 0)
		For intLoop = 2 To 0 Step -1
			If intModifiers And (2 ^ intLoop) Then keybd_event(arrModifierKeys(intLoop), MapVirtualKey(arrModifierKeys(intLoop), 0), KEYEVENTF_KEYUP, 0)
		Next intLoop
	End Sub
End Module
