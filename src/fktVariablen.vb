Option Strict Off
Option Explicit On
Module fktVariablen
	
	'---------------------------------------------------------------------------------------------------
	'   Desc:        Define Language
	'---------------------------------------------------------------------------------------------------
	'******************************************************************************************************************
	'******************************************************************************************************************
	
	'!!!     Define language and mode for the next release build !!!!
	
	'******************************************************************************************************************
	'******************************************************************************************************************
	
	'Define the language and release type
	
	Public Const conGLObMakeReleaseVersion As Boolean = False '<<<<<<<<<<<<<<<<< True is for the release version / False is for the internal use
	''' <summary>
	''' This is only read in MyTranslation. False selects German while conGLObMakeReleaseVersion is
	''' False.
	''' </summary>
	Public Const bGLObLanguageEnglish As Boolean = False '<<<<<<<<<<<<<<<<< Flag is ignored if flag Make release version is True.
	
	'Declare version addon. for internal and for release version
	Public Const APP_VERSION_ADDON As String = ""
	
	'Declare the name of the program. (registry location)
	Public Const APP_REG_NAME As String = "CloseAllWindows"
	
	'Declare the license status
	Public bGLObLicenseExpired As Boolean
	Public nGLObWindowsFilterLines As Short
	''' <summary>
	''' 10001 slots, indices 0 to 10000. nGLObWindowsFilterLines is a Short, so it tops out at
	''' 32767.
	''' </summary>
	Public arrGLObFilterArray(10000) As String
	
	'Flag for setting inverse filter
	Public bGLObInverse As Boolean
	
	'----------------------------------------------------------------------------------------
	' Path variables
	'----------------------------------------------------------------------------------------
	Public svGLObPathAppData As String
	
	'----------------------------------------------------------------------------------------
	' Variable for Hotkeys  array
	'----------------------------------------------------------------------------------------
	Public svGLObHotKeyText As String
	''' <summary>
	''' Bounds are inclusive, giving 4 x 1001 slots. Elements are Object, so with Option Strict Off
	''' their values are converted late-bound.
	''' </summary>
	Public arrGLObTextHotKeys(3, 1000) As Object
	Public bGLObTimer2Flag As Object
	Public intGLObTemp As Integer
End Module
