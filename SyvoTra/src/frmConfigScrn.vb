' A settings dialog for the MSComm1 serial control on DRADEREX_Term. Load closes the main port,
' fills the baud list and selects the current rate, then probes COM1 to COM99 and lists the ports
' that open. OK applies the chosen port and rate, opens the port with 8-N-1 and no handshake, and
' updates the main window. On success it saves the settings; on failure it puts back the previous
' port number. OldPort is shared: Load stores a COM number, ListComports turns it into a list
' index, and OK makes it a COM number again.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmConfigScrn
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' OldPort holds either a COM number or a list position, depending on which method last set it.
	''' </summary>
	Dim hFakePort, OldPort As Integer
	''' <summary>
	''' Records whether MSComm1 was open when Load ran; only the Cancel handler reads it.
	''' </summary>
	Dim WasOpen As Boolean
	
	''' <summary>
	''' Flags passed to CreateFile in COMCheckPort: shared read and write access, and open only a
	''' device that already exists.
	''' </summary>
	Private Const FILE_SHARE_READ As Integer = &H1
	Private Const FILE_SHARE_WRITE As Integer = &H2
	Private Const OPEN_EXISTING As Short = 3
	Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80
	
	''' <summary>
	''' COMCheckPort passes a local copy of this to CreateFile with every field left at zero.
	''' </summary>
	Private Structure SECURITY_ATTRIBUTES
		Dim nLength As Integer
		Dim lpSecurityDescriptor As Integer
		Dim bInheritHandle As Integer
	End Structure
	
	Private Declare Function CreateFile Lib "kernel32"  Alias "CreateFileA"(ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
	
	Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
	
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		' The port that Load closed is opened again.
		On Error Resume Next
		' If reopening fails, On Error Resume Next ignores the error and the form still closes.
		If WasOpen Then DRADEREX_Term.MSComm1.PortOpen = True
		Me.Close()
	End Sub
    ''' <summary>
    ''' Closing the main window's port first lets its own port pass the open test in ListComports,
    ''' so it still appears in the list. Cancel opens it again.
    ''' </summary>
    Private Sub frmConfigScrn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The open state is recorded before the port is closed, so Cancel knows whether to reopen
        ' it.
        WasOpen = DRADEREX_Term.MSComm1.PortOpen
        If DRADEREX_Term.MSComm1.PortOpen Then
            DRADEREX_Term.MSComm1.PortOpen = False
        End If

        lstRate.Items.Add("300")
        lstRate.Items.Add("1200")
        lstRate.Items.Add("2400")
        lstRate.Items.Add("4800")
        lstRate.Items.Add("9600")
        lstRate.Items.Add("19200")
        lstRate.Items.Add("38400")
        lstRate.Items.Add("57600")
        lstRate.Items.Add("115200")

        Info.Text = "Serial Port Settings:" & vbCrLf & "Data Bits = 8" & vbCrLf & "Stop Bits = 1" & vbCrLf & "Parity = None" & vbCrLf & "Handshake = None"


        Dim I As Integer
        Dim A As String
        ' For the settings "4800,n,8,1", the first comma is at position 5, so Left takes "4800"
        ' and index 3 is selected. If there is no comma, Left gets -1 and raises an error that is
        ' skipped. A stays empty, Val gives 0, and Case Else applies.
        I = InStr(DRADEREX_Term.MSComm1.Settings, ",")
        A = VB.Left(DRADEREX_Term.MSComm1.Settings, I - 1)
        Select Case Val(A)
            Case 300
                lstRate.SelectedIndex = 0

            Case 1200
                lstRate.SelectedIndex = 1
            Case 2400
                lstRate.SelectedIndex = 2

            Case 4800
                lstRate.SelectedIndex = 3

            Case 9600
                lstRate.SelectedIndex = 4

            Case 19200
                lstRate.SelectedIndex = 5

            Case 38400
                lstRate.SelectedIndex = 6

            Case 57600
                lstRate.SelectedIndex = 7

            Case 115200
                lstRate.SelectedIndex = 8
            ' Any rate not in the list falls back to 9600.
            Case Else
                lstRate.SelectedIndex = 4

        End Select

        ' Example: if COM3 is current and only COM1 and COM3 pass the probe, ListComports changes
        ' OldPort to 1 and "3" is selected.
        OldPort = DRADEREX_Term.MSComm1.CommPort
        ListComports()
        lstCommPort.SelectedIndex = OldPort
    End Sub
	
	Private Function ListComports()
        Dim I As Integer
        Dim J As Integer = 0
        lstCommPort.Items.Clear()

        On Error Resume Next
        ' J counts the entries added so far, so it is the list index of the entry being added.
        For I = 1 To 99
            If COMCheckPort(I) Then
                lstCommPort.Items.Add(VB6.Format(I))
                If OldPort = I Then OldPort = J
                J = J + 1
            End If
        Next I

    End Function
	
	Private Function COMCheckPort(ByRef Port As Integer) As Boolean
        Dim I As Integer
        Dim SA As SECURITY_ATTRIBUTES

        ' Port numbers of zero or below are rejected without calling CreateFile.
        If Port > 0 Then
            ' Access 0 only tests that the device can be opened. A port held by another program
            ' fails here.
            I = CreateFile("\\.\COM" & CStr(Port), 0, FILE_SHARE_READ Or FILE_SHARE_WRITE, SA, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, 0)
            ' The handle is closed at once, so the probe never keeps a port open.
            If I Then CloseHandle(I)

            ' A failed CreateFile returns INVALID_HANDLE_VALUE (-1), which gives False.
            COMCheckPort = (I > 0)
        Else
            COMCheckPort = False
        End If
    End Function
	
	Private Sub OkButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        On Error Resume Next
        DRADEREX_Term.RxLED.Visible = False
        DRADEREX_Term.TxLED.Visible = False
        DRADEREX_Term.Status.Text = ""


        ' With no port selected, the dialog stays open and nothing is changed.
        If lstCommPort.SelectedIndex = -1 Then
            MsgBox("Please select a port")
            Exit Sub
        End If

        If DRADEREX_Term.MSComm1.PortOpen Then
            DRADEREX_Term.MSComm1.PortOpen = False
        End If

        ' Each list entry is the port number as text.
        Dim Port As Integer = CInt(VB6.GetItemString(lstCommPort, lstCommPort.SelectedIndex))
        ' ListComports made OldPort a list index; the COM number in use is kept for the restore below.
        OldPort = DRADEREX_Term.MSComm1.CommPort
        DRADEREX_Term.MSComm1.CommPort = Port

        Dim CommOpen As Boolean = (DRADEREX_Term.MSComm1.CommPort <> 0)
        DRADEREX_Term.MSComm1.PortOpen = True
        DRADEREX_Term.MSComm1.Settings = lstRate.Text & ",n,8,1"
        DRADEREX_Term.MSComm1.Handshaking = MSCommLib.HandshakeConstants.comNone

        CommOpen = DRADEREX_Term.MSComm1.PortOpen

        DRADEREX_Term.RxLED.Visible = DRADEREX_Term.MSComm1.PortOpen
        DRADEREX_Term.TxLED.Visible = DRADEREX_Term.MSComm1.PortOpen

        If CommOpen Then
            DRADEREX_Term.Text = "COM" & Trim(Str(DRADEREX_Term.MSComm1.CommPort)) & "Open"
            DRADEREX_Term.MOpen.Checked = DRADEREX_Term.MSComm1.PortOpen
            DRADEREX_Term.mDownLoad.Enabled = DRADEREX_Term.MSComm1.PortOpen 'Enables Download Menu After Com Port is Open

            ' Echo is read from outside this form and saved alongside the port settings.
            SaveSetting("DRADEREX Terminal", "Properties", "Settings", (DRADEREX_Term.MSComm1.Settings))
            SaveSetting("DRADEREX Terminal", "Properties", "CommPort", CStr(DRADEREX_Term.MSComm1.CommPort))
            SaveSetting("DRADEREX Terminal", "Properties", "Handshaking", CStr(DRADEREX_Term.MSComm1.Handshaking))
            SaveSetting("DRADEREX Terminal", "Properties", "Echo", Echo)
        Else
            DRADEREX_Term.Text = "COM" & Trim(Str(DRADEREX_Term.MSComm1.CommPort)) & "Closed"
            MsgBox("Unable to open new " & "COM" & Trim(Str(DRADEREX_Term.MSComm1.CommPort)))
            ' Only the old port number is put back; the port remains closed.
            DRADEREX_Term.MSComm1.CommPort = OldPort
        End If
        ' On success this replaces the title that was set a few lines above.
        If CommOpen Then
            DRADEREX_Term.Text = "Dumb Terminal COM-" & Trim(Str(DRADEREX_Term.MSComm1.CommPort)) & " is Open"
            DRADEREX_Term.Status.Text = "COM" & Trim(Str(DRADEREX_Term.MSComm1.CommPort)) & "  " & DRADEREX_Term.MSComm1.Settings
        Else
            DRADEREX_Term.Status.Text = "COM" & Trim(Str(DRADEREX_Term.MSComm1.CommPort)) & "CLOSED"
        End If

        Me.Close()
    End Sub
	
    Private Sub OKButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

    End Sub

    Private Sub lstCommPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCommPort.SelectedIndexChanged

    End Sub
End Class
