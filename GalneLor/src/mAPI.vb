' Holds Win32 declarations and message constants that other code calls directly, plus two helpers
' built on them. One helper starts a sound file playing and the other waits a given number of
' seconds while still handling window messages.
Option Strict Off
Option Explicit On
Module mAPI
	''' <summary>
	''' SendMessage and SendMessageLong both bind to SendMessageA. This one passes lParam as a
	''' string reference for messages that carry text, while SendMessageLong passes it as a plain
	''' number.
	''' </summary>
	Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As String) As Integer
    Public Declare Function lstrlen Lib "kernel32" Alias "lstrlenA" (ByVal lpString As String) As Long
    Public Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal pVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function SendMessageLong Lib "user32" Alias "SendMessageA" (ByVal hwnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Long
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Long, ByVal lpFileName As String) As Long

    Public Const CB_LIMITTEXT As Short = &H141S
    Public Const EM_LIMITTEXT As Short = &HC5S
    Public Const WM_USER As Short = &H400S
    Public Const WM_PASTE As Short = &H302S
	Public Const WM_COPY As Short = &H301S
	Public Const WM_CUT As Short = &H300S
	Public Const EM_LINEINDEX = &HBB
	Public Const EM_CANUNDO As Short = &HC6S
	Public Const EM_UNDO As Short = &HC7S
	Public Const EM_LINEFROMCHAR = &HC9
	''' <summary>
	''' From here on, the rich edit messages are offsets from WM_USER, so EM_REDO is &amp;H400 + 84
	''' = &amp;H454.
	''' </summary>
	Public Const EM_CANPASTE = (WM_USER + 50)
	Public Const EM_HIDESELECTION = (WM_USER + 63)
	Public Const EM_REQUESTRESIZE = (WM_USER + 65)
	Public Const EM_SETUNDOLIMIT = (WM_USER + 82)
    Public Const EM_REDO = WM_USER + 84
    Public Const EM_CANREDO = WM_USER + 85
    Public Const EM_GETUNDONAME = WM_USER + 86
    Public Const EM_GETREDONAME = WM_USER + 87
    Public Const EM_STOPGROUPTYPING = WM_USER + 88
    Public Const EM_SETTEXTMODE = WM_USER + 89
    Public Const EM_GETTEXTMODE = WM_USER + 90
    Public Const EM_AUTOURLDETECT = WM_USER + 91

    Public Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As Integer
    Private Const CB_GETCURSEL As Integer = 327
    Private Const CB_SETCURSEL As Integer = 334
    Private Const LB_SETCURSEL As Integer = 390
    Private Const LB_GETCURSEL As Integer = 392

    Public Const SOCKET_ERROR As Integer = -1


    Public Const MAX_FILENAME_LEN As Short = 256
	''' <summary>
	''' The extended styles are bit flags, so 32 Or 1 = 33 turns on full-row selection and grid
	''' lines in a single LVM_SETEXTENDEDLISTVIEWSTYLE message (&amp;H1000 + 54 = &amp;H1036).
	''' </summary>
	Public Const LVS_EX_FULLROWSELECT = 32
	Public Const LVS_EX_GRIDLINES = 1
	Public Const LVM_FIRST = &H1000
	Public Const LVM_SETEXTENDEDLISTVIEWSTYLE = LVM_FIRST + 54
	Public Const LVM_GETEXTENDEDLISTVIEWSTYLE = LVM_FIRST + 55
    Public Const SND_SYNC = &H0
    Public Const SND_ASYNC = &H1
    Public Const SND_FILENAME = &H20000
    Public Const SND_RESOURCE = &H40004


    ''' <summary>
    ''' Each member is a distinct power of two, so values from the plain/rich, undo and code page
    ''' pairs can be combined with Or.
    ''' </summary>
    Public Enum eTextMode
        TM_PLAINTEXT = &H1
        TM_RICHTEXT = &H2
        TM_SINGLELEVELUNDO = &H4
        TM_MULTILEVELUNDO = &H8
        TM_SINGLECODEPAGE = &H10
        TM_MULTICODEPAGE = &H20
    End Enum

    ''' <summary>
    ''' Polling step for Delay, in milliseconds. Elapsed time is counted in 0.05 second increments.
    ''' </summary>
    Const MS_DELAY As Integer = 50

    Public Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As Integer, ByVal dwFlags As Integer) As Integer
    Public Sub PlaySoundFile(ByVal fileName As String)
        ' Errors from the sound call are ignored, so a playback problem does not reach the caller.
        On Error Resume Next
        ' An empty name or a missing file plays nothing. Otherwise SND_ASYNC makes PlaySound
        ' return at once while the sound plays.
        If Len(fileName) > 0 Then
            If IO.File.Exists(fileName) Then
                PlaySound(fileName, 0, SND_ASYNC Or SND_FILENAME)
            End If
        End If

    End Sub
    Public Function Delay(ByVal Times As Single)
        '-------------------------------------------------
        'Function:  Delay
        '-------------------------------------------------
        'Purpose:   pauses for a specified number of seconds
        'Inputs:    Times - seconds
        'Returns:   nothing
        '-------------------------------------------------
        Dim LngStart As Long
        Dim bContinue As Boolean
        Dim dcurrtime As Single


        bContinue = True

        dcurrtime = 0
        ' Elapsed time is summed in MS_DELAY steps rather than measured directly, so Delay(1)
        ' waits for about twenty steps.
        Do While bContinue And (dcurrtime < Times)

            ' LngStart starts at 0, so the first pass normally counts a step at once. After that,
            ' a step counts only after at least 50 ms since the previous one.
            If LngStart + MS_DELAY <= GetTickCount() Then
                LngStart = GetTickCount()
                dcurrtime = dcurrtime + MS_DELAY / 1000
            End If

            ' Handling pending messages on each pass keeps forms responsive during the wait
            ' instead of freezing until Delay returns.
            System.Windows.Forms.Application.DoEvents()
        Loop

    End Function

End Module
