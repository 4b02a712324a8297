' Gathers the Win32 declarations, constants and structures the program uses for wave and MIDI
' device control, shell folder browsing, system shutdown and version detection, plus two helper
' functions. OPERATING_SYSTEM fills an OSVERSIONINFO through GetVersionEx and works in one of two
' modes. Without an argument it maps the platform and version numbers to one of the
' OPERATING_SYSTEM_WIN_ codes, which Pass_Settings stores in gOperatingSystem. Given a system
' name, it reports whether the running system matches that name. Nz passes non-null values through
' unchanged, and EX_Security_On_Off reports True when SecurityActive is "D".
Option Strict Off
Option Explicit On


Module SyvoTra
    ''' <summary>
    ''' WithEvents lets procedures in this module handle this dialog's events through Handles
    ''' clauses, for whichever instance is assigned to the shared field.
    ''' </summary>
    Friend WithEvents CD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' The call returns the attribute bit mask for the path, or -1 (INVALID_FILE_ATTRIBUTES) when
    ''' the path cannot be read, so callers can test for -1 to check whether the path exists.
    ''' </summary>
    Public Declare Function GetFileAttributes Lib "kernel32" Alias "GetFileAttributesA" (ByVal lpFileName As String) As Integer
	
    '
    ' constants
    '
    Public Const MIDI_MAPPER                As Integer = -1
    ''' <summary>
    ''' A device ID of -1 tells the waveOut and midiOut functions to use the system mapper rather
    ''' than one numbered device.
    ''' </summary>
    Public Const WAVE_MAPPER                As Integer = -1


    ''' <summary>
    ''' These are flags for BROWSEINFO.ulFlags and combine with Or. The value &amp;H50 is the new
    ''' dialog style (&amp;H40) together with the edit box (&amp;H10).
    ''' </summary>
    Public Const BIF_UseNewUI As Integer = &H50
    Public Const BIF_ReturnOnlyFSDirs As Integer = &H1
    Public Const BIF_DontGoBelowDomain As Integer = &H2
    Public Const BIF_ReturnFSAncestors As Integer = &H8
    ' Structures for the orginal API call.
    Public Structure structBrowseInfo
        Public hwndOwner As Integer
        Public pIDLRoot As Integer
        Public pszDisplayName As String
        Public lpszTitle As String
        ''' <summary>
        ''' Takes an Or of the BIF_ constants; for example, BIF_ReturnOnlyFSDirs Or BIF_UseNewUI
        ''' gives &amp;H51.
        ''' </summary>
        Public ulFlags As Integer
        Public lpfn As Integer
        Public lParam As Integer
        Public iImage As Integer
    End Structure

    ''' <summary>
    ''' Mirrors the ANSI OSVERSIONINFO layout that GetVersionExA fills. The caller must set
    ''' dwOSVersionInfoSize to the size of the structure before the call.
    ''' </summary>
    Public Structure OSVERSIONINFO
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformId As Integer
        ''' <summary>
        ''' ByValTStr marshals the 128 characters inline in the structure, not as a pointer, so the
        ''' size of the structure matches what GetVersionExA expects.
        ''' </summary>
        <VBFixedString(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128)> Public szCSDVersion As String
    End Structure
    Public Const VER_PLATFORM_WIN32_WINDOWS As Integer = 1
    Public Const VER_PLATFORM_WIN32_NT As Integer = 2
    Public Declare Function GetVersionEx Lib "kernel32" Alias "GetVersionExA" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer

    Public Declare Sub midiOutReset Lib "winmm.dll" (ByVal uDeviceID As Integer)

    Public Declare Function waveOutRestart Lib "winmm.dll" (ByVal uDeviceID As Integer) As Integer

    Public Declare Function waveOutPause Lib "winmm.dll" (ByVal uDeviceID As Integer) As Integer

    Public Declare Sub SetMultiAudioState Lib "multiaud" (ByVal dwMute As Integer)

    Public Declare Function waveOutGetDevCaps Lib "winmm.dll" (ByVal Ez As Integer, ByVal lpCaps As Object, ByVal uSize As Integer) As Integer
    ''' <summary>
    ''' dwVolume packs two channels: the low word is the left channel and the high word is the
    ''' right, each from 0 to &amp;HFFFF. Full volume on both channels is &amp;HFFFFFFFF, which
    ''' reads as -1 in an Integer.
    ''' </summary>
    Public Declare Function waveOutSetVolume Lib "winmm.dll" (ByVal dvID As Integer, ByVal dwVolume As Integer) As Integer
    Public Declare Function waveOutReset Lib "winmm.dll" (ByVal Ez As Integer) As Integer
    Public Structure WAVEOUTCAPS
        Public wMid As Short '  manufacturer ID '
        Public wPid As Short '  product ID '
        Public vDriverVersion As Integer '  version of the driver '
        <VBFixedString(MAXPNAMELEN - 1)> Public szPname As String '  product name (NULL terminated) '
        Public dwFormats As Integer
        Public wChannels As Short
        Public wReserved1 As Short
        Public dwSupport As Integer
    End Structure
    Public Const MAXPNAMELEN As Short = 32

    Public Const MaxDLLMessageLength As Integer = 229
    Public Const WSDESCRIPTION_LEN As Integer = 256
    Public Const WSSYS_STATUS_LEN As Integer = 128


    ' System shutdown stuff
    Public Declare Function ExitWindowsEx Lib "user32" (ByVal uOption As Integer, ByVal dwReserved As Integer) As Integer

    ''' <summary>
    ''' ExitWindowsEx takes one action flag, optionally combined with EWX_FORCE using Or; for
    ''' example, EWX_SHUTDOWN Or EWX_FORCE gives 5.
    ''' </summary>
    Public Const EWX_FORCE As Short = 4
    Public Const EWX_LOGOFF As Short = 0
    Public Const EWX_POWEROFF As Short = 8
    Public Const EWX_REBOOT As Short = 2
    Public Const EWX_SHUTDOWN As Short = 1

    ' Wave audio functions for beeping
    Public Declare Function waveOutGetVolume Lib "winmm.dll" (ByVal uDeviceID As Integer, ByRef lpdwVolume As Integer) As Integer

    ' Windows messages to be sent
    Public Const WM_CLOSE As Integer = &H10

    ' Misc. defines
    Public Const NONZERO As Short = 1
    Public Const ZERO As Short = 0
    ''' <summary>
    ''' TRUE_Renamed takes the value of ZERO (0) and FALSE_Renamed takes the value of NONZERO (1),
    ''' so code testing these flags must compare with the constants and not with Boolean True or
    ''' False.
    ''' </summary>
    Public Const TRUE_Renamed As Short = ZERO
    Public Const FALSE_Renamed As Short = NONZERO

    Public Const SW_RESTORE As Integer = 9
    Public Const SW_SHOWNORMAL As Integer = 1

    ''' <summary>
    ''' GlobalModule declares these names with the same values, which callers compare
    ''' gOperatingSystem with. Unqualified uses inside this module bind to the values here.
    ''' </summary>
    Public Const OPERATING_SYSTEM_WIN_95 As Integer = 0
    Public Const OPERATING_SYSTEM_WIN_NT4 As Integer = 3
    Public Const OPERATING_SYSTEM_WIN_2000 As Integer = 2
    Public Const OPERATING_SYSTEM_WIN_XP As Integer = 4

    'Media Players
    Public Const RealNetworks As String = "realplay.exe"
    Public Const MPlayer As String = "mplayer2.exe"
    Public Const Winamp As String = "winamp.exe"
    Public Const PROGMAN As String = "explorer.exe"

    'Browsers
    Public Const Netscape As String = "netscape.exe"

    ''' <summary>
    ''' SW_SHOWMAXIMIZED and SW_MAXIMIZE share the value 3, so either one gives the same ShowWindow
    ''' result.
    ''' </summary>
    Public Const SW_SHOWMAXIMIZED As Short = 3
   

    Public Const SW_MAXIMIZE As Short = 3


    ''' <summary>
    ''' Returns its argument unchanged unless the argument is DBNull or Nothing, and the result is
    ''' typed Object so that callers can assign it to any type.
    ''' </summary>
    Public Function Nz(ByVal Value As Object) As Object
        If Value Is System.DBNull.Value Then
            If TypeName(Value) = "String" Then
                Nz = ""
            ElseIf TypeName(Value) = "Boolean" Then
                Nz = 0
            ElseIf TypeName(Value) = "Integer" Then
                Nz = 0
            ElseIf TypeName(Value) = "Double" Then
                Nz = 0
            ElseIf TypeName(Value) = "Long" Then
                Nz = 0
            ElseIf TypeName(Value) = "Date" Then
                Nz = Nothing
            End If
        ElseIf Value Is Nothing Then
            If TypeName(Value) = "String" Then
                Nz = ""
            ElseIf TypeName(Value) = "Boolean" Then
                Nz = 0
            ElseIf TypeName(Value) = "Integer" Then
                Nz = 0
            ElseIf TypeName(Value) = "Double" Then
                Nz = 0
            ElseIf TypeName(Value) = "Long" Then
                Nz = 0
            ElseIf TypeName(Value) = "Date" Then
                Nz = Nothing
            End If
        Else
            ' This branch takes any real value, including empty strings and zeros, and returns it
            ' unchanged.
            Nz = Value
        End If
    End Function

    ''' <summary>
    ''' Returns True only when SecurityActive equals "D"; in every other case the Object result is
    ''' left as Nothing.
    ''' </summary>
    Public Function EX_Security_On_Off(ByVal Where_On_Or_Off_Something As String) As Object
        If SecurityActive = "D" Then
            EX_Security_On_Off = True
        End If
    End Function

   
    ''' <summary>
    ''' With no argument the function returns an OPERATING_SYSTEM_WIN_ code; with a name it returns
    ''' True or False. A platform or version that no Case handles leaves the result as Nothing in
    ''' both modes. A name must match the literal strings below exactly, including their spacing.
    ''' </summary>
    Public Function OPERATING_SYSTEM(Optional ByRef Lets_Try_For_SO As String = "") As Object

        Dim dwVerInfo As OSVERSIONINFO

        ' GetVersionEx reads this size field to decide which structure layout it is filling, so it
        ' must be set before the call; Len measures the structure, including the 128-character
        ' fixed string.
        dwVerInfo.dwOSVersionInfoSize = Len(dwVerInfo)
        Call GetVersionEx(dwVerInfo)

        ' A non-empty name selects matching mode, while the default empty string selects the
        ' code-returning branch.
        If Lets_Try_For_SO <> "" Then
            Select Case dwVerInfo.dwPlatformId
                Case VER_PLATFORM_WIN32_WINDOWS
                    Select Case dwVerInfo.dwMinorVersion
                        Case 0
                            If Lets_Try_For_SO = "Windows 95" Then
                                OPERATING_SYSTEM = True
                            Else
                                OPERATING_SYSTEM = False
                            End If
                        Case 10
                            If Lets_Try_For_SO = "Windows 98" Then
                                OPERATING_SYSTEM = True
                            Else
                                OPERATING_SYSTEM = False
                            End If
                    End Select

                Case VER_PLATFORM_WIN32_NT
                    Select Case dwVerInfo.dwMajorVersion
                        Case 4
                            If Lets_Try_For_SO = "Windows NT 4. 0" Then
                                OPERATING_SYSTEM = True
                            Else
                                OPERATING_SYSTEM = False
                            End If
                        Case 5
                            ' 5.1 and 5.2 are XP, not 2000.
                            If Lets_Try_For_SO = "Windows 2000" And dwVerInfo.dwMinorVersion = 0 Then
                                OPERATING_SYSTEM = True
                            Else
                                OPERATING_SYSTEM = False
                            End If
                    End Select
            End Select
        Else
            Select Case dwVerInfo.dwPlatformId
                Case VER_PLATFORM_WIN32_WINDOWS
                    Select Case dwVerInfo.dwMinorVersion
                        Case 0
                            ' For example, platform 1 with minor version 0 gives 0 (Windows 95),
                            ' and minor version 10 gives 1 (Windows 98).
                            OPERATING_SYSTEM = OPERATING_SYSTEM_WIN_95
                        Case 10
                            OPERATING_SYSTEM = OPERATING_SYSTEM_WIN_98
                    End Select

                Case VER_PLATFORM_WIN32_NT
                    Select Case dwVerInfo.dwMajorVersion
                        Case 4
                            OPERATING_SYSTEM = OPERATING_SYSTEM_WIN_NT4
                        Case 5
                            ' Version 5.0 gives 2 (Windows 2000), while 5.1 or 5.2 gives 4
                            ' (Windows XP).
                            If dwVerInfo.dwMinorVersion = 0 Then
                                OPERATING_SYSTEM = OPERATING_SYSTEM_WIN_2000
                            Else
                                OPERATING_SYSTEM = OPERATING_SYSTEM_WIN_XP
                            End If
                        Case Is > 5
                            ' Later versions are reported as the newest system listed.
                            OPERATING_SYSTEM = OPERATING_SYSTEM_WIN_XP
                    End Select
            End Select
        End If
    End Function

End Module
