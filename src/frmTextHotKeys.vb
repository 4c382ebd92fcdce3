' Edits a list of hotkey-to-text assignments and stores them in TextHotKeys.txt under
' fktVariablen.svGLObPathAppData. Each entry is one tab-separated line with five fields: CTRL,
' SHIFT and ALT (or "-" when not used), the key from cbxChar, and the text to send. Add builds an
' entry from the controls and escapes SendKeys special characters. Selecting an entry splits it
' back into the controls and removes those escapes. OK and Apply write the file only when
' bMOdFormDirty is set, then ReadMacroHotKeysToArray rebuilds fktVariablen.arrGLObTextHotKeys from
' the file, whether or not anything was written.
Option Explicit On
Friend Class frmTextHotKeys
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Written into a modifier field when that modifier is not part of the combination;
    ''' SelectedIndexChanged treats any other value as checked.
    ''' </summary>
    Const TXT_NOT_SELECTED As String = "-"

    ''' <summary>
    ''' Set by add and delete and cleared at the end of Load; OK and Apply rewrite the file only
    ''' while it is true.
    ''' </summary>
    Private bMOdFormDirty As Boolean
    Private lngMOdTextLenTwips As Integer
    ''' <summary>
    ''' True while an item is removed, so any selection change raised by RemoveAt returns early
    ''' instead of parsing the list text.
    ''' </summary>
    Private bMOdDoNotCheckKeyAssignments As Boolean
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' add a new key assignment if the pressed keys and the macro file are not empty
        Dim vKeyAssignmentCtrl, vKeyAssignmentAlt As Object
        Dim vKeyAssignmentShift As Object
        Dim svKeyAssignment, svKeyAssignmentTextFile As String

        ' ValidateDialog shows its own message before returning False, so nothing is added.
        If Not ValidateDialog() Then Exit Sub


        svKeyAssignmentTextFile = txtMacroFile.Text
        Dim memText As Boolean
        memText = False
        ' With the #X5# marker at the start, Mid drops it. Here + ^ and % stay unescaped, so they
        ' act as SendKeys modifiers instead of being typed.
        If InStr(UCase(svKeyAssignmentTextFile), "#X5#") = 1 Then
            svKeyAssignmentTextFile = Mid(svKeyAssignmentTextFile, 5)
            memText = True
        End If
        ' Each listed character is wrapped in braces so SendKeys types it literally, e.g. "a+b"
        ' becomes "a{+}b", while "#X5#^c" becomes "^c" and sends Ctrl+C.
        If memText Then
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "~", "{~}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "(", "{(}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, ")", "{)}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "[", "{[}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "]", "{]}")
        Else
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "+", "{+}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "^", "{^}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "%", "{%}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "~", "{~}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "(", "{(}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, ")", "{)}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "[", "{[}")
            svKeyAssignmentTextFile = Replace(svKeyAssignmentTextFile, "]", "{]}")
        End If

        ' Any CheckState other than Unchecked counts as selected.
        vKeyAssignmentCtrl = IIf(chkCTRL.CheckState, "CTRL", TXT_NOT_SELECTED)
        vKeyAssignmentShift = IIf(chkShift.CheckState, "SHIFT", TXT_NOT_SELECTED)
        vKeyAssignmentAlt = IIf(chkAlt.CheckState, "ALT", TXT_NOT_SELECTED)

        ' Field order is fixed, e.g. "CTRL", tab, "-", tab, "ALT", tab, "F", tab, "hello"; the
        ' load, display and array code all index fields by this position.
        svKeyAssignment = vKeyAssignmentCtrl & vbTab & vKeyAssignmentShift & _
                          vbTab & vKeyAssignmentAlt & vbTab & cbxChar.Text & _
                          vbTab & svKeyAssignmentTextFile

        lstKeyAssignments.Items.Add(svKeyAssignment)
        bMOdFormDirty = True
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        bMOdDoNotCheckKeyAssignments = True
        ' cmdDelete is enabled only while SelectedIndex >= 0 (see UpdateForm), which keeps
        ' RemoveAt from getting -1.
        lstKeyAssignments.Items.RemoveAt(lstKeyAssignments.SelectedIndex)
        bMOdDoNotCheckKeyAssignments = False
        bMOdFormDirty = True
        ' The selection is gone after removal, so the delete button is re-evaluated.
        UpdateForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' save the key assignments (if changed) and close the form

        If bMOdFormDirty Then KeyAssignmentsSave() ' save key assignments if changed
        ' The array is rebuilt from the file, so it holds the saved entries rather than the list
        ' contents.
        ReadMacroHotKeysToArray()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' close the form without saving the key assignments
        Me.Close()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        ' save key_assignments
        If bMOdFormDirty Then KeyAssignmentsSave() ' save key assignments if changed
        ReadMacroHotKeysToArray()
    End Sub

    Private Sub frmTextHotKeys_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Captions come from the translation table by index, so the form follows the selected
        ' language.
        Me.Text = fktTranslation.Lang(32)
        cmdDelete.Text = fktTranslation.Lang(33)
        cmdAdd.Text = fktTranslation.Lang(34)
        cmdOK.Text = fktTranslation.Lang(36)
        cmdCancel.Text = fktTranslation.Lang(17)
        cmdApply.Text = fktTranslation.Lang(18)
        chkCTRL.Text = fktTranslation.Lang(37)
        chkShift.Text = fktTranslation.Lang(38)
        chkAlt.Text = fktTranslation.Lang(39)
        Frame1.Text = fktTranslation.Lang(31)

        cbxChar.SelectedIndex = 0

        ' Reset here and not read anywhere in this class.
        lngMOdTextLenTwips = 0

        ' KeyAssignmentsLoad clears the list before filling it, so reopening does not duplicate
        ' entries.
        KeyAssignmentsLoad()

        ' Cleared after loading, so the loaded entries do not count as unsaved changes.
        bMOdFormDirty = False

        UpdateForm()
    End Sub

    Private Sub lstKeyAssignments_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstKeyAssignments.SelectedIndexChanged
        ' display the selected key assignment
        Dim asKeyAssignmentChars() As String

        If bMOdDoNotCheckKeyAssignments Then
            Exit Sub
        End If

        On Error GoTo ErrorMeldung

        ' lstKeyAssignments.Text is the selected item; a line with fewer than five fields, or an
        ' empty text when nothing is selected, makes an index fail and jumps to ErrorMeldung.
        asKeyAssignmentChars = Split(lstKeyAssignments.Text, vbTab)
        chkCTRL.CheckState = IIf(asKeyAssignmentChars(0) = TXT_NOT_SELECTED, CheckState.Unchecked, CheckState.Checked)
        chkShift.CheckState = IIf(asKeyAssignmentChars(1) = TXT_NOT_SELECTED, CheckState.Unchecked, CheckState.Checked)
        chkAlt.CheckState = IIf(asKeyAssignmentChars(2) = TXT_NOT_SELECTED, CheckState.Unchecked, CheckState.Checked)
        cbxChar.Text = asKeyAssignmentChars(3)
        ' Undoes the escapes that cmdAdd_Click adds, so adding the entry again does not escape twice.
        txtMacroFile.Text = Regex.Replace(asKeyAssignmentChars(4), "\{([+^%~()[\]])\}", "$1")

        On Error GoTo 0

        UpdateForm()
        Exit Sub
ErrorMeldung:
        MsgBox(fktTranslation.Lang(42))
        UpdateForm()
    End Sub

    Private Sub UpdateForm()
        ' enable or disable cmdDelete
        cmdDelete.Enabled = lstKeyAssignments.Items.Count > 0 And lstKeyAssignments.SelectedIndex >= 0
    End Sub

    Private Function ValidateDialog() As Boolean
        Dim answer As Object
        Dim functionReturnValue As Boolean
        functionReturnValue = False
        ' A key without any modifier is accepted only after the user confirms; the default button
        ' is No.
        If chkCTRL.CheckState = System.Windows.Forms.CheckState.Unchecked And chkShift.CheckState = System.Windows.Forms.CheckState.Unchecked And chkAlt.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            answer = MsgBox(fktTranslation.Lang(43), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.No Then
                GoTo LeaveFunction
            End If
        End If

        If cbxChar.Text = "" Then
            MsgBox(fktTranslation.Lang(44))
            GoTo LeaveFunction
        End If

        If txtMacroFile.Text = "" Then
            MsgBox(fktTranslation.Lang(40))
            GoTo LeaveFunction
        End If
        functionReturnValue = True

LeaveFunction:
        ' Only the path that passes all three checks reaches the True assignment.
        ValidateDialog = functionReturnValue

    End Function

    Public Sub KeyAssignmentsLoad()
        Dim sv As String
        Dim file1 As System.IO.StreamReader
        sv = ""
        ' load known key assignments into lstKeyAssignments
        lstKeyAssignments.Items.Clear()
        Dim fileName As String
        ' The same path is used by KeyAssignmentsSave and ReadMacroHotKeysToArray.
        fileName = fktVariablen.svGLObPathAppData & "\TextHotKeys.txt"
        If System.IO.File.Exists(fileName) = True Then
            'Open TextFile
            file1 = New System.IO.StreamReader(fileName, System.Text.Encoding.Default)
            ' Peek returns -1 at end of file, which ends the loop.
            Do While file1.Peek() >= 0 'while not EOF
                sv = file1.ReadLine()
                If sv <> "" Then
                    ' WriteLine wraps each entry in double quotes and doubles the ones in the
                    ' text; this undoes both.
                    sv = Replace(Regex.Replace(sv, "^""|""$", ""), """""", """")
                    lstKeyAssignments.Items.Add(sv)
                End If
            Loop
            file1.Close()
        End If
    End Sub

    Private Sub KeyAssignmentsSave()
        Dim intFreeFileHandle As Short, intCount As Short
        Dim svMacroHotKeysTextFile As String
        ' FreeFile returns an unused file number for the VB file functions below.
        intFreeFileHandle = FreeFile()


        ' save the key assignments, one line for each assignment
        svMacroHotKeysTextFile = fktVariablen.svGLObPathAppData & "\TextHotKeys.txt"
        On Error GoTo ErrorMeldung
        ' Output mode truncates the file, so the whole list is rewritten on each save and deleted
        ' entries disappear.
        FileOpen(intFreeFileHandle, svMacroHotKeysTextFile, OpenMode.Output)
        For intCount = 0 To lstKeyAssignments.Items.Count - 1
            ' Each entry goes on its own line, quoted, in the form that KeyAssignmentsLoad and
            ' ReadMacroHotKeysToArray strip when reading.
            WriteLine(intFreeFileHandle, lstKeyAssignments.Items.Item(intCount))
        Next
        FileClose(intFreeFileHandle)
        On Error GoTo 0
        Exit Sub

ErrorMeldung:
        ' The message is built as translated text, then the file path, then more translated text.
        MsgBox(fktTranslation.Lang(45) & fktVariablen.svGLObPathAppData & "\TextHotKeys.txt" & fktTranslation.Lang(46))
    End Sub

    Public Sub ReadMacroHotKeysToArray()
        Dim intTab, intZ As Short
        Dim svMacroHotKeysTextFile, svTyp, memtext, vImText As String
        Dim vImZeichen, vAktZeile, vImTextPos As Integer
        Dim asFields() As String

        ' ReDim discards earlier contents. Rows are indexed by file line number from 1, columns 1
        ' to 3 hold mask, key and text, and index 0 is not filled.
        ReDim fktVariablen.arrGLObTextHotKeys(3, 1000)
        vImZeichen = 1
        vAktZeile = 0

        ' Datei lesen und die Makros einsetzen
        svMacroHotKeysTextFile = fktVariablen.svGLObPathAppData & "\TextHotKeys.txt"

        If System.IO.File.Exists(svMacroHotKeysTextFile) = True Then
            Dim file1 As System.IO.StreamReader
            file1 = New System.IO.StreamReader(svMacroHotKeysTextFile, System.Text.Encoding.Default)
            While file1.Peek() <> -1
                On Error Resume Next
                ' Counts every line, blank ones included, so a blank line leaves its row empty and
                ' the rows stay aligned with the file lines.
                vAktZeile = vAktZeile + 1
                intZ = 0
                vImZeichen = 1
                vImTextPos = 1
                vImText = file1.ReadLine()
                vImText = Replace(Regex.Replace(vImText, "^""|""$", ""), """""", """")
                If vImText <> "" Then
                    ' Modifier bits from the first three fields: SHIFT = 1, CTRL = 2, ALT = 4,
                    ' stored with Str, so CTRL+ALT gives " 6".
                    asFields = Split(vImText, vbTab)
                    If asFields(0) = "CTRL" Then intZ = intZ + 2
                    If asFields(1) = "SHIFT" Then intZ = intZ + 1
                    If asFields(2) = "ALT" Then intZ = intZ + 4
                    ' After four tabs, vImZeichen is the position of the fourth tab. For "CTRL",
                    ' tab, "-", tab, "ALT", tab, "F", tab, "hello", the tabs are at 5, 7, 11 and
                    ' 13, so svTyp is "hello".
                    For intTab = 1 To 4
                        vImZeichen = InStr(vImZeichen + 1, vImText, vbTab)
                    Next
                    svTyp = Mid(vImText, vImZeichen + 1)
                    ' Stops at the third tab (position 11 in that example), so the key is Mid from
                    ' 12 with length 13 - 11 - 1 = 1, giving "F".
                    For intTab = 1 To 3
                        vImTextPos = InStr(vImTextPos + 1, vImText, vbTab)
                    Next
                    memtext = Trim(Mid(vImText, vImTextPos + 1, vImZeichen - vImTextPos - 1))
                    ' Column 1 holds the modifier bitmask, column 2 the trimmed key and column 3
                    ' the text still in its SendKeys form.
                    fktVariablen.arrGLObTextHotKeys(1, vAktZeile) = Str(intZ)
                    fktVariablen.arrGLObTextHotKeys(2, vAktZeile) = memtext
                    fktVariablen.arrGLObTextHotKeys(3, vAktZeile) = svTyp
                End If
                ' Resets error handling for each line, because the loop's first statement turns
                ' Resume Next on again.
                On Error GoTo 0
            End While
            file1.Close()
        End If
    End Sub
End Class
