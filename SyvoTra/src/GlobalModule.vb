Option Strict Off
Option Explicit On


Public Module GlobalModule
    ''' <summary>
    ''' These values are those of the constants of the same names in SyvoTra, which
    ''' OPERATING_SYSTEM returns. Code in this module binds to the values here.
    ''' </summary>
    Public Const OPERATING_SYSTEM_WIN_2000 As Short = 2
    Public Const OPERATING_SYSTEM_WIN_95 As Short = 0
    Public Const OPERATING_SYSTEM_WIN_98 As Short = 1
    Public Const OPERATING_SYSTEM_WIN_NT4 As Short = 3
    Public Const OPERATING_SYSTEM_WIN_XP As Short = 4

    Public gOperatingSystem As Short
    Public Baud_Rate As String
    Public DataBits As Short
    Public StopBits As Short
    Public Port_to_Use As Short
    Public Parity As String
    Public Match_Rate As Short
    Public Block_Length As Integer
    Public Protocol As String
    Public File_Save As String

    Public Sub Pass_Settings()
        ' Converting to Short turns an unset result (a platform not listed) into 0, the same value
        ' as OPERATING_SYSTEM_WIN_95.
        gOperatingSystem = OPERATING_SYSTEM()
    End Sub
    Public Enum VbDateTimeFormat
        vbGeneralDate = 0
        vbLongDate = 1
        vbShortDate = 2
        vbLongTime = 3
        vbShortTime = 4
    End Enum
End Module
