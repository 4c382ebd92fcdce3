' Drives the program's real forms and module functions on one STA thread, on the X display and
' against live processes. Private helpers start xclock windows, write the filter file, press keys
' through keybd_event and pump messages until a condition holds or time runs out. The setup shows
' the main form and waits for it to hide to the tray; every test then works through that same
' form, its menu handlers and the shared globals, and the teardown calls the exit handler. Tests
' that change the filter file or the default tray function set them back before they end.
Option Strict Off
Option Explicit On

Imports System.Reflection

' Runs the program's own forms on one STA thread, on the X display that xvfb-run provides, with
' the native stand-in and stubs/ on PATH (see the README's test command).
<TestFixture, SingleThreaded, Apartment(System.Threading.ApartmentState.STA)>
Public Class CloseAllWindowsTests

	Private Shared Function Forms() As Global.CloseAllWindows.My.MyProject.MyForms
		Return Global.CloseAllWindows.My.MyProject.Forms
	End Function

	''' <summary>
	''' The single main form instance that every test shares through the My.Forms collection.
	''' </summary>
	Private Shared Function Main() As frmCloseAllWindows
		Return Forms.frmCloseAllWindows
	End Function

	Private Shared Sub Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
		' Uses reflection so that private event handlers such as the tray's MouseUp can be called
		' directly.
		target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
	End Sub

	Private Shared Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
		Dim until As Date = Now.AddSeconds(seconds)
		' Sleeps 20 ms between DoEvents calls, so a 10 second limit allows about 500 polls; the
		' condition is tested once more after the loop, so a success on the last poll still
		' counts.
		Do Until condition() Or Now > until
			Application.DoEvents()
			System.Threading.Thread.Sleep(20)
		Loop
		Return condition()
	End Function

	Private Shared Function WindowShown(ByVal title As String) As Boolean
		Dim found As Boolean
		EnumWindows(Function(h As IntPtr, l As Integer)
			            ' The buffer holds one extra character for the terminating null, and that
			            ' character is cut off again before the exact title is compared.
			            Dim s As String = Space(GetWindowTextLength(h) + 1)
			            GetWindowText(CInt(h), s, Len(s))
			            If Left(s, Len(s) - 1) = title And IsWindowVisible(CInt(h)) <> 0 Then found = True
			            ' Returning 1 lets EnumWindows go on to the next window, so every visible
			            ' window with that title is checked.
			            Return 1
		            End Function, 0)
		Return found
	End Function

	Private Shared Function StartClock(ByVal title As String) As Process
		StartClock = Process.Start("xclock", "-title " & title)
		' Fails the test at once if the window never appears, so later asserts never run against a
		' missing window.
		Assert.That(Pump(Function() WindowShown(title)), title & " did not show")
	End Function

	Private Shared Sub WriteFilter(ByVal ParamArray lines() As String)
		IO.File.WriteAllLines(svGLObPathAppData & "\WindowsFilter.txt", lines)
	End Sub

	Private Shared Sub ClickTray()
		Run(Main, "NotifyIconCAW_MouseUp", Main.NotifyIconCAW, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
	End Sub

	Private Shared Sub Press(ByVal ParamArray keys() As Byte)
		For Each key As Byte In keys
			' Presses the keys in the order given and releases them in reverse, as a person holds
			' modifiers; Array.Reverse changes the ParamArray array itself.
			keybd_event(key, 0, 0, 0)
		Next
		Array.Reverse(keys)
		For Each key As Byte In keys
			keybd_event(key, 0, KEYEVENTF_KEYUP, 0)
		Next
	End Sub

	''' <summary>Sets both hotkeys to Ctrl+Alt+Shift (F12 close all, F11 clean clipboard) in the dialog.</summary>
	Private Shared Sub ApplyHotkeys(ByVal activated As Boolean, Optional ByVal delay As String = "50")
		' Shows the dialog so that its controls exist, then commits the values through cmdApply
		' just as a user would.
		With Forms.frmHotkeys
			.Show()
			For Each box As CheckBox In { .chkCawCtrl, .chkCawAlt, .chkCawShift, .chkCcCtrl, .chkCcAlt, .chkCcShift}
				box.Checked = True
			Next
			.chkHotkeysActivated.Checked = activated
			.cmbCawHotkeyLetter.Text = "F12"
			.cmbCcHotkeyLetter.Text = "F11"
			.txtDelay.Text = delay
			.cmdApply.PerformClick()
			.Hide()
		End With
	End Sub

	<OneTimeSetUp>
	Public Sub StartProgram()
		Main.Show()
		' Waits until the form has hidden itself to the tray, because the tests rely on the tray
		' icon being ready.
		Assert.That(Pump(Function() Not Main.Visible), "the main form did not hide to the tray")
	End Sub

	<OneTimeTearDown>
	Public Sub ExitProgram()
		Main.mPopExit_Click(Nothing, EventArgs.Empty)
	End Sub

	<Test>
	Public Sub StartPicksSettingsFolderCopiesFilterAndStartsTrial()
		Assert.That(svGLObPathAppData, [Is].EqualTo(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\CloseAllWindows"))
		Assert.That(FileExist(svGLObPathAppData & "\WindowsFilter.txt"))
		Assert.That(ImaGetRegistryLocalSTR("Software\EvteRio\Common\Part3", "StartingR3", ""), [Is].Not.Empty)
		Assert.That(bGLObLicenseExpired, [Is].False)
		Assert.That(Main.NotifyIconCAW.Visible)
		' The version must appear in the About text followed by vbCr, and the title must end with
		' the same version with trailing spaces trimmed.
		Assert.That(Lang(25), Does.Contain("V" & Main.AppVersion & vbCr), "About box")
		Assert.That(Main.Text, Does.EndWith(" V" & Main.AppVersion.TrimEnd()), "About box version differs from the title's")
	End Sub

	<Test>
	Public Sub TrialDateEncodingRoundTrips()
		' Pins one fixed encoded value and checks that a full date survives encoding followed by
		' decoding.
		Assert.That(Main.KraEc("1"), [Is].EqualTo("453"))
		Assert.That(Main.KraDc(Main.KraEc("24.12.2026")), [Is].EqualTo("24.12.2026"))
	End Sub

	<Test>
	Public Sub TrayClickClosesWindowsExceptFilteredOrOnlyFilteredWhenInverse()
		' Makes close all the default tray action, so that ClickTray closes windows.
		Main.mPopDefaultCloseAllWin_Click(Nothing, EventArgs.Empty)
		' KEEP* matches KeepMe because the filter compares both sides in upper case.
		WriteFilter("; comment", "KEEP*")
		Dim keep As Process = StartClock("KeepMe"), close As Process = StartClock("CloseMe")
		Try
			ClickTray()
			Assert.That(Pump(Function() close.HasExited), "CloseMe was not closed")
			Assert.That(keep.HasExited, [Is].False, "the filtered window was closed")

			' In inverse mode the lowercase closeme still matches CloseMe, and only the listed
			' window may close.
			WriteFilter("INVERSE", "closeme")
			close = StartClock("CloseMe")
			ClickTray()
			Assert.That(Pump(Function() close.HasExited), "inverse: CloseMe was not closed")
			Assert.That(keep.HasExited, [Is].False, "inverse: an unlisted window was closed")
		Finally
			If Not keep.HasExited Then keep.Kill()
			If Not close.HasExited Then close.Kill()
			' Puts back a one-line filter so that later tests start from a known file.
			WriteFilter("Program Manager")
		End Try
	End Sub

	<Test>
	Public Sub DefaultFunctionCleanClipboardRemovesControlCodesAndPersists()
		Main.mPopDefaultCleanClipboard_Click(Nothing, EventArgs.Empty)
		Assert.That(AppGetSettingString("Settings", "CloseAllWindows", ""), [Is].EqualTo("0"))
		Assert.That(Main.NotifyIconCAW.Text, [Is].EqualTo(Lang(12)))
		' Tab, CR and LF must survive the cleaning, while Chr(7), Chr(11) and Chr(31) must be
		' removed.
		Clipboard.SetText("A" & vbTab & "B" & Chr(7) & Chr(11) & Chr(31) & vbCrLf & "C")
		ClickTray()
		Assert.That(Clipboard.GetText(), [Is].EqualTo("A" & vbTab & "B" & vbCrLf & "C"))
		Main.mPopDefaultCloseAllWin_Click(Nothing, EventArgs.Empty)
		Assert.That(AppGetSettingString("Settings", "CloseAllWindows", ""), [Is].EqualTo("1"))
	End Sub

	<Test>
	Public Sub HotkeysDialogSavesSettingsThatARestartReadsBack()
		' 99999 does not fit a Short, so on restore the delay falls back to 300.
		AppSaveSetting("Settings", "Delay", "99999")
		Forms.frmHotkeys.RestoreGlobalsFromRegistry()
		Assert.That(Forms.frmHotkeys.intMOdDelayTime, [Is].EqualTo(300), "a stored delay above 32767")
		ApplyHotkeys(True)
		' A delay of abc must leave the 50 saved by the first apply, as the restore and the
		' asserts below show.
		ApplyHotkeys(True, "abc")
		Forms.frmHotkeys.RestoreGlobalsFromRegistry()
		With Forms.frmHotkeys
			' All three modifier boxes checked give 7, and 123 and 122 are the virtual key codes
			' of F12 and F11.
			Assert.That(.intGMOdCawCtrlAltShift, [Is].EqualTo(7))
			Assert.That(.intMOdCawHotKeyLetter, [Is].EqualTo(123))
			Assert.That(.intMOdCcHotKeyLetter, [Is].EqualTo(122))
			Assert.That(.intMOdDelayTime, [Is].EqualTo(50))
			Assert.That(.bMOdHotkeysActivated)
		End With
		Assert.That(AppGetSettingString("Settings", "CawShift", ""), [Is].EqualTo("1"))
	End Sub

	<Test>
	Public Sub TextHotkeysDialogWritesFileThatIsReadBackIntoTheTable()
		IO.File.Delete(svGLObPathAppData & "\TextHotKeys.txt")
		With Forms.frmTextHotKeys
			.Show()
			.chkCTRL.Checked = True
			.chkShift.Checked = False
			.chkAlt.Checked = True
			.cbxChar.Text = "F5"
			.txtMacroFile.Text = "a+""b""(c)"
			.cmdAdd.PerformClick()
			.chkShift.Checked = True
			.cbxChar.Text = "F6"
			.txtMacroFile.Text = "#X5#+a~"
			.cmdAdd.PerformClick()
			.lstKeyAssignments.SelectedIndex = 0
			.cbxChar.Text = "F7"
			.cmdAdd.PerformClick()
			.cmdApply.PerformClick()
			.Hide()
		End With
		' Row 1 holds the modifier code, row 2 the key name and row 3 the escaped text. Ctrl+Alt
		' gives " 6" and adding Shift gives " 7", which fits weights of 1 for Shift, 2 for Ctrl
		' and 4 for Alt.
		Assert.That(arrGLObTextHotKeys(1, 1), [Is].EqualTo(" 6"))
		Assert.That(arrGLObTextHotKeys(2, 1), [Is].EqualTo("F5"))
		' The characters + ( ) are wrapped in braces so that SendKeysEx types them literally,
		' while the quotes are kept as they are.
		Assert.That(arrGLObTextHotKeys(3, 1), [Is].EqualTo("a{+}""b""{(}c{)}"))
		Assert.That(arrGLObTextHotKeys(1, 2), [Is].EqualTo(" 7"))
		' The #X5# prefix is dropped, the + after it stays a Shift modifier, and ~ is braced.
		Assert.That(arrGLObTextHotKeys(3, 2), [Is].EqualTo("+a{~}"))
		Assert.That(arrGLObTextHotKeys(3, 3), [Is].EqualTo(arrGLObTextHotKeys(3, 1)), "the selected entry added again")
		' A null fourth column means the table ends after the three entries.
		Assert.That(arrGLObTextHotKeys(3, 4), [Is].Null)
		Forms.frmTextHotKeys.KeyAssignmentsLoad()
		Assert.That(Forms.frmTextHotKeys.lstKeyAssignments.Items.Count, [Is].EqualTo(3))
		Assert.That(Forms.frmTextHotKeys.lstKeyAssignments.Items(0), Does.EndWith(vbTab & "a{+}""b""{(}c{)}"))
	End Sub

	<Test>
	Public Sub GlobalHotkeysCloseAllAndTypeASnippet()
		Main.mPopDefaultCloseAllWin_Click(Nothing, EventArgs.Empty)
		WriteFilter("Program Manager")
		ApplyHotkeys(True)
		Dim clock As Process = StartClock("HotkeyTarget")
		Try
			Press(VK_CONTROL, VK_MENU, VK_SHIFT, 123)
			Assert.That(Pump(Function() clock.HasExited), "Ctrl+Alt+Shift+F12 did not close the window")
		Finally
			If Not clock.HasExited Then clock.Kill()
		End Try

		' Writes the file with one quoted line of tab-separated fields: modifiers, - for an unused
		' one, the key and the SendKeys text.
		IO.File.WriteAllText(svGLObPathAppData & "\TextHotKeys.txt", """CTRL" & vbTab & "SHIFT" & vbTab & "-" & vbTab & "F5" & vbTab & "hi {(}1{)}{+}x{ENTER}""" & vbCrLf)
		Dim target As New Form With {.Text = "SnippetTarget"}
		Dim box As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill}
		target.Controls.Add(box)
		target.Show()
		Assert.That(Pump(Function() WindowShown("SnippetTarget")))
		' Gives the test form the X input focus, so that the synthetic keystrokes reach its text
		' box.
		Process.Start("xdotool", "windowfocus --sync " & target.Handle.ToInt32()).WaitForExit()
		box.Focus()
		' 116 is the virtual key code of F5.
		Press(VK_CONTROL, VK_SHIFT, 116)
		' The text that remains after trimming proves the braces were typed as literal characters,
		' and the trailing whitespace proves {ENTER} added a line break.
		Assert.That(Pump(Function() box.Text.TrimEnd() = "hi (1)+x" And box.Text <> box.Text.TrimEnd()), "typed: " & box.Text)
		target.Close()
	End Sub

	''' <summary>The running xedit processes with their command lines; a process that exits meanwhile is skipped.</summary>
	Private Shared Function Editors() As Dictionary(Of Process, String)
		Editors = New Dictionary(Of Process, String)
		For Each p As Process In Process.GetProcesses()
			Try
				' Mono names a child started through a script by its full path, e.g. /usr/bin/xedit.
				If p.ProcessName.EndsWith("xedit") Then Editors.Add(p, IO.File.ReadAllText("/proc/" & p.Id & "/cmdline"))
			Catch ex As Exception
			End Try
		Next
	End Function

	<Test>
	Public Sub SetWindowsFilterAndHelpOpenTheirFiles()
		' Counts the running xedit processes first, so that editors already open are not taken for
		' the two this test starts.
		Dim before As Integer = Editors.Count
		Main.mPopSetWindowsFilter_Click(Nothing, EventArgs.Empty)
		Main.mPopHelp_Click(Nothing, EventArgs.Empty)
		Assert.That(Pump(Function() Editors.Count = before + 2), "notepad/Write did not open xedit")
		Dim opened As Dictionary(Of Process, String) = Editors()
		For Each editor As Process In opened.Keys
			editor.Kill()
		Next
		' Each opened editor's command line must name its own file.
		Assert.That(String.Join(" ", opened.Values), Does.Contain("/WindowsFilter.txt").And.Contain("/CloseAllWindowsEN.doc"))
	End Sub

	<Test>
	Public Sub AutostartTogglesTheRunValue()
		Const RUN_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run"
		Main.mpopAutostart.Checked = False
		' With the menu item unchecked, the first click writes the quoted exe path under Run and
		' the second click leaves an empty value behind.
		Main.mpopAutostart_Click(Nothing, EventArgs.Empty)
		Assert.That(ImaGetRegistryLocalSTR(RUN_KEY, "CloseAllWindows", ""), [Is].EqualTo("""" & My.Application.Info.DirectoryPath & "\CloseAllWindows.exe"""))
		Main.mpopAutostart_Click(Nothing, EventArgs.Empty)
		Assert.That(ImaGetRegistryLocalSTR(RUN_KEY, "CloseAllWindows", "unset"), [Is].EqualTo(""))
	End Sub

	<Test>
	Public Sub FilterRulesCommentsWildcardsAndCase()
		' Trace: the comment line and the empty line are skipped, Calc* is trimmed, and INVERSE
		' only sets the flag, which leaves 2 patterns.
		WriteFilter("; xclock", "", "  Calc*  ", "Note?ad", "INVERSE")
		WindowsFilterRead()
		Assert.That(nGLObWindowsFilterLines, [Is].EqualTo(2))
		Assert.That(bGLObInverse)
		Assert.That(IsNameInWindowsFilter("calculator"))
		Assert.That(IsNameInWindowsFilter("NOTEPAD"))
		Assert.That(IsNameInWindowsFilter("xclock"), [Is].False)
		' Like anchors the pattern at the start of the title, so My Calculator does not match
		' Calc*.
		Assert.That(IsNameInWindowsFilter("My Calculator"), [Is].False)
		WriteFilter("Program Manager")
		WindowsFilterRead()
		Assert.That(bGLObInverse, [Is].False)
	End Sub

	<Test>
	Public Sub BooleanSettingsReadOldAndNewForms()
		For Each stored As String In {"1", "True", "Wahr"}
			AppSaveSetting("Test", "Flag", stored)
			' "1" passes through Val, while True and Wahr pass through the upper-case text
			' comparisons.
			Assert.That(AppGetSettingBoolean("Test", "Flag", "False"), stored)
		Next
		AppSaveSetting("Test", "Flag", "0")
		Assert.That(AppGetSettingBoolean("Test", "Flag", "True"), [Is].False)
		' A missing key falls back to the default, where CStr(True) is the text True.
		Assert.That(AppGetSettingBoolean("Test", "Missing", CStr(True)))
	End Sub

	<Test>
	Public Sub SendKeysExRaisesOnUnknownKeyNameOrMissingBrace()
		Dim success As Boolean = True
		Assert.That(Sub() SendKeysEx("{NOSUCHKEY}", success), Throws.Exception)
		' SendKeysEx sets bSuccess to False before it parses, so an error leaves it False.
		Assert.That(success, [Is].False)
		Assert.That(Sub() SendKeysEx("{x", success), Throws.Exception)
		' AscW of this character is above 255, so the CByte in TextKeyCode overflows and raises an
		' error.
		Assert.That(Sub() SendKeysEx(ChrW(&H263A), success), Throws.Exception)
	End Sub
End Class
