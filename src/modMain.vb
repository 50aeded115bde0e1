' Declares special-folder identifiers, their modifier flags, result codes and two Win32 entry
' points that turn those identifiers into file system paths. A folder identifier, optionally
' combined with a flag, goes to SHGetFolderPath together with a preallocated ANSI string buffer.
' GetLongPathName can then expand an 8.3 short path into its long form.
Option Strict Off
Option Explicit On

Module modMain
	
	
	''' <summary>
	''' Buffer length SHGetFolderPath requires for pszPath; the string must be pre-sized, e.g.
	''' Space(MAX_PATH), and the path read up to its first null character.
	''' </summary>
	Public Const MAX_PATH As Short = 260
	
	''' <summary>
	''' Folder identifiers for nFolder; the "s" suffix makes each literal Short, which widens to
	''' Integer.
	''' </summary>
	Public Const CSIDL_DESKTOP As Integer = &H0s
	Public Const CSIDL_PROGRAMS As Integer = &H2s
	Public Const CSIDL_PERSONAL As Integer = &H5s
	Public Const CSIDL_FAVORITES As Integer = &H6s
	Public Const CSIDL_STARTUP As Integer = &H7s
	Public Const CSIDL_RECENT As Integer = &H8s
	Public Const CSIDL_SENDTO As Integer = &H9s
	Public Const CSIDL_STARTMENU As Integer = &HBs
	Public Const CSIDL_MYMUSIC As Integer = &HDs
	Public Const CSIDL_DESKTOPDIRECTORY As Integer = &H10s
	Public Const CSIDL_NETHOOD As Integer = &H13s
	Public Const CSIDL_FONTS As Integer = &H14s
	Public Const CSIDL_TEMPLATES As Integer = &H15s
	Public Const CSIDL_COMMON_STARTMENU As Integer = &H16s
	Public Const CSIDL_COMMON_PROGRAMS As Integer = &H17s
	Public Const CSIDL_COMMON_STARTUP As Integer = &H18s
	Public Const CSIDL_COMMON_DESKTOPDIRECTORY As Integer = &H19s
	Public Const CSIDL_APPDATA As Integer = &H1As
	Public Const CSIDL_PRINTHOOD As Integer = &H1Bs
	Public Const CSIDL_LOCAL_APPDATA As Integer = &H1Cs
	Public Const CSIDL_ALTSTARTUP As Integer = &H1Ds
	Public Const CSIDL_COMMON_ALTSTARTUP As Integer = &H1Es
	Public Const CSIDL_COMMON_FAVORITES As Integer = &H1Fs
	Public Const CSIDL_INTERNET_CACHE As Integer = &H20s
	Public Const CSIDL_COOKIES As Integer = &H21s
	Public Const CSIDL_HISTORY As Integer = &H22s
	Public Const CSIDL_COMMON_APPDATA As Integer = &H23s
	Public Const CSIDL_WINDOWS As Integer = &H24s
	Public Const CSIDL_SYSTEM As Integer = &H25s
	Public Const CSIDL_PROGRAM_FILES As Integer = &H26s
	Public Const CSIDL_MYPICTURES As Integer = &H27s
	Public Const CSIDL_PROFILE As Integer = &H28s
	Public Const CSIDL_COMMON_TEMPLATES As Integer = &H2Ds
	Public Const CSIDL_COMMON_DOCUMENTS As Integer = &H2Es
	Public Const CSIDL_COMMON_ADMINTOOLS As Integer = &H2Fs
	Public Const CSIDL_ADMINTOOLS As Integer = &H30s
	Public Const CSIDL_CONNECTIONS As Integer = &H31s
	Public Const CSIDL_COMMON_MUSIC As Integer = &H35s
	Public Const CSIDL_COMMON_PICTURES As Integer = &H36s
	Public Const CSIDL_COMMON_VIDEO As Integer = &H37s
	Public Const CSIDL_RESOURCES As Integer = &H38s
	Public Const CSIDL_RESOURCES_LOCALIZED As Integer = &H39s
	Public Const CSIDL_COMMON_OEM_LINKS As Integer = &H3As
	Public Const CSIDL_CDBURN_AREA As Integer = &H3Bs
	Public Const CSIDL_PROGRAM_FILES_COMMON As Integer = &H2Bs
	Public Const CSIDL_COMPUTERSNEARME As Integer = &H3Ds
	
	''' <summary>
	''' Flags sit in the high byte and are Or-ed onto a folder identifier, e.g. CSIDL_APPDATA Or
	''' CSIDL_FLAG_CREATE = &amp;H801A. And CSIDL_FLAG_MASK recovers &amp;H8000, and And Not
	''' CSIDL_FLAG_MASK recovers &amp;H1A.
	''' </summary>
	Public Const CSIDL_FLAG_CREATE As Integer = &H8000
	Public Const CSIDL_FLAG_DONT_VERIFY As Integer = &H4000s
	Public Const CSIDL_FLAG_NO_ALIAS As Integer = &H1000s
	Public Const CSIDL_FLAG_PER_USER_INIT As Integer = &H800s
	Public Const CSIDL_FLAG_MASK As Integer = &HFF00
	''' <summary>
	''' dwFlags values: the folder's current location versus its default location.
	''' </summary>
	Public Const SHGFP_TYPE_CURRENT As Short = 0
	Public Const SHGFP_TYPE_DEFAULT As Short = 1
	''' <summary>
	''' SHGetFolderPath return values: S_FALSE means the identifier is valid but the folder does not
	''' exist, and E_INVALIDARG means the identifier is not valid.
	''' </summary>
	Public Const S_OK As Short = 0
	Public Const S_FALSE As Short = 1
	Public Const E_INVALIDARG As Integer = -2147024809
	Public Const CSIDL_PROGRAM_FILESX86 As Integer = &H2As
	Public Const CSIDL_PROGRAM_FILES_COMMONX86 As Integer = &H2Cs
	Public Const CSIDL_SYSTEMX86 As Integer = &H29s
	
	
	''' <summary>
	''' ANSI variant; passing 0 for hToken selects the current user.
	''' </summary>
	Public Declare Function SHGetFolderPath Lib "shfolder" Alias "SHGetFolderPathA" (ByVal hWndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal pszPath As String) As Integer
	
	''' <summary>
	''' Returns the copied length without the null, the required size if cchBuffer is too small, or
	''' 0 on failure.
	''' </summary>
	Public Declare Function GetLongPathName Lib "kernel32"  Alias "GetLongPathNameA"(ByVal lpszShortPath As String, ByVal lpszLongPath As String, ByVal cchBuffer As Integer) As Integer
	
	
End Module
