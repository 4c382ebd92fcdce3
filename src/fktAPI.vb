' Declares the Win32 functions and constants the program uses to enumerate top-level windows, post
' messages to them, read and write registry values, look up shell folders and synthesize
' keystrokes. Each Declare or DllImport only binds a managed signature to a native export, so
' calls work only while the argument types match the native ones. The A-suffixed aliases marshal
' Strings as single-byte text, and their ByVal String parameters act as output buffers that the
' caller must pre-size. Some native functions are declared several times under different names so
' one call can take a String, an Integer by reference or a plain zero.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Module fktAPI
	
	Public lngGLObCountWindows As Integer
	
	''' <summary>
	''' Callback shape for EnumWindows: the system calls it once per top-level window with that
	''' window's handle and the lParam given to EnumWindows; returning nonzero continues the walk,
	''' returning 0 stops it early.
	''' </summary>
	Public Delegate Function EnumWindowsProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Integer
	
	'void* argument
	Public Declare Auto Function PostMessage Lib "user32.dll" Alias "PostMessage" (ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
	
	''' <summary>
	''' The delegate passed here only has to stay alive until EnumWindows returns, because the
	''' enumeration runs synchronously on the calling thread.
	''' </summary>
	Public Declare Function EnumWindows Lib "user32.dll" (ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As Integer) As Integer
	Public Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As IntPtr) As Integer
	Public Declare Function IsWindowVisible Lib "USER32" (ByVal hWnd As Integer) As Integer
	Public Declare Function GetWindowLong Lib "USER32" Alias "GetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
	''' <summary>
	''' The ByVal String is an output buffer: fill it first with cch characters, where cch is
	''' GetWindowTextLength plus 1 for the terminating null; for a five-character title pass a
	''' six-character buffer, the call returns 5, and the title is the first 5 characters.
	''' </summary>
	Public Declare Function GetWindowText Lib "USER32" Alias "GetWindowTextA" (ByVal hWnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
	
	''' <summary>
	''' Two bytes in declaration order, LowByte first, matching a 16-bit value as it is stored in
	''' little-endian memory; for &amp;H0141, LowByte is &amp;H41 and HiByte is &amp;H01.
	''' </summary>
	Public Structure HiLowByteType
		Dim LowByte As Byte
		Dim HiByte As Byte
	End Structure
	
	Public Structure IntegerType
		Dim i As Short
	End Structure
	
	''' <summary>
	''' Returns the thread id and writes the owning process id into lpdwProcessId; SetLastError lets
	''' Marshal.GetLastWin32Error report why a zero result failed.
	''' </summary>
	<DllImport("user32.dll", SetLastError:=True)>
	Public Function GetWindowThreadProcessId(ByVal hwnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
	End Function
	
	'Registry parameters
	Public Const REG_SZ As Integer = 1
	Public Const REG_DWORD As Integer = 4
	''' <summary>
	''' The predefined root keys are written as negative decimals because their hex values have the
	''' top bit set and so exceed the positive Integer range.
	''' </summary>
	Public Const HKEY_CLASSES_ROOT As Integer = -2147483648 '&H80000000
	Public Const HKEY_CURRENT_USER As Integer = -2147483647 '&H80000001
	Public Const HKEY_LOCAL_MACHINE As Integer = -2147483646 '&H80000002
	Public Const HKEY_USERS As Integer = -2147483645 '&H80000003
	Public Const ERROR_NONE As Short = 0
	Public Const ERROR_BADDB As Short = 1
	Public Const ERROR_BADKEY As Short = 2
	Public Const ERROR_CANTOPEN As Short = 3
	Public Const ERROR_CANTREAD As Short = 4
	Public Const ERROR_CANTWRITE As Short = 5
	Public Const ERROR_OUTOFMEMORY As Short = 6
	Public Const ERROR_ARENA_TRASHED As Short = 7
	Public Const ERROR_ACCESS_DENIED As Short = 8
	Public Const ERROR_INVALID_PARAMETERS As Short = 87
	Public Const ERROR_NO_MORE_ITEMS As Short = 259
	Public Const KEY_QUERY_VALUE As Short = &H1s
	Public Const KEY_SET_VALUE As Short = &H2s
	Public Const KEY_ALL_ACCESS As Short = &H3Fs
	Public Const REG_OPTION_NON_VOLATILE As Short = 0 '  Parameter is ignored
	
	''' <summary>
	''' Every handle returned through phkResult by the open or create calls below must be passed
	''' here once when done, or the key stays open.
	''' </summary>
	Public Declare Function ImaRegCloseKey Lib "advapi32.dll" Alias "RegCloseKey" (ByVal hKey As Integer) As Integer
	''' <summary>
	''' Opens the subkey if it exists and creates it otherwise; lpdwDisposition reports which of the
	''' two happened.
	''' </summary>
	Public Declare Function ImaRegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As Integer, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
	Public Declare Function ImaRegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	''' <summary>
	''' These three declarations bind the same RegQueryValueExA and differ only in how lpData is
	''' marshalled: a pre-sized String buffer for REG_SZ, an Integer by reference for REG_DWORD with
	''' lpcbData 4, or a plain 0, which makes the call fill in only lpType and the required size in
	''' lpcbData.
	''' </summary>
	Public Declare Function ImaRegQueryValueExString Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	Public Declare Function ImaRegQueryValueExLong Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
	Public Declare Function ImaRegQueryValueExNULL Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Integer, ByRef lpcbData As Integer) As Integer
	''' <summary>
	''' For the String form, cbData counts bytes including the terminating null, so "abc" needs 4;
	''' the Integer form uses cbData 4 with REG_DWORD.
	''' </summary>
	Public Declare Function ImaRegSetValueExString Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpValue As String, ByVal cbData As Integer) As Integer
	Public Declare Function ImaRegSetValueExLong Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef lpValue As Integer, ByVal cbData As Integer) As Integer
	
	Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
	
	Public Declare Function GetWindow Lib "USER32" (ByVal hWnd As Integer, ByVal wCmd As Integer) As Integer
	Public Declare Function ShowWindow Lib "USER32" (ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
	
	Public Const GWL_HWNDPARENT As Short = -8
	''' <summary>
	''' A window's extended style is tested with (GetWindowLong(hWnd, GWL_EXSTYLE) And
	''' WS_EX_TOOLWINDOW) &lt;&gt; 0; GW_OWNER passed to GetWindow returns the owner window, or 0 if
	''' there is none.
	''' </summary>
	Public Const GWL_EXSTYLE As Short = -20
	Public Const WS_EX_TOOLWINDOW As Short = 128
	Public Const GW_OWNER As Short = 4
	Public Const SW_HIDE As Short = 0
	Public Const SW_SHOW As Short = 5
	
	''' <summary>
	''' Sending WM_CLOSE with PostMessage only queues the request and returns at once, so the target
	''' window handles the close later on its own thread.
	''' </summary>
	Public Const WM_CLOSE As Short = &H10s
	
	Public Const SHGFP_TYPE_CURRENT As Short = 0
	Public Const SHGFP_TYPE_DEFAULT As Short = 1
	Public Const S_OK As Short = 0
	Public Const S_FALSE As Short = 1
	Public Const E_INVALIDARG As Integer = -2147024809
	Public Const CSIDL_FLAG_CREATE As Short = &H8000s '  (force creation of requested folder if it doesn't exist yet)
	Public Const CSIDL_FLAG_DONT_VERIFY As Short = &H4000s '  (return an unverified folder path)
	Public Const CSIDL_ADMINTOOLS As Short = &H30s
	Public Const CSIDL_ALTSTARTUP As Short = &H1Ds
	Public Const CSIDL_APPDATA As Short = &H1As
	Public Const CSIDL_BITBUCKET As Short = &HAs
	Public Const CSIDL_COMMON_ADMINTOOLS As Short = &H2Fs
	Public Const CSIDL_COMMON_ALTSTARTUP As Short = &H1Es
	Public Const CSIDL_COMMON_APPDATA As Short = &H23s
	Public Const CSIDL_COMMON_DESKTOPDIRECTORY As Short = &H19s
	Public Const CSIDL_COMMON_DOCUMENTS As Short = &H2Es
	Public Const CSIDL_COMMON_FAVORITES As Short = &H1Fs
	Public Const CSIDL_COMMON_PROGRAMS As Short = &H17s
	Public Const CSIDL_COMMON_STARTMENU As Short = &H16s
	Public Const CSIDL_COMMON_STARTUP As Short = &H18s
	Public Const CSIDL_COMMON_TEMPLATES As Short = &H2Ds
	Public Const CSIDL_CONTROLS As Short = &H3s
	Public Const CSIDL_COOKIES As Short = &H21s
	Public Const CSIDL_DESKTOP As Short = &H0s
	Public Const CSIDL_DESKTOPDIRECTORY As Short = &H10s
	Public Const CSIDL_DRIVES As Short = &H11s
	Public Const CSIDL_FAVORITES As Short = &H6s
	Public Const CSIDL_FONTS As Short = &H14s
	Public Const CSIDL_HISTORY As Short = &H22s
	Public Const CSIDL_INTERNET As Short = &H1s
	Public Const CSIDL_INTERNET_CACHE As Short = &H20s
	Public Const CSIDL_LOCAL_APPDATA As Short = &H1Cs
	Public Const CSIDL_MYPICTURES As Short = &H27s
	Public Const CSIDL_NETHOOD As Short = &H13s
	Public Const CSIDL_NETWORK As Short = &H12s
	Public Const CSIDL_PERSONAL As Short = &H5s
	Public Const CSIDL_PRINTERS As Short = &H4s
	Public Const CSIDL_PRINTHOOD As Short = &H1Bs
	Public Const CSIDL_PROFILE As Short = &H28s
	Public Const CSIDL_PROGRAM_FILES As Short = &H26s
	Public Const CSIDL_PROGRAM_FILES_COMMON As Short = &H2Bs
	Public Const CSIDL_PROGRAM_FILES_COMMONX86 As Short = &H2Cs
	Public Const CSIDL_PROGRAM_FILESX86 As Short = &H2As
	Public Const CSIDL_PROGRAMS As Short = &H2s
	Public Const CSIDL_RECENT As Short = &H8s
	Public Const CSIDL_SENDTO As Short = &H9s
	Public Const CSIDL_STARTMENU As Short = &HBs
	Public Const CSIDL_STARTUP As Short = &H7s
	Public Const CSIDL_SYSTEM As Short = &H25s
	Public Const CSIDL_SYSTEMX86 As Short = &H29s
	Public Const CSIDL_TEMPLATES As Short = &H15s
	Public Const CSIDL_WINDOWS As Short = &H24s
	
	''' <summary>
	''' lpszPath must be a pre-sized buffer of at least 260 characters; nFolder takes one of the
	''' CSIDL values above, and the HRESULT result is compared with S_OK, S_FALSE or E_INVALIDARG.
	''' </summary>
	Public Declare Function SHGetFolderPath Lib "shell32.dll" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal lpszPath As String) As Integer
	Public Declare Function SHGetSpecialFolderPath Lib "shell32.dll" Alias "SHGetSpecialFolderPathA" (ByVal hwndOwner As Integer, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Integer) As Integer
	Declare Function SendMessageByNum Lib "USER32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	
	'-----------------------------------------------------
	'for Set keyboard Hotkeys
	'-----------------------------------------------------
	
	Public Declare Function GetKeyState Lib "USER32" (ByVal nVirtKey As Integer) As Short
	''' <summary>
	''' A synthesized keystroke needs two calls per key, one without flags and one with
	''' KEYEVENTF_KEYUP; modifiers such as VK_SHIFT must go down before the key and up after it, or
	''' they stay held.
	''' </summary>
	Public Declare Sub keybd_event Lib "USER32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
	Public Declare Function MapVirtualKey Lib "USER32" Alias "MapVirtualKeyA" (ByVal wCode As Integer, ByVal wMapType As Integer) As Integer
	''' <summary>
	''' The Short result holds the virtual key in its low byte and the required modifiers in its
	''' high byte (1 Shift, 2 Ctrl, 4 Alt); for "A" (65) it is &amp;H0141, meaning key &amp;H41 with
	''' Shift, and -1 means no key produces the character.
	''' </summary>
	Public Declare Function VkKeyScan Lib "USER32" Alias "VkKeyScanA" (ByVal ch As Byte) As Short
	
	''' <summary>
	''' Sent through SendMessageByNum to a list box, wParam sets the scrollable width in pixels, so
	''' long entries can be scrolled horizontally.
	''' </summary>
	Public Const LB_SETHORIZONTALEXTENT As Short = &H194s
	
	Public Const VK_SHIFT As Short = 16 ' SHIFT key (16 = &H10)
	Public Const VK_CONTROL As Short = 17 ' CTRL key (17 = &H11)
	Public Const VK_MENU As Short = 18 ' ALT key (18 = &H12)
	
	Public Const KEYEVENTF_KEYUP As Short = &H2s ' For KeyUp event
	Public Const KEYEVENTF_EXTENDEDKEY As Short = &H1s ' Extended key (For Function keys?)
	
	Public Const VK_RETURN As Short = 13
	
	''' <summary>
	''' Holds 1001 slots, indexes 0 to 1000; because it is Public, every caller shares the same
	''' contents.
	''' </summary>
	Public arWindows(1000) As Integer
End Module
