' Declares two Win32 entry points: one sends text command strings to the multimedia control
' interface, and one synthesizes keyboard key events.
Option Strict Off
Option Explicit On

Module Global_API
     
    Public Declare Function mciSendStringA Lib "winmm.dll" (ByVal mciCommand As String, ByVal returnValue As String, ByVal maxLength As Integer, ByVal handleCallBackWindow As Integer) As Integer

    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)

End Module
