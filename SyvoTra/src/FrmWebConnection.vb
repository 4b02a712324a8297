Option Strict Off
Option Explicit On
''' <summary>
''' Hands a web page to the browser, as the terminal's Home Page button does.
''' </summary>
Module FrmWebConnection
    Public Sub StepControl(ByVal site As String)
        System.Diagnostics.Process.Start("http://" & site)
    End Sub
End Module
