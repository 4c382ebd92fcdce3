' Runs the tray application's main form. On load it applies translated menu captions, checks the
' trial period against an encoded start date in the registry, picks a writable settings folder,
' restores the default action, hotkeys and autostart state, and then hides itself. A left click on
' the tray icon, or a global hotkey seen by the low-level keyboard hook, does one of two things:
' it posts a close message to each visible window chosen by EnumWindowsCallBack and the filter, or
' it strips control characters from clipboard text. Text-snippet hotkeys are matched in the hook
' and typed later by Timer1, and bModBlockKeysDuringTextOutput makes the hook ignore keys while
' that happens. The close-all and clipboard paths both stop and show the expiry warning once the
' trial has run out.
Option Explicit On

Imports System.Runtime.InteropServices
Imports KBHook

Friend Class frmCloseAllWindows
    Inherits System.Windows.Forms.Form


    Private MOdUsersKeyCode As Short
    ''' <summary>
    ''' Mirrors the tray-click mode: True means close windows and False means clean the clipboard.
    ''' Load and the two default-function menu handlers keep it in step with the menu check marks.
    ''' </summary>
    Private bMOdCloseAllWin As Boolean
    ''' <summary>
    ''' Gate for the whole KeyDown handler, set only through ActivateHotkey and DeActivateHotkey.
    ''' </summary>
    Private bMOdHotKeySwitchActivated As Boolean
    ''' <summary>
    ''' True while Timer1_Tick waits for modifiers and types a snippet; KeyDown ignores every key
    ''' during that time.
    ''' </summary>
    Private bModBlockKeysDuringTextOutput As Boolean


    ''' <summary>
    ''' Raises KeyDown for key presses system-wide, not only when this form has focus.
    ''' </summary>
    Private WithEvents m_Hook As New KeyboardLowLevelHook

    Private Sub cmdHide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHide.Click
        ' Only hides the form; the tray icon and its menu stay active.
        Me.Visible = False
    End Sub

    Private Sub frmCloseAllWindows_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim hdlWndChild As Integer
        Dim vAppDataAW As String
        Dim vAppDataCommonAW As String
        Dim varLicenseDate As Object
        Dim intFreeFileHandle As Integer
        Dim varRegKey As String
        Dim varRegName As String
        Dim varSetDate As String
        Dim varValue As String
        Dim varValueStr As String
        Dim strFileName As String
        Dim strFoundFile As String
        Dim strErrorMessage As String

        vAppDataAW = ""
        vAppDataCommonAW = ""

        ' Must run before the Lang lookups below, which read the translated captions it prepares.
        MyTranslation()

        mPopDefaultCloseAllWin.Text = Lang(1)
        mPopDefaultCleanClipboard.Text = Lang(2)
        mPopSetHotkeys.Text = Lang(3)
        mPopSetWindowsFilter.Text = Lang(4)
        mPopHelp.Text = Lang(5)
        mPopAbout.Text = Lang(6)
        mPopExit.Text = Lang(7)
        mpopAutostart.Text = Lang(21)


        bModBlockKeysDuringTextOutput = False
        ' Shows the form once so it gets a handle; the Shown handler hides it again.
        Me.Show()
        Me.Refresh()

        '-----------------
        '30 Tage TestPhase
        '-----------------

        bGLObLicenseExpired = False
        bGLObInverse = False


        varRegKey = "Software\EvteRio\Common\Part3"
        varRegName = "StartingR3"
        varValueStr = ImaGetRegistryLocalSTR(varRegKey, varRegName, "")
        ' An empty value means first run, so today's date is stored in encoded form as the trial
        ' start.
        If varValueStr = "" Then
            ImaCreateNewKey("Software\EvteRio\Common\Part3", &H80000001)
            varRegKey = "Software\EvteRio\Common\Part3"
            varRegName = "StartingR3"
            varValue = KraEc(DateSerial(Now.Year, Now.Month, Now.Day))
            ImaSetRegistryLocal(varRegKey, varRegName, varValue)
        Else
            varSetDate = KraDc(varValueStr)

            ' Whole days since the stored start. For example, a difference of 25 warns with 5 days
            ' left, and 31 marks the trial as expired; at exactly 30 the warning shows 0.
            varLicenseDate = DateDiff("d", varSetDate, Now)
            If varLicenseDate > 30 Then
                Show30DaysWarning()
                bGLObLicenseExpired = True
            ElseIf varLicenseDate > 20 Then
                Show20DaysWarning(varLicenseDate)
            End If
        End If

        ' From here to On Error GoTo 0, any failed file or folder call is skipped. A probe file
        ' that could not be created leaves Dir returning an empty string, so the folder counts as
        ' unusable.
        On Error Resume Next
        Dim bpath_exists As Boolean
        bpath_exists = False

        vAppDataAW = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

        If vAppDataAW <> "" Then
            ' Probe by creating, finding and deleting a scratch file. The settings folder is a
            ' subfolder of the probed folder.
            strFileName = vAppDataAW & "\Sxk5x716xpz.txtX5"
            intFreeFileHandle = FreeFile()
            FileOpen(intFreeFileHandle, strFileName, OpenMode.Output)
            FileClose(intFreeFileHandle)


            'Datei suchen
            strFoundFile = Dir(strFileName, FileAttribute.Normal)
            'Datei löschen


            Kill(strFileName)

            If strFoundFile <> "" Then
                bpath_exists = True
                svGLObPathAppData = vAppDataAW & "\CloseAllWindows"
            End If
        End If

        ' Falls back to the all-users application data folder when the per-user one could not be
        ' written.
        If bpath_exists = False Then
            vAppDataCommonAW = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            If vAppDataCommonAW <> "" Then

                strFileName = vAppDataCommonAW & "\Sxk5x716xpz.txtX5"
                intFreeFileHandle = FreeFile()
                FileOpen(intFreeFileHandle, strFileName, OpenMode.Output)
                FileClose(intFreeFileHandle)
                'Datei suchen
                strFoundFile = Dir(strFileName, FileAttribute.Normal)
                'Datei löschen
                Kill(strFileName)
                If strFoundFile <> "" Then
                    bpath_exists = True
                    svGLObPathAppData = vAppDataCommonAW & "\CloseAllWindows"
                End If
            End If
        End If


        ' Last resort is a fixed folder on drive C; the user is told only if no filter file exists
        ' there yet.
        If bpath_exists = False Then

            svGLObPathAppData = "C:\CloseAllWindows"
            strFileName = Dir(svGLObPathAppData & "\WindowsFilter.txt", FileAttribute.Normal)
            If strFileName = "" Then
                strErrorMessage = Lang(28) & vbCr & vbCr & "AppData: " & vAppDataAW & vbCr &
                   "AppDataCommon: " & vAppDataCommonAW & vbCr & vbCr &
                   Lang(29)
                MsgBox(strErrorMessage)
            End If
        End If

        strFileName = Dir(svGLObPathAppData & "\WindowsFilter.txt", FileAttribute.Normal)
        If strFileName = "" Then
            ' If the folder already exists, MkDir fails and the error is skipped by the Resume
            ' Next above.
            MkDir(svGLObPathAppData)
        End If

        On Error GoTo 0

        'Default-Flags
        CopyOriginalFilesIfNeeded()

        varValue = AppGetSettingString("Settings", "CloseAllWindows", "1")
        ' Older settings may hold a boolean as text, such as "True" or the German "Wahr"; both are
        ' normalised to "1" and written back.
        If UCase(varValue) = "WAHR" Or UCase(varValue) = "TRUE" Then varValue = "1"
        If varValue = "1" Then
            bMOdCloseAllWin = True
        Else
            bMOdCloseAllWin = False
        End If
        AppSaveSetting("Settings", "CloseAllWindows", varValue)

        If bMOdCloseAllWin Then
            mPopDefaultCloseAllWin.Checked = True
            mPopDefaultCleanClipboard.Checked = False
            Me.NotifyIconCAW.Text = Lang(8)
        Else
            mPopDefaultCloseAllWin.Checked = False
            mPopDefaultCleanClipboard.Checked = True
            Me.NotifyIconCAW.Text = Lang(12)
        End If

        WindowsFilterRead()

        ' Restores the hotkey globals before the activation flag below is read; in the other
        ' order, the flag would not reflect the stored settings.
        frmHotkeys.RestoreGlobalsFromRegistry()

        If frmHotkeys.bMOdHotkeysActivated = True Then
            ActivateHotkey()
        End If

        ' Autostart counts as on when the Run value is non-empty; turning it off writes an empty
        ' string, which this test also treats as off.
        If ImaGetRegistryLocalSTR("Software\Microsoft\Windows\CurrentVersion\Run", "CloseAllWindows", "") = "" Then
            mpopAutostart.Checked = False
        Else
            mpopAutostart.Checked = True
        End If


        Dim vLoop2 As Integer

        ' Processes pending window messages ten times before the owner window is hidden.
        For vLoop2 = 1 To 10
             System.Windows.Forms.Application.DoEvents()
        Next vLoop2

        ' GetWindow with GW_OWNER gets the form's owner window, and ShowWindow with SW_HIDE hides
        ' it.
        hdlWndChild = GetWindow(Me.Handle.ToInt32, GW_OWNER)
        Call ShowWindow(hdlWndChild, SW_HIDE)
    End Sub


    Private Sub NotifyIconCAW_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIconCAW.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Chooses the action by the menu check mark rather than bMOdCloseAllWin; the two are
            ' set together everywhere they change.
            If mPopDefaultCloseAllWin.Checked Then
                CloseApps()
            Else
                CleanClipboard()
            End If
        End If

    End Sub
    Private Sub CloseApps()
        If bGLObLicenseExpired Then
            Show30DaysWarning()
            Exit Sub
        End If
        ' Rereads the filter on every run, so edits made in Notepad apply without a restart.
        WindowsFilterRead()
        ' The callback appends to arWindows from index 1 and counts in lngGLObCountWindows, so the
        ' count must be reset before enumerating.
        lngGLObCountWindows = 0
        Call EnumWindows(AddressOf EnumWindowsCallBack, 0)

        Dim vLoop3 As Integer

        For vLoop3 = 1 To lngGLObCountWindows
            System.Windows.Forms.Application.DoEvents()
            MySleep(frmHotkeys.intMOdDelayTime)
            System.Windows.Forms.Application.DoEvents()
            ' Posts WM_CLOSE without waiting for the window to close. The configured delay
            ' spaces out the requests, and DoEvents keeps the tray responsive meanwhile.
            Call PostMessage(CType(arWindows(vLoop3), IntPtr), WM_CLOSE, IntPtr.Zero, IntPtr.Zero)
            System.Windows.Forms.Application.DoEvents()
        Next vLoop3

    End Sub

    Private Sub frmCloseAllWindows_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If

    End Sub

    Public Sub mPopExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopExit.Click
        Me.Close()
    End Sub

    Public Sub mPopSetHotkeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopSetHotkeys.Click
        ' Modal dialog. KeyDown reads the frmHotkeys fields on every key, so new settings apply at
        ' once.
        frmHotkeys.ShowDialog()

    End Sub

    Public Sub mPopDefaultCleanClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopDefaultCleanClipboard.Click
        bMOdCloseAllWin = False

        ' Persists "0" under Settings/CloseAllWindows, which Load reads back at the next start.
        AppSaveSetting("Settings", "CloseAllWindows", "0")
        mPopDefaultCleanClipboard.Checked = True
        mPopDefaultCloseAllWin.Checked = False
        Me.NotifyIconCAW.Text = Lang(12)


    End Sub

    Public Sub mPopDefaultCloseAllWin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopDefaultCloseAllWin.Click
        bMOdCloseAllWin = True
        ' Persists "1", which Load reads back as close-all mode.
        AppSaveSetting("Settings", "CloseAllWindows", "1")
        mPopDefaultCloseAllWin.Checked = True
        mPopDefaultCleanClipboard.Checked = False
        Me.NotifyIconCAW.Text = Lang(8)

    End Sub

    Public Sub mPopSetWindowsFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopSetWindowsFilter.Click
        ' Opens the filter file in the settings folder chosen during Load.
        OpenFileInNotepad(svGLObPathAppData & "\WindowsFilter.txt")

    End Sub


    Public Sub mpopAutostart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mpopAutostart.Click
        If mpopAutostart.Checked Then
            mpopAutostart.Checked = False

            ImaSetRegistryLocal("Software\Microsoft\Windows\CurrentVersion\Run", "CloseAllWindows", "")

        Else
            mpopAutostart.Checked = True

            ImaCreateNewKey("Software\Microsoft\Windows\CurrentVersion\Run", HKEY_CURRENT_USER)
            ' The path is quoted so that a program folder containing spaces still starts
            ' correctly.
            ImaSetRegistryLocal("Software\Microsoft\Windows\CurrentVersion\Run", "CloseAllWindows", """" & My.Application.Info.DirectoryPath & "\CloseAllWindows.exe" & """")
        End If

    End Sub


    Public Sub mPopAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopAbout.Click
        MsgBox(Lang(25))

    End Sub

    Public Sub mPopHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopHelp.Click
        Dim cmd As String


        ' The document path is quoted for the same reason; if Shell fails, control goes to the
        ' handler, which beeps and shows a message.
        cmd = "Write """ & My.Application.Info.DirectoryPath & "\CloseAllWindowsEN.doc"""


        On Error GoTo errHandlerHelp
        Shell(cmd, AppWinStyle.NormalFocus)
        On Error GoTo 0
        Exit Sub
errHandlerHelp:

            Beep()
            On Error GoTo 0
            MsgBox(Lang(27))

    End Sub

    Private Sub m_Hook_KeyDown(ByVal sender As Object, ByVal sArgs As System.Windows.Forms.KeyEventArgs) Handles m_Hook.KeyDown
        Dim vMOdHotInLoop As Integer
        Dim lResult As Integer
        Dim vKeyCode As System.Windows.Forms.Keys

        If bMOdHotKeySwitchActivated = False Then Exit Sub

        If bModBlockKeysDuringTextOutput Then Exit Sub

        ' Builds a modifier mask, Shift = 1, Ctrl = 2, Alt = 4; for example, Ctrl+Alt gives 6,
        ' compared with the stored hotkey masks below.
        lResult = 0

        If sArgs.Shift = True Then
            lResult = lResult + 1
        End If

        If sArgs.Control = True Then
            lResult = lResult + 2
        End If

        If sArgs.Alt = True Then
            lResult = lResult + 4
        End If


        If CInt(sArgs.KeyCode) = frmHotkeys.intMOdCawHotKeyLetter And _
        lResult = frmHotkeys.intGMOdCawCtrlAltShift Then
            sArgs.Handled = True
            ' Close-all is deferred about 100 ms to Timer3, so the long close loop runs outside
            ' this hook handler.
            Timer3.Interval = 100
            Timer3.Enabled = True
        End If

        ' The clipboard hotkey uses the same modifier mask as the close-all hotkey; only the
        ' letter differs.
        If CInt(sArgs.KeyCode) = frmHotkeys.intMOdCcHotKeyLetter And _
            lResult = frmHotkeys.intGMOdCawCtrlAltShift Then
            sArgs.Handled = True
            Call CleanClipboard()
        End If
        svGLObHotKeyText = ""

        ' Snippet hotkeys are reread on every key press, and they are checked even when a built-in
        ' hotkey matched above.
        frmTextHotKeys.ReadMacroHotKeysToArray()

        ' Rows start at 1. Column 1 holds the modifier mask, column 2 the key name and column 3
        ' the text; the first row with empty text ends the search.
        vMOdHotInLoop = 0
        Do
            vMOdHotInLoop = vMOdHotInLoop + 1
            'Diese Abfrage dient als Abbruchkriterium der Schleife
            If arrGLObTextHotKeys(3, vMOdHotInLoop) = "" Then Exit Do
            'Diese Abfrage testen, ob es den vom Nutzer gedrückten Buchstaben in der TextHotKeys-Datei gibt
            vKeyCode = sArgs.KeyCode
            With frmHotkeys
                ' The key name is turned into a key code by frmHotkeys before the comparison, and
                ' the first matching row wins.
                If CInt(vKeyCode) = .ConvertFnTxtToCode(UCase(arrGLObTextHotKeys(2, vMOdHotInLoop))) And _
                lResult = arrGLObTextHotKeys(1, vMOdHotInLoop) Then
                    sArgs.Handled = True
                    svGLObHotKeyText = CStr(arrGLObTextHotKeys(3, vMOdHotInLoop))
                    ' Typing is deferred to Timer1, which first waits for the hotkey's modifiers
                    ' to be released.
                    Timer1.Interval = 100
                    Timer1.Enabled = True
                    Exit Do
                End If
            End With
        Loop
    End Sub

    Public Sub ActivateHotkey()
        bMOdHotKeySwitchActivated = True
    End Sub
    Public Sub DeActivateHotkey()
        bMOdHotKeySwitchActivated = False
    End Sub

    Public Sub CleanClipboard()
        Dim vLoop2 As Integer
        Dim vPMeldung As String

        If bGLObLicenseExpired Then
            Show30DaysWarning()
            Exit Sub
        End If



        vPMeldung = My.Computer.Clipboard.GetText

        ' Removes code points 0–8, 11–12 and 14–31. Tab (9), line feed (10) and carriage return
        ' (13) are kept, so "A" & vbTab & "B" & Chr(7) becomes "A" & vbTab & "B".
        For vLoop2 = &H0 To &H8
            vPMeldung = Replace(vPMeldung, Chr(vLoop2), "")
            System.Windows.Forms.Application.DoEvents()
        Next vLoop2

        For vLoop2 = &HB To &HC
            vPMeldung = Replace(vPMeldung, Chr(vLoop2), "")
            System.Windows.Forms.Application.DoEvents()
        Next vLoop2

        For vLoop2 = &HE To &H1F
            vPMeldung = Replace(vPMeldung, Chr(vLoop2), "")
            System.Windows.Forms.Application.DoEvents()
        Next vLoop2

        My.Computer.Clipboard.Clear()
        System.Windows.Forms.Application.DoEvents()
        ' SetText rejects an empty string; Resume Next lets that case end with a cleared
        ' clipboard, and the beep still sounds.
        On Error Resume Next
        My.Computer.Clipboard.SetText(vPMeldung)
        Beep()

    End Sub
    ''' <summary>
    ''' Each character code plus 250 is written in octal as three digits. For example, "1" (49)
    ''' becomes 299, which is octal 453, so it is stored as "453". KraDc reverses this.
    ''' </summary>
    Public Function KraEc(ByRef NormalData As String) As String
        ' Daten codieren
        Dim vKrOptData As Integer
        Dim Pos As Integer
        Dim vKrOptCode As Integer
        Dim EncryptedData As String
        EncryptedData = ""
        On Error Resume Next
        For Pos = 1 To Len(NormalData)
            vKrOptData = Asc(Mid(NormalData, Pos, 1))
            ' Oct returns octal digits, which are read back as a decimal Integer so that Format
            ' can pad them to three places.
            vKrOptCode = Oct(vKrOptData + 250)
            EncryptedData = EncryptedData & Format(vKrOptCode, "000")
        Next Pos
        'Rückgabewert festlegen
        KraEc = EncryptedData

    End Function

    ''' <summary>
    ''' Reads groups of three digits, parses each as octal and subtracts 250. For example, "453"
    ''' gives 299, then 49, which is "1".
    ''' </summary>
    Public Function KraDc(ByRef EncryptedData As Object) As String

        ' Daten dekodieren
        Dim vKrOptData As Short
        Dim vKrOptCode As String
        Dim Pos As Integer
        Dim DecryptedData As String
        DecryptedData = ""

        For Pos = 1 To Len(EncryptedData) Step 3
            vKrOptCode = Mid(CStr(EncryptedData), Pos, 3)
            vKrOptData = CShort(Val("&O" & vKrOptCode))
            vKrOptData = CShort(vKrOptData - 250)
            DecryptedData = DecryptedData & Chr(vKrOptData)
        Next Pos

        'Rückgabewert festlegen
        KraDc = DecryptedData
    End Function


    Public Sub Show20DaysWarning(ByRef Diff As Object)

        Dim vPMeldung As Object
        ' The subtraction binds tighter than &, so the remaining days are computed first; for
        ' example, Diff 25 inserts 5.
        vPMeldung = Lang(22) & 30 - Diff & Lang(23)
        ' The message also replaces the current clipboard contents, as it does in
        ' Show30DaysWarning.
        My.Computer.Clipboard.Clear()
        System.Windows.Forms.Application.DoEvents()
        My.Computer.Clipboard.SetText(CStr(vPMeldung))
        Beep()
        MsgBox(vPMeldung)

    End Sub
    Public Sub Show30DaysWarning()
        Dim vPMeldung As Object
        vPMeldung = Lang(24)

        My.Computer.Clipboard.Clear()
        System.Windows.Forms.Application.DoEvents()
        My.Computer.Clipboard.SetText(CStr(vPMeldung))
        Beep()
        MsgBox(vPMeldung)


    End Sub

    Public Function AppVersion() As String
        ' Returns "Major.Minor" followed by a trailing space.
        AppVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " "
    End Function
    ''' <summary>
    ''' Ensures the settings folder holds WindowsFilter.txt. The copy in the program folder is
    ''' preferred, and WindowsFilterOrg.txt is used only when that still leaves the target missing.
    ''' </summary>
    Private Sub CopyOriginalFilesIfNeeded()

        Dim vSrcDatei As String
        Dim vTargetDatei As String
        Dim vSrcCheck As String

        'Existiert die Datei schon im Zielverzeichnis?
        'Wenn ja, dann nicht kopieren!
        'Wenn nein, dann kopieren...

        vSrcDatei = My.Application.Info.DirectoryPath & "\WindowsFilter.txt"
        vTargetDatei = svGLObPathAppData & "\WindowsFilter.txt"

        If FileExist(vSrcDatei) = True Then
            If FileExist(vTargetDatei) = False Then
                FileCopy(vSrcDatei, vTargetDatei)
            End If
        End If

        'Check nach der originalen Datei, wenn es die windowsfilter.txt-Datei
        'vom Benutzer gelöscht wurde...
        'im ZielVerzeichnis kopieren, dort benutzt sie das Programm

        vSrcCheck = My.Application.Info.DirectoryPath & "\WindowsFilterOrg.txt"

        ' If the original file is missing, the user is warned and the fallback copy is skipped.
        If FileExist(vSrcCheck) = False Then
            Beep()
            MsgBox(Lang(676) & vbCr & My.Application.Info.DirectoryPath & "\WindowsFilterOrg.txt" & Lang(30))
            Exit Sub
        End If

        If FileExist(vTargetDatei) = False Then
            On Error Resume Next
            FileCopy(vSrcCheck, vTargetDatei)
            On Error GoTo 0
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick


        Dim vKeyStateCTRL As Object, vKeyStateALT As Object
        Dim vKeyState As Object, varSuccess As Boolean

        varSuccess = False

        ' Disabled first so that each hotkey types its snippet only once.
        Timer1.Enabled = False
        ' Blocks the hook while snippet text is typed here.
        bModBlockKeysDuringTextOutput = True

        ' GetKeyState is negative while a key is held. The loop waits until Shift, Ctrl and Alt
        ' are all released, so the typed text is not combined with the hotkey's modifiers.
        Do
            'wegen selbem KeyCode für rechte und linke Tasten muß auch KeyState abgefragt werden:

            vKeyState = GetKeyState(VK_SHIFT)
            System.Windows.Forms.Application.DoEvents()

            vKeyStateCTRL = GetKeyState(VK_CONTROL)
            System.Windows.Forms.Application.DoEvents()

            vKeyStateALT = GetKeyState(VK_MENU)

            '< 0 bedeutet dass die Taste noch gedrückt ist
            '(weiß nicht warum das so ist, Microsoft...)
            'schön wär es wenn < 0 und > 0 vonvertauscht worden wären,
            'hätte mehr Sinn ergeben...
        Loop Until (vKeyState >= 0) And (vKeyStateCTRL >= 0) And (vKeyStateALT >= 0)

        On Error GoTo ErrorHandler

        SendKeysEx(svGLObHotKeyText, varSuccess)

        On Error GoTo 0

        GoTo ErrorChecked
' On failure the user sees the snippet text that could not be sent.
ErrorHandler:
        Timer1.Enabled = False
        MsgBox(Lang(47) & svGLObHotKeyText & Lang(48))

ErrorChecked:
        ' Reached on both the success and the error paths, so the hook is always unblocked again.
        bModBlockKeysDuringTextOutput = False

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Only sets the shared flag; this handler never clears it.
        bGLObTimer2Flag = True
    End Sub


    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' One-shot timer started by the close-all hotkey.
        Timer3.Enabled = False
        Call CloseApps()

    End Sub

    Private Sub frmCloseAllWindows_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Hides the form on its first display so that only the tray icon remains.
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Called once for each top-level window by EnumWindows. It collects handles into arWindows for
    ''' CloseApps, and returning 1 continues the enumeration.
    ''' </summary>
    Public Function EnumWindowsCallBack(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Integer

        Dim sWindow As String
        Dim pID As Long
        Dim VBProc As Process
        Dim fileName As String

        Call GetWindowThreadProcessId(hwnd, pID)

        ' Only visible windows with a non-empty process name and a non-blank title that is not a
        ' tool window are considered.
        If IsWindowVisible(CInt(hwnd)) Then

            VBProc = Process.GetProcessById(CInt(pID))

            fileName = VBProc.ProcessName

            If Not fileName = "" Then
                ' The buffer has one extra character for the terminating null, which is cut off
                ' afterwards.
                sWindow = Space(GetWindowTextLength(hwnd) + 1)
                Call GetWindowText(CInt(hwnd), sWindow, Len(sWindow))
                sWindow = Strings.Left(sWindow, Len(sWindow) - 1) 'Strip Null char

                If Not IsToolWindow(CInt(hwnd), sWindow) And Not Trim(sWindow) = "" Then

                    ' Inverse mode closes only the windows named in the filter; normal mode closes
                    ' every window except those named in the filter. In both modes, windows whose
                    ' titles match this program's own names are skipped.
                    If bGLObInverse Then
                        If Not sWindow Like "CLOSE ALL WINDOWS*" And Not sWindow Like "CLOSEALLWINDOWS*" And Not sWindow Like "FRMCLOSEALLWINDOWS*" _
                        And IsNameInWindowsFilter(sWindow) Then

                            lngGLObCountWindows = lngGLObCountWindows + 1
                            arWindows(CInt(lngGLObCountWindows)) = CInt(hwnd)
                        End If
                    Else
                        If Not sWindow Like "CLOSE ALL WINDOWS*" And Not sWindow Like "CLOSEALLWINDOWS*" And Not sWindow Like "FRMCLOSEALLWINDOWS*" _
                           And Not IsNameInWindowsFilter(sWindow) Then

                            lngGLObCountWindows = lngGLObCountWindows + 1
                            arWindows(CInt(lngGLObCountWindows)) = CInt(hwnd)
                        End If

                    End If
                End If

            End If

        End If

        Return 1

    End Function

End Class
