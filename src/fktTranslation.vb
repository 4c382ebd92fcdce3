' Builds the table of user-facing strings: MyTranslation writes English and German texts into two
' parallel arrays at matching indexes, then copies one language into Lang, which other code reads
' by number. Two constants alone decide which language is copied, so the choice is fixed at build
' time. MyTranslation must run before any Lang entry is read, and after
' frmCloseAllWindows.AppVersion holds its final value, because the about texts embed that value
' when they are built.
Option Strict Off
Option Explicit On

Module fktTranslation
	
	'---------------------------------------------------------------------------------------------------
	'   Desc:        Language definition. Translations for text which are required
	'---------------------------------------------------------------------------------------------------
	'Declare text translation variables
	Public Lang(1000) As String
	''' <summary>
	''' Both tables have indexes 0 to 1000, like Lang; only the indexes assigned in MyTranslation
	''' hold text, and every other slot, including 0, stays Nothing, so reading an unassigned index
	''' yields Nothing rather than an error.
	''' </summary>
	Public LangEN(1000) As String
	Public LangDE(1000) As String
	
	''' <summary>
	''' Running it again overwrites the same slots with the same values, except that the
	''' version-bearing texts take the current AppVersion.
	''' </summary>
	Public Sub MyTranslation()
		Dim intRow As Integer
		
		
		'Declare English Translations
		LangEN(1) = "&Function: Close all Windows"
		LangEN(2) = "Function: &Clean Clipboard"
		LangEN(3) = "&Set Hotkeys"
		LangEN(4) = "Set &Windows Filter"
		LangEN(5) = "&Help"
		LangEN(6) = "&About"
		LangEN(7) = "&Exit"
		LangEN(8) = "Close all Windows"
		
		' Index 9 is left unassigned in both languages, as are 41 and every index above 51, so
		' those Lang entries stay Nothing.
		LangEN(10) = "Hotkeys"
		LangEN(11) = "Close all Windows"
		LangEN(12) = "Clean Clipboard"
		LangEN(13) = "CTRL"
		LangEN(14) = "ALT"
		LangEN(15) = "Shift"
		LangEN(16) = "OK"
		LangEN(17) = "Cancel"
		LangEN(18) = "&Apply"
		LangEN(19) = "&Hotkeys activated"
		' Texts 20 and 43 differ only in the final question, save versus add, which keeps the two
		' confirmations distinct; vbCr separates their lines when they are shown in a message box.
		LangEN(20) = "You should specify a modifier key (CTRL / Shift / Alt) for the hotkey." & vbCr & "Without modifier the danger that you activate the hotkey unintendedly is high." & vbCr & "Do you want to save this hotkey anyway ?"
		LangEN(21) = "Autostart &Program"
		' Texts 22 and 23 are two halves of one message with a number spliced between them:
		' Lang(22) & 10 & Lang(23) reads "...within 10 days.", because 22 ends with a space and 23
		' begins with one.
		LangEN(22) = "Important:" & vbCrLf & "You should buy a licensed 'CloseAllWindows'" & vbCrLf & "version within "
		LangEN(23) = " days." & vbCrLf & "A licensed version can be obtained at: " & vbCrLf & "http://www.galnedor.com/tools/" & vbCrLf & vbCrLf & "Hint: The above text is also copied to the Clipboard."
		LangEN(24) = "The Test-License for 'CloseAllWindows' has expired." & vbCrLf & "A licensed version can be obtained at: " & vbCrLf & "http://www.galnedor.com/tools/" & vbCrLf & vbCrLf & "Hint: The above text is also copied to the Clipboard."
		' AppVersion is read only when this line runs, so texts 25 and 26 keep that value even if
		' it changes later; the two differ only in the test versus licensed label.
		LangEN(25) = "Close all Windows / Clean Clipboard" & vbCr & vbCr & "Test-Version V" & frmCloseAllWindows.AppVersion & vbCr & vbCr & "Copyright 2004-2015" & vbCr & vbCr & "GalneDor Corp." & vbCr & "John Cymeno" & vbCr & "Switzerland" & vbCr & vbCr & vbCr & "Internet: www.galnedor.com/tools" & vbCr & "(E-Mail see Internet page)"
		LangEN(26) = "Close all Windows / Clean Clipboard" & vbCr & vbCr & "Licensed-Version V" & frmCloseAllWindows.AppVersion & vbCr & vbCr & "Copyright 2004-2015" & vbCr & vbCr & "GalneDor Corp." & vbCr & "John Cymeno" & vbCr & "Switzerland" & vbCr & vbCr & vbCr & "Internet: www.galnedor.com/tools" & vbCr & "(E-Mail see Internet page)"
		LangEN(27) = "The program: 'Write.exe' could not be found !" & vbCr & "You can open the document manually at the " & vbCr & "location shown at the bottom of this window."
		' Text 28 ends with a colon and a space so that path names can be appended directly after
		' it.
		LangEN(28) = "CloseAllWindows needs to define a location for saving internal settings. " & vbCr & "On this PC the following paths can not be written to: "
		LangEN(29) = "The following path will be used: C:\CloseAllWindows"
		' Text 30 begins with a space because it is appended directly after a name, as in name &
		' Lang(30).
		LangEN(30) = " could not be found !" & vbCrLf & "Possible reason: The file 'CloseAllWindows.exe' was moved away from the installed directory."
		LangEN(31) = "Text Hotkey Assignment"
		LangEN(32) = "Text Hotkeys"
		LangEN(33) = "&Delete"
		LangEN(34) = "&Add"
		LangEN(35) = "&Browse..."
		LangEN(36) = "&OK"
		LangEN(37) = "C&TRL"
		LangEN(38) = "&Shift"
		LangEN(39) = "A&LT"
		LangEN(40) = "No text. Please enter a text first."
		LangEN(42) = "Error found in HotKey file"
		LangEN(43) = "You should specify a modifier key (CTRL / Shift / Alt) for the hotkey." & vbCr & "Without modifier the danger that you activate the hotkey unintendedly is high." & vbCr & "Do you want to add this hotkey anyway ?"
		LangEN(44) = "Please specify a key character for the Hotkey"
		' Texts 45 and 46 wrap a file name as Lang(45) & name & Lang(46); the English 46 starts
		' with ". " to close that sentence, while the German 46 supplies the verb that completes
		' it.
		LangEN(45) = "Recorder could not write to: "
		LangEN(46) = ". " & vbCr & "Possible Reason: File is read only or locked."
		' Texts 47 and 48 put the rejected text in quotes: 47 ends with the opening apostrophe and
		' 48 begins with the closing one.
		LangEN(47) = "The text: '"
		LangEN(48) = "' can not be processed!" & vbCr & "Keep in mind { } characters are just allowed together with certain commands."
		LangEN(49) = "Text - Hotkeys"
		LangEN(50) = "The Option: 'Hotkeys activated' is not active. Hotkeys just work if this option is switched on. " & vbCr & "Do you want to activate hotkeys ?"
		LangEN(51) = "ms delay between applications"
		
		'Declare German Translations
		LangDE(1) = "&Funktion: Alle Fenster schliessen"
		LangDE(2) = "Funktion: &Zwischenablage reinigen"
		LangDE(3) = "&Schnelltasten definieren"
		LangDE(4) = "Fenster Filter &definieren"
		LangDE(5) = "&Hilfe"
		LangDE(6) = "&Information"
		LangDE(7) = "&Beenden"
		LangDE(8) = "Alle Fenster schliessen"
		
		LangDE(10) = "Schnelltasten (Hotkeys)"
		LangDE(11) = "Alle Fenster schliessen"
		LangDE(12) = "Zwischenablage reinigen"
		LangDE(13) = "STRG"
		LangDE(14) = "ALT"
		LangDE(15) = "Umschalt"
		LangDE(16) = "OK"
		LangDE(17) = "Abbrechen"
		LangDE(18) = "&Anwenden"
		LangDE(19) = "&Schnelltasten aktiviert"
		LangDE(20) = "Es sollte eine der Modifikator-Tasten: (STRG / Umschalt / Alt) für die Schnelltaste ausgewählt werden." & vbCr & "Ohne Modifikator-Taste besteht die grosse Gefahr, dass die Schnelltaste ungewollt aktiviert wird." & vbCr & "Soll die Schnelltaste trotzdem gespeichert werden ?"
		LangDE(21) = "Autostart &Programm"
		LangDE(22) = "Wichtig:" & vbCrLf & "Eine lizenzierte 'CloseAllWindows' Version sollte innert "
		LangDE(23) = " Tagen erworben werden. " & vbCrLf & "Die Bestellung kann über folgende Internet Adresse erfolgen: " & vbCrLf & "http://www.galnedor.com/tools-de/" & vbCrLf & vbCrLf & "Hinweis: Dieser Text wurde auch in die Zwischenablage kopiert."
		LangDE(24) = "Die Test-Lizenz für 'CloseAllWindows' ist abgelaufen" & vbCrLf & "Eine lizenzierte Version erhält man bei folgender Internet Adresse : " & vbCrLf & "http://www.galnedor.com/tools-de/" & vbCrLf & vbCrLf & "Hinweis: Dieser Text wurde auch in die Zwischenablage kopiert."
		LangDE(25) = "Alle Fenster schliessen / Zwischenablage reinigen" & vbCr & vbCr & "Test-Version V" & frmCloseAllWindows.AppVersion & vbCr & vbCr & "Copyright 2004-2015" & vbCr & vbCr & "GalneDor Corp." & vbCr & "John Cymeno" & vbCr & "Switzerland" & vbCr & vbCr & vbCr & "Internet: www.galnedor.com/tools-de" & vbCr & "(E-Mail siehe Internet Seite)"
		LangDE(26) = "Alle Fenster schliessen / Zwischenablage reinigen" & vbCr & vbCr & "Lizenzierte Version V" & frmCloseAllWindows.AppVersion & vbCr & vbCr & "Copyright 2004-2015" & vbCr & vbCr & "GalneDor Corp." & vbCr & "John Cymeno" & vbCr & "Switzerland" & vbCr & vbCr & vbCr & "Internet: www.galnedor.com/tools-de" & vbCr & "(E-Mail siehe Internet Seite)"
		LangDE(27) = "Das Programm: 'Write.exe' wurde nicht gefunden." & vbCr & "Das Dokument kann manuell geöffnet werden. " & vbCr & "Dazu muss die Datei im Verzeichnis, " & vbCr & "welches am unteren Ende des Fensters angezeigt wird, " & vbCr & "doppelgeklickt werden."
		LangDE(28) = "Der Fenster-Schliesser benötigt einen Speicherplatz für die Einstellungen. " & vbCr & "Auf diesem PC kann auf folgenden Pfaden nicht geschrieben werden: "
		LangDE(29) = "Daher wird der folgende Pfad verwendet: C:\CloseAllWindows"
		LangDE(30) = " ist nicht auffindbar !" & vbCrLf & "Mögliche Ursache: Die Datei 'CloseAllWindows.exe' wurde aus dem installierten Verzeichnis verschoben."
		LangDE(31) = "Text Schnelltasten Zuweisung"
		LangDE(32) = "Text Schnell-Tasten (Hotkeys)"
		LangDE(33) = "&Löschen"
		LangDE(34) = "&Hinzufügen"
		LangDE(35) = "&Durchsuchen..."
		LangDE(36) = "&OK"
		LangDE(37) = "&CTRL"
		LangDE(38) = "S&hift"
		LangDE(39) = "&ALT"
		LangDE(40) = "Kein Text vorhanden. Bitte erst Text eingeben."
		LangDE(42) = "Die Schnell-Tasten Datei enthält einen Fehler"
		LangDE(43) = "Es sollte eine der Modifikator-Tasten: (STRG / Umschalt / Alt) für die Schnelltaste ausgewählt werden." & vbCr & "Ohne Modifikator-Taste besteht die grosse Gefahr, dass die Schnelltaste ungewollt aktiviert wird." & vbCr & "Soll die Schnelltaste trotzdem hinzugefügt werden ?"
		LangDE(44) = "Bitte einen Buchstaben oder Funktionstaste für die Schnelltaste wählen"
		LangDE(45) = "Der Recorder konnte nicht in die Datei: "
		LangDE(46) = " schreiben." & vbCr & "Möglicher Grund: Datei ist schreibgeschützt oder blockiert."
		LangDE(47) = "Der Text: '"
		LangDE(48) = "' kann nicht ausgegeben werden!" & vbCr & "Wichtig: { } Zeichen dürfen nur zusammen mit speziellen Befehlen verwendet werden."
		LangDE(49) = "Text - Hotkeys"
		LangDE(50) = "Die Option: 'Schnelltasten aktiviert' ist nicht aktiv. Schnelltasten funktionieren nur wenn diese Option eingeschaltet ist. " & vbCr & "Sollen die Schnelltasten aktiviert werden ?"
		LangDE(51) = "ms Verzögerung zwischen Applikationen"
		
		' Copies every index from 1 to 1000, empty ones included, so Lang mirrors the chosen table
		' exactly; index 0 is skipped and stays Nothing.
		For intRow = 1 To 1000
			'copy the language from the given, existing language into the Lang variable
			If conGLObMakeReleaseVersion = False Then
				If bGLObLanguageEnglish = True Then
					'English
					Lang(intRow) = LangEN(intRow)
				Else
					'German
					Lang(intRow) = LangDE(intRow)
				End If
			Else
				' A release build always uses English, whatever bGLObLanguageEnglish says.
				Lang(intRow) = LangEN(intRow)
			End If
		Next intRow
	End Sub
End Module
