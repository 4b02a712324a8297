' Runs a serial terminal form that talks to motion controllers in one of two ways: directly, as a
' dumb terminal, or through an adapter that puts several named axes on a party line. Keystrokes go
' straight out through Xmit. MSComm1_OnComm routes incoming data either to the screen through
' ShowData and ShowData1, or into RXbuffer, where doXchange and GetResult wait for echoes and a
' line-feed-ended reply whose first number becomes result. ResetSIN detects the adapter into
' SinType, StartParty then builds NameList of axis names, and MapProducts, GetNVimage and the file
' download send their commands through those exchanges. Shared flags (Keying, PartyLine, Scanning,
' NoShow, DownLoadingdt, GettingResult, Aborting, TimedOut and SomeError) steer the receive
' handler and end the waits, and every wait pumps Application.DoEvents so events keep running
' mid-call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System.Text
Partial Friend Class DRADEREX_Term
	Inherits System.Windows.Forms.Form
	'DRADEREX_Term.vb
	'A dumb terminal for serial communication with the
	'SC line of DRADEREX motion controllers.
	'
	'Updated to cover SMC line controllers for Dumb Terminal.
	'This code was originally written for serial communication with the
	'SC-line and Smart Controllers, the SMC-line has somewhat different
	'Commands and comm. specs. This explains some of the differences
	'in the code. Command definitions are in the SMC24Cmds and SMC40Cmds constants.
	'
	Dim File_Name As String
	''' <summary>
	''' Single-character axis name put in front of every party-line command; StartParty sets it to
	''' the first entry of NameList, and the Up/Down keys or an AXIS line in a command file change
	''' it.
	''' </summary>
	Dim WorkingAxis As String
	'The name of the axis having the current focus of control
	Dim Model As String
	''' <summary>
	''' SinType decides how exchanges are framed: below 10 a command goes out one character at a
	''' time and ends with LF, while 10 and 11 send whole commands ended with CR; 0 means no adapter
	''' was detected. SinVersion only tells the two forms of type 11 apart.
	''' </summary>
	Dim SinType, SinVersion As Short ' 8 or 9 (Daisy) 10 or 11 IBC
	Dim PartyLine As Boolean ' True if communicating to a party line
	Dim SinMode As String ' PartyLine or not
    ''' <summary>
    ''' RXbuffer only collects incoming text while PartyLine, Scanning or DownLoadingdt is set; the
    ''' exchange loops clear it before sending and wait for it to become non-empty or to hold a line
    ''' feed.
    ''' </summary>
    Dim RXbuffer As String
    Dim Recalling As Boolean ' Names Saved in SIN11, re-use for SIN-9
	Dim Keying As Boolean ' Indicates if editing of term screen
	Dim DownLoading As Boolean
	Dim DownLoadingdt As Boolean = False 'indicates if Dumb terminal
	Dim CurSer As Integer ' Position of cursor in term
	''' <summary>
	''' Holds the latest chunk read in MSComm1_OnComm whatever mode is active; startSIN8 clears it
	''' after each probe and checks it after a short wait to see whether an axis answered.
	''' </summary>
	Dim Received1 As String 'answer back from controller
	Dim LineLen As Integer
	'Number of characters in a line transmited
	Dim GotCR As Boolean
	Dim GotLF As Boolean
    Dim Aborting As Boolean
    Dim SomeError As Boolean
	Dim GotCTRL_C As Boolean
	Dim GettingResult As Boolean
	Dim NameList As String
	'Contains names of controllers on the party line
	Dim result As Integer
	''' <summary>
	''' ModelNum and AxisID are indexed by a name's 1-based position in NameList, the same index
	''' AxisNumber uses; StartParty caps NameList at 32 names, which keeps the index inside the
	''' arrays.
	''' </summary>
	Dim ModelNum(34) As String
	Dim AxisID(34) As String
	Dim NoShow As Boolean
	'Logical flag, No Echo back from controllers
	Dim LedOffColor As Integer
	
	Dim InSize24(127, 50) As Byte
	Dim TimedOut As Boolean
	Dim TXing As Boolean
	Dim CommandLine As String
	Dim AxisNumber As Short
    ''' <summary>
    ''' The order of GoodNames fixes the order of NameList: StartParty rebuilds the list by walking
    ''' this string, so names come out upper case first, then lower case, each alphabetically.
    ''' </summary>
    Const Numbers As String = "0123456789"
    Const GoodNames As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    Const SMC24Cmds As String = "+-@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^"
    Const SMC40Cmds As String = "{}|\+-^~<>/[]0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    ''' <summary>
    ''' ProcessLine and ProcessLinedt check every character after the first against this set, so a
    ''' command line is one letter followed only by digits, commas, signs or spaces.
    ''' </summary>
    Const GoodData As String = "0123456789,+- "
	'Valid Characters for Data
	Const REMARK As String = "'" 'Marks a remark in command files
	
	
	''' <summary>
	''' Accumulates every received chunk outside keying mode and is emptied at the start of each
	''' DoXchDo or DoXchDodt exchange.
	''' </summary>
	Dim Scratch As String
	''' <summary>
	''' Makes the receive handler collect replies into RXbuffer during StartParty, before PartyLine
	''' is set, and stops GetResult from sending its CR for type 11.
	''' </summary>
	Dim Scanning As Boolean
	
	Private Sub AMShome_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AMShome.Click
		System.Diagnostics.Process.Start("http://www.motion-vendor.example")
		Keying = False
	End Sub
	Private Sub ClearScreenbutton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClearScreenbutton.Click
		ClearScreen()
		Keying = False
	End Sub
	Private Sub ManualPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ManualPage.Click
		Keying = False
		System.Diagnostics.Process.Start("http://www.motion-vendor.example/manual")
	End Sub
	''' <summary>
	''' Only acts on a party line: sends ESC, then a line feed as well for SinType below 10, pausing
	''' 50 ms (Wait(5)) after each step.
	''' </summary>
	Private Sub Flush()
		'Clear all communication buffers
		If PartyLine Then
			LightTX()
			Xmit(Chr(ESC))
			Wait(5)
			
			If SinType < 10 Then
				Xmit(Chr(LF))
			End If
			Wait(5)
		End If

	End Sub
	''' <summary>
	''' Builds the window title from the port number, SinType and mode, adds the model text of the
	''' current axis on a party line and a loading marker during downloads, then calls SetButtons so
	''' the buttons match SinType.
	''' </summary>
	Private Sub SetHeader()

        On Error Resume Next
        Dim HDR As String
		' Outside a party line the mode text is forced back, so the header never keeps a
		' party-line label after a reset.
		If PartyLine = False Then
			SinMode = "Dumb Terminal"
		End If
        HDR = "COM -" & Trim(Str(MSComm1.CommPort)) & " (SIN-" & SinType & ") " & SinMode

        If PartyLine Then
            HDR = HDR & " " & ModelNum(AxisNumber)
        End If

		If DownLoading Then HDR = HDR & " ->Loading"
		Me.Text = "DRADEREX COCKPIT Version 1.2  " & HDR
		SetButtons()
	End Sub
	''' <summary>
	''' Turns Aborting or TimedOut into SomeError plus a message and clears them, so the next
	''' exchange starts without a stale flag; SomeError itself is left for the caller, and the
	''' button handlers reset it right after.
	''' </summary>
	Private Sub Check_Error() ' TIMEOUT, Aborting, or other Errors
        On Error Resume Next
        If Aborting = True Then
			Aborting = False
			SomeError = True
			Cursor.Current = Cursors.Default
			SysError.Text = "*** Aborted ***"
		End If
		If TimedOut = True Then
			SomeError = True
			TimedOut = False
			Cursor.Current = Cursors.Default
			SysError.Text = "*** Time Out ***"
		End If
	End Sub
    ''' <summary>
    ''' Sends &amp;E4 through DoXchDo, whose &amp; prefix passes doXchange's name check. SinType 10
    ''' always gets it, SinType 11 only on a party line, and other types get nothing.
    ''' </summary>
    Private Sub EchoOff()
        On Error Resume Next
        If SinType = 10 Then DoXchDo("&E4") 'disable the SIN10 echo
        If SinType = 11 Then
            If PartyLine Then
                '&E4
                'disables local echo of characters of user route & party line
                'and route echo to local port of Q command responses from all
                'controllers in party line

                DoXchDo("&E4")

            End If 'Comand does nothing for single axis
        End If
    End Sub
    ''' <summary>
    ''' Counterpart of EchoOff with &amp;E5, under the same type and party-line conditions;
    ''' StartParty and GetNVimage call it once their hidden exchanges are done.
    ''' </summary>
    Private Sub EchoOn()
        On Error Resume Next

        If SinType = 10 Then DoXchDo("&E5")
        If SinType = 11 Then
            If PartyLine Then
                '&E5 enables local echo on the user route port of all communication
                'during Party Line mode.
                'This command has no effect on a single axis user route.

                DoXchDo("&E5")
            End If
        End If
    End Sub
    Public Sub Mgetnv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Mgetnv.Click
        Keying = False
        ReadAllNV()
        SetHeader()
    End Sub
    ''' <summary>
    ''' Needs a party line and a Yes answer. After GetNVimage fills the editor, it clears Aborting,
    ''' SomeError and the status so the form is ready for new commands, then shows the editor
    ''' holding the dump.
    ''' </summary>
    Private Sub ReadAllNV()
        On Error Resume Next

        Dim Reply As Integer
        If (PartyLine = False) Then
            MsgBox("Must be in Party Line", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        Flush()
        Reply = MsgBox("Creating a An Image  of Axis -" & WorkingAxis & vbCrLf & " This may take several minutes -Continue ? ", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2)
        If Reply = MsgBoxResult.Yes Then
            ClearScreen()

            GetNVimage()

            Aborting = False
            Status.Text = ""
            Keying = False
            SomeError = False

            Aeditor.Show()
        End If

    End Sub
    ''' <summary>
    ''' Appends the trimmed text as one line to the editor window and echoes it to the terminal;
    ''' because txt is ByRef, the caller's own string is trimmed too.
    ''' </summary>
    Private Sub Prn2edit(ByRef txt As String)
        On Error Resume Next
        txt = Trim(txt)
        Aeditor.Editor.Text = Aeditor.Editor.Text & txt & vbCrLf
        prn(txt)
    End Sub
    ''' <summary>
    ''' Reads 8 pages of 256 addresses (0 to 2047) from WorkingAxis with one hidden DoXchDo per
    ''' address, and writes each reading into the editor as a backslash, the address and the value.
    ''' Every address on page 0 is written, but on later pages a value of 255 is left out, so
    ''' address 300 (page 1) holding 255 gives no line. The first line is a remark carrying the
    ''' model and the time.
    ''' </summary>
    Private Sub GetNVimage()
        On Error Resume Next
        Dim x, y As Integer
        Dim st As String
        Dim LastPage As Short
        Dim cr As Integer
        Dim count As Integer

        cr = 2048

        'Make sure we are on a party line.

        If (PartyLine = False) Then
            MsgBox("Must be in Party Line", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        ClearScreen()
        EchoOff()


        ' count starts at 1 and goes back to 0 after each update, so the status first shows an
        ' address on the 9th read and then on every 10th.
        count = 1
        Prn2edit("'" & ModelNum(AxisNumber) & " Date: " & VB6.Format(VB.Now, "HH:m  d/mmm/YYyy"))
        LastPage = 7 'page of Last NV memory register
        For x = 0 To LastPage
            For y = 0 To 255
                ' Str puts a leading space before non-negative numbers, which is why the address
                ' is trimmed before it is printed.
                st = Str(x * 256 + y)
                'Get NV Memory Status

                count = count + 1
                If count > 9 Then
                    Status.Text = "Reading NV memory" & st
                    count = 0
                End If

                ' Each read gets its own 300-tick limit; a time out becomes SomeError through
                ' Check_Error inside DoXchDo and ends both loops.
                SetTimeout(300)

                NoShow = True 'do not echo response
                DoXchDo(WorkingAxis & "[" & st)
                NoShow = False
                StopTimeout()
                If SomeError Then Exit For


                'Print the address and the value

                If x = 0 Then
                    Prn2edit("\" & Trim(st) & " " & result)
                Else
                    If result <> 255 Then
                        Prn2edit("\" & Trim(st) & " " & result)
                    End If
                End If

                ' Keeps the form responsive so ESC can set Aborting; the next exchange's
                ' Check_Error turns that into SomeError.
                Application.DoEvents()
                If SomeError Then Exit For
            Next y

            If SomeError Then Exit For

        Next x

        ' Echo is restored after the loops, also when they ended early on an error.
        EchoOn()
        Wait(15)
    End Sub
	''' <summary>
	''' Sends ctrl-P, then probes every letter of GoodNames. Each letter is sent, Received1 is
	''' cleared and checked after 60 ms, and any text that arrived is appended to NameList. A line
	''' feed and a 100 ms pause follow each probe, and ESC stops the scan. With no answers at all
	''' SinType falls back to 0.
	''' </summary>
	Private Sub startSIN8()
		' attempts to find sin-8 controllers
		Dim SMCID As String
		Dim axis As Integer
		
        On Error Resume Next
        SinType = 8
        NameList = ""
        Reset2Sin()

        LightTX()

        Xmit(Chr(ctrlP))

        LightTX()
        Wait(10)

        For axis = 1 To Len(GoodNames)
            NoShow = True
            SMCID = Mid(GoodNames, axis, 1)

            Xmit(SMCID)
            Received1 = ""
            Term.Text = "Scanning Axis " & SMCID
            LightTX()
            Wait(6)

            Application.DoEvents()
            ' Whatever arrived is appended as it is; StartParty later filters NameList down to
            ' letters found in GoodNames.
            If Not Received1 = "" Then
                NameList = NameList & Received1

                Status.Text = NameList
            End If
            Xmit(Chr(LF))
            LightTX()
            Wait(10)

            If Aborting = True Then Exit For

        Next axis

        Term.Text = ""
        NoShow = False
		If Len(NameList) = 0 Then
            SinType = 0
        End If
    End Sub
    ''' <summary>
    ''' Turns the RX LED red and sets Blinker to 80 ms; Blinker_Tick turns it back to LedOffColor,
    ''' so each call gives a short flash.
    ''' </summary>
    Private Sub LightRX()

        Blinker.Interval = 80

        RxLED.BackColor = System.Drawing.ColorTranslator.FromOle(RED)
    End Sub
    ''' <summary>
    ''' Same as LightRX for the TX LED; it is called around every send, so the LED stays lit while
    ''' traffic continues.
    ''' </summary>
    Private Sub LightTX()

        Blinker.Interval = 80

        TxLED.BackColor = System.Drawing.ColorTranslator.FromOle(RED)
    End Sub
    ''' <summary>
    ''' Sends one command and waits for its numeric reply. The first character must be a name in
    ''' NameList, or &amp; for an adapter command (ValNm is forced non-zero for it). An empty
    ''' command only sends a line feed on types below 10. Types 10 and 11 send the whole string at
    ''' once; lower types send it a character at a time, waiting for each echo, and then GetResult
    ''' allows 600 ticks for the reply.
    ''' </summary>
    Private Sub doXchange(ByRef Comd As String)

        On Error Resume Next

        Dim Ky As String

        Dim ValNm As Short


        Dim n As Object

        If Len(Comd) < 1 Then

            If SinType < 10 Then Xmit(Chr(LF))
            Exit Sub

        End If
        Ky = VB.Left(Comd, 1)

        ValNm = InStr(NameList, Ky)
        If Ky = "&" Then ValNm = 128

        If ValNm = 0 Then
            ShowData("Axis Name Error ?")

            Exit Sub

        End If

        Aborting = False

        TimedOut = False

        If SinType > 9 Then
            Xmit(Comd)
            LightTX()
        Else
            Xmit(Chr(LF))
            Wait(10)
            RXbuffer = ""
            ' RslTimer is the countdown that timeout_Tick decrements; it only runs while the
            ' timeout timer is enabled, which callers arrange with SetTimeout before the exchange.
            RslTimer = 100
            For n = 1 To Len(Comd)
                'send the command one character at a time,
                'waiting for the echo of each character.
                LightTX()
                RslTimer = 500
                RXbuffer = ""
                Ky = Mid(Comd, n, 1)

                Xmit(Ky)
                ' RXbuffer only fills while the receive handler collects data, that is on a party
                ' line or during a scan; each character has 500 ticks for its echo.
                Do While RXbuffer = ""
                    Application.DoEvents()
                    If TimedOut Then Exit Sub
                    If Aborting Then Exit Sub
                Loop
                RslTimer = 0
            Next n
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GetResult(600)
        Cursor.Current = Cursors.Default
        ' NoShow is cleared here too, so a caller's hidden echo never carries into the next
        ' exchange.
        NoShow = False
    End Sub
    ''' <summary>
    ''' Variant used by dumb-terminal downloads: no axis prefix or name check. Every character waits
    ''' for its echo, which is collected because DownLoadingdt is set, plus 50 ms, and a CR ends the
    ''' line. No reply is parsed, so result is not updated.
    ''' </summary>
    Private Sub doXchangedt(ByRef Comd As String)

        On Error Resume Next

        Dim Ky As String
        Dim n As Object
        If Len(Comd) < 1 Then

            If SinType < 10 Then Xmit(Chr(LF))
            Exit Sub

        End If
        Aborting = False
        TimedOut = False
        RXbuffer = ""
        RslTimer = 100
        For n = 1 To Len(Comd)
            'send the command one character at a time,
            'waiting for the echo of each character.
            LightTX()
            RslTimer = 500
            RXbuffer = ""
            Ky = Mid(Comd, n, 1)
            Xmit(Ky)

            Do While RXbuffer = ""
                Application.DoEvents()
                If TimedOut Then Exit Sub
                If Aborting Then Exit Sub
            Loop
            Wait(5)
            RslTimer = 0
        Next n
        Xmit(Chr(CR))
        Wait(5)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        NoShow = False
    End Sub
    ''' <summary>
    ''' Resets the line tracking along with the text so ShowData's overwrite and padding logic
    ''' starts again at column zero.
    ''' </summary>
    Private Sub ClearScreen()
        Term.Text = ""
        LineLen = 0
        GotCR = False
        Term.SelectionStart = 0
        SysError.Text = ""
        Term.Focus()
    End Sub
    ''' <summary>
    ''' Interprets received text before display. LineLen tracks the column, and a CR only sets
    ''' GotCR; the next printable character then deletes the LineLen characters of the current line
    ''' so it gets overwritten. A LF with no CR before it starts a new line padded with LineLen
    ''' spaces to keep the column. Bytes 11, 12, 4 and 6 are not shown but set SinType and
    ''' SinVersion, which is how ResetSIN detects the adapter.
    ''' </summary>
    Private Sub ShowData(ByRef Dtas As String)
        'this is the only place that data printed to the term is
        'handled. It removes excess characters and handles BACKSPACE
        On Error Resume Next

        Dim Kee As String
        Dim AscKee As Short
        Dim Scan As Short
        If Dtas = "" Then Exit Sub
        For Scan = 1 To Len(Dtas)
            Kee = Mid(Dtas, Scan, 1)
            AscKee = Asc(Kee)

            'Some port expanders transmit two bytes for some responses,
            'the first byte of which is > ASCII 128.
            'Any valid data is in the ASCII range 32 - 126.
            If AscKee > 127 Then
                Kee = ""
            End If

            Select Case (Kee)

                ' A backspace is only passed on while the line has characters, so it never erases
                ' into the previous line.
                Case Chr(BS)
                    If LineLen > 0 Then
                        LineLen = LineLen - 1
                        ShowData1(Kee)
                    End If
                Case Chr(LF)
                    ShowData1(vbCrLf)
                    If GotCR Then
                        GotCR = False
                        LineLen = 0
                    Else
                        ' Example: with LineLen 5 and no CR seen, a LF gives a new line that
                        ' starts with 5 spaces.
                        For AscKee = 1 To LineLen
                            ShowData1(Chr(32))

                        Next AscKee
                        GotCR = False

                    End If
                    Term.Focus()


                Case Chr(CR)
                    GotCR = True
                    Term.Focus()

                Case Chr(11)
                    SinVersion = 0
                    SinType = 11

                Case Chr(12)
                    SinType = 11
                    SinVersion = 1

                Case Chr(4)
                    SinType = 10

                Case Chr(6)
                    'The IBC 400E0 used without the smart adapter
                    'responds with an <ACK> (Chr(6)) to any input;
                    'it is taken as the SIN-10 flag.
                    SinType = 10

                Case Else
                    If GotCR = True Then
                        ' Example: after ABC, CR, X the value of LineLen is 3, so the last three
                        ' characters are selected and removed and X starts the line afresh.
                        If Len(Term.Text) >= LineLen Then
                            Term.SelectionStart = Len(Term.Text) - LineLen
                            Term.SelectionLength = LineLen
                            Term.SelectedText = ""
                            LineLen = 0
                        End If
                        Term.Focus()
                        GotCR = False
                    End If
                    GotCR = False
                    LineLen = LineLen + 1

                    ShowData1(Kee)

            End Select

        Next Scan

        ' Lines longer than 65 characters are broken once the whole chunk has been shown.
        If LineLen > 65 Then
            LineLen = 0
            ShowData1(vbCrLf)
            Term.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Appends text at the end of Term unless NoShow is set. When the box reaches 16384 characters
    ''' the first 4096 are dropped, leaving 12288, so the text stays bounded. A string whose first
    ''' character is a backspace replaces the last character on screen with the rest of the string.
    ''' </summary>
    Private Sub ShowData1(ByRef OneChar As String)
        'this is the only place that we write text to the term.
        On Error Resume Next

        If NoShow Then Exit Sub
        CurSer = Len(Term.Text)


        If CurSer >= 16384 Then

            Term.Text = Mid(Term.Text, 4097)
            CurSer = Len(Term.Text)
        End If
        Term.SelectionStart = CurSer
        If InStr(OneChar, Chr(BS)) Then
            Term.SelectionStart = CurSer - 1
            Term.SelectionLength = 1
            OneChar = Mid(OneChar, 2)
        End If
        Term.SelectedText = OneChar
        Term.Focus()
    End Sub
    ''' <summary>
    ''' Handles one command-file line on a party line. An AXIS line switches WorkingAxis to its last
    ''' character when that is a known name, for example Axis B with NameList AB gives AxisNumber 2.
    ''' Other lines are skipped while no working axis is set. Every character after the first must
    ''' be in GoodData, so V2000 passes but V20x aborts. A valid line goes out as WorkingAxis plus
    ''' the command with a 300-tick limit and is echoed on screen.
    ''' </summary>
    Private Sub ProcessLine(ByRef Cline As String)
        On Error Resume Next


        Dim ECHO_Text As String
        Dim REM_Text As String
        REM_Text = ""
        Cline = Trim(Cline)
        'Split off a remark
        Dim Kee As String
        Dim k As Object
        Dim v As Integer
        v = Len(Cline)
        If v = 0 Then Exit Sub
        k = InStr(Cline, REMARK)

        If k > 0 Then
            ECHO_Text = Trim(Microsoft.VisualBasic.Left(Cline, k - 1))
            REM_Text = VB.Right(Cline, v + 1 - k)
        End If

        ECHO_Text = Trim(Cline)

        v = InStr(UCase(ECHO_Text), "AXIS")
        If v <> 0 Then
            'the last character of the line
            'should be the axis name.
            WorkingAxis = Microsoft.VisualBasic.Right(ECHO_Text, 1)

            k = InStr(NameList, WorkingAxis)

            If k > 0 Then

                AxisNumber = k
                Cline = ""

                prn("Working Axis set to " & WorkingAxis & vbCrLf)

                Exit Sub
            End If
        End If

        If WorkingAxis = "" Then Exit Sub
        'this function should not check a command if the
        'working axis is not set.

        If InStr(NameList, WorkingAxis) = 0 Then
            ' Answering No sets Aborting, which ends FileFunction's reading loop.
            k = MsgBox("Name " & WorkingAxis & " not found-- Continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2)
            If k = MsgBoxResult.No Then
                Aborting = True
            End If
            Exit Sub
        End If
        ' Err still holds any error skipped by On Error Resume Next above, so such an error is
        ' reported here instead of sending the line.
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        If Len(ECHO_Text) > 0 Then

            If Len(ECHO_Text) > 2 Then
                'examine the command contents
                For k = 2 To Len(ECHO_Text)
                    'just get the DATA part of the COMMAND
                    Kee = Mid(ECHO_Text, k, 1)
                    If (InStr(GoodData, Kee)) = 0 Then

                        MsgBox("ERROR unexpected character found in data" + ECHO_Text, MsgBoxStyle.Exclamation, Nothing)
                        Aborting = True
                        Exit Sub

                    End If

                Next k
            End If


            SetTimeout(300)
            DoXchDo(WorkingAxis & Trim(ECHO_Text))

            prn(WorkingAxis & Trim(ECHO_Text))

            StopTimeout()
            If SomeError Then
                Exit Sub
            End If

        End If

        ' For types 10 and 11 the remark replaces the last two characters, the CRLF written by
        ' prn, so it lands on the command's line; lower types print it through ShowData instead.
        If SinType > 9 Then
            If REM_Text <> "" Then

                k = Len(Term.Text)
                If k > 2 Then
                    Term.Text = VB.Left(Term.Text, k - 2) & REM_Text & vbCrLf
                End If

            End If

        Else

            ShowData(" " & REM_Text & vbCrLf)
            'Display "ok." or "?" sent from the controller
            'on the NEXT LINE

        End If

        If Aborting = True Then
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Dumb-terminal counterpart of ProcessLine: no AXIS lines and no working-axis prefix, the same
    ''' GoodData check, then DoXchDodt sends the text character by character under a 300-tick limit.
    ''' </summary>
    Private Sub ProcessLinedt(ByRef Cline As String)
        On Error Resume Next
        Dim ECHO_Text As String
        Dim REM_Text As String
        REM_Text = ""
        Cline = Trim(Cline)
        'Split off a remark
        Dim Kee As String
        Dim k As Object
        Dim v As Integer
        v = Len(Cline)
        If v = 0 Then Exit Sub
        k = InStr(Cline, REMARK)

        If k > 0 Then
            ECHO_Text = Trim(Microsoft.VisualBasic.Left(Cline, k - 1))
            REM_Text = VB.Right(Cline, v + 1 - k)
        End If

        ECHO_Text = Trim(Cline)


        If Len(ECHO_Text) > 0 Then

            If Len(ECHO_Text) > 2 Then
                'examine the command contents
                For k = 2 To Len(ECHO_Text)
                    'just get the DATA part of the COMMAND
                    Kee = Mid(ECHO_Text, k, 1)
                    If (InStr(GoodData, Kee)) = 0 Then

                        MsgBox("ERROR unexpected character found in data" + ECHO_Text, MsgBoxStyle.Exclamation, Nothing)
                        Aborting = True
                        Exit Sub

                    End If

                Next k
            End If


            SetTimeout(300)
            DoXchDodt(Trim(ECHO_Text))

            StopTimeout()
            If SomeError Then
                Exit Sub
            End If

        End If

        If SinType > 9 Then
            If REM_Text <> "" Then

                k = Len(Term.Text)
                If k > 2 Then
                    Term.Text = VB.Left(Term.Text, k - 2) & REM_Text & vbCrLf
                End If

            End If

        Else

            ShowData(" " & REM_Text & vbCrLf)
            'Display "ok." or "?" sent from the controller
            'on the NEXT LINE

        End If

        If Aborting = True Then
            Exit Sub
        End If

    End Sub
    Public Sub About_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles about.Click
		Keying = False
		MsgBox("DRADEREX COCKPIT Version 1.2" & vbCrLf & vbCrLf & "This program can be used to interface with the DRADEREX motion control products" & vbCrLf & "via the SIN-7, 8, 9 passive and SIN-10, 11 intelligent adapters. It also" & vbCrLf & "provides functionality to download programs to the DRADEREX controllers." & vbCrLf & vbCrLf & "Example Motion Controls, Inc. 11/2009", MsgBoxStyle.OkOnly, Nothing)
	End Sub
	''' <summary>
	''' Sends Cmd to the axis named A after switching echo off; echo is left off afterwards.
	''' </summary>
	Public Sub uutX(ByRef Cmd As Object)
		
        EchoOff()
        DoXchDo("A" + Cmd)
    End Sub
    ''' <summary>
    ''' Busy-waits for time ticks of the timeout timer; StopTimeout then clears the TimedOut flag
    ''' the countdown sets at zero, so this wait never reports a time out.
    ''' </summary>
    Private Sub WaitSome(ByRef time As Integer)

        RslTimer = time
        timeout.Enabled = True
        Do While RslTimer <> 0

            Application.DoEvents()
        Loop
        StopTimeout()


    End Sub
    ''' <summary>
    ''' Leaves party-line mode and sends ctrl-C, a space and ctrl-C with pauses of 500, 200 and 500
    ''' ms, hiding any echo. SinType is not touched, so StartParty keeps the type set by ResetSIN or
    ''' by the SIN8/SIN9 buttons.
    ''' </summary>
    Private Sub Reset2Sin()

        SomeError = False

        PartyLine = False

        Mode.Text = "Dumb Terminal Mode"

        NoShow = True
        Xmit(Chr(ctrlC))
        Wait(50)

        Xmit(Chr(32))

        Wait(20)

        Xmit(Chr(ctrlC))

        Wait(50)
        NoShow = False

        SetHeader()
        ClearScreen()
    End Sub
    ''' <summary>
    ''' Returns to dumb-terminal mode and detects the adapter. SinType is zeroed and Chr(5) is sent;
    ''' during the 200 ms wait that follows, the receive handler passes any answer to ShowData,
    ''' which sets SinType from the reply byte. The detected type then decides the status text, the
    ''' LED colour and which buttons are visible, and Reset2Sin runs a second time before the header
    ''' is rebuilt.
    ''' </summary>
    Private Sub ResetSIN()
        Term.ReadOnly = True
        prn("Resetting ...")

        SomeError = False
        Status.Text = "Resetting"

        Cursor.Current = Cursors.Default

        ' A SIN-10 party line is left while PartyLine still lets the exchanges read their replies;
        ' Reset2Sin then clears it.
        If PartyLine Then
            If SinType = 10 Then
                EchoOn()
                DoXchDo("&P0")
            End If
            PartyLine = False

            Mode.Text = "Dumb Terminal Mode"
        End If

        Reset2Sin()

        ' With the port closed nothing below can reach the controller, so only the title is
        ' changed.
        If MSComm1.PortOpen = False Then
            Me.Text = "Error COM-PORT CLOSED"
            Exit Sub
        End If


        SinType = 0
        SinVersion = 0

        'No activity should be possible while the controller switches
        'over to dumb terminal mode. This assures that the controller
        'is ready and lowers the possibility of oscillating between the
        'SIN-11 and dumb states for SINs and controllers with slow responses.
        Xmit(Chr(5))
        ' Wait pumps events, so the reply to Chr(5) reaches ShowData within these 200 ms; an
        ' answer arriving later leaves SinType at 0.
        Wait(20)
        Aborting = False

        Status.Text = "Dumb Terminal"

        PartyButton.Text = "Start Party"
        PartyButton.Visible = False
        StartSIN8_button.Visible = False
        StartSIN9_button.Visible = False
        RecallSin11.Visible = False

        Select Case SinType

            Case 10
                Status.Text = "SIN-10 was Found"
                LedOffColor = GREEN
                PartyButton.Visible = True

            Case 11
                Status.Text = "SIN-11 was Found"
                LedOffColor = GREEN
                PartyButton.Visible = True
                If SinVersion = 1 Then
                    RecallSin11.Visible = True
                End If

            Case Else
                Status.Text = "NO Intelligent Adapter was Found"
                LedOffColor = BLACK
                StartSIN8_button.Visible = True
                StartSIN9_button.Visible = True
                SetHeader()

        End Select

        Reset2Sin()

        SetHeader()

        Term.Focus()
        prn(" Ready")
    End Sub
    ''' <summary>
    ''' Applies the same button and LED-colour rules as ResetSIN without touching the status text;
    ''' since SetHeader calls it, every header refresh keeps the buttons in line with SinType.
    ''' </summary>
    Private Sub SetButtons()
        PartyButton.Visible = False
        StartSIN8_button.Visible = False
        StartSIN9_button.Visible = False
        RecallSin11.Visible = False

        Select Case SinType
            Case 10
                LedOffColor = GREEN
                PartyButton.Visible = True
            Case 11
                LedOffColor = GREEN
                PartyButton.Visible = True
                If SinVersion = 1 Then
                    RecallSin11.Visible = True
                End If
            Case Else
                StartSIN8_button.Visible = True
                StartSIN9_button.Visible = True
        End Select

    End Sub
    ''' <summary>
    ''' Waits up to tot ticks for a reply ending in a line feed. It first lets the output buffer
    ''' drain, then sends the terminator for the adapter type: LF for 8 and 9, CR for 10, and CR for
    ''' 11 unless scanning. It loops until the receive handler clears GettingResult. A time out,
    ''' error or abort returns at once without parsing; otherwise the number starting at the first
    ''' digit becomes result, so ok 25 followed by CRLF gives 25.
    ''' </summary>
    Private Sub GetResult(ByRef tot As Integer)
        'Waits for the result code from the controller and
        'takes the first number found in the reply as the result.

        Dim Kee As Short

        SetTimeout(tot)

        Do '    Wait to make sure all data has gone

        Loop While (MSComm1.OutBufferCount > 0)

        LightTX()

        RXbuffer = ""
        GettingResult = True

        Select Case SinType
            Case 8

                Xmit(Chr(LF))


            Case 9


                Xmit(Chr(LF))

            Case 10


                Xmit(Chr(CR))

            Case 11


                If Not Scanning Then Xmit(Chr(CR))
        End Select

        GettingResult = True

        Do While GettingResult
            'this is set false in the OnComm handler
            'after it detects the result code
            Application.DoEvents()
            If TimedOut Then SomeError = True
            If SomeError Or Aborting Then GettingResult = False : Exit Sub

        Loop
        timeout.Enabled = False
        For Kee = 1 To Len(RXbuffer)

            If InStr(Numbers, Mid(RXbuffer, Kee, 1)) Then
                result = Val(Mid(RXbuffer, Kee))
                Exit For
            End If


        Next Kee

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The RX LED is kept lit while a reply is still awaited, so it stays on for the whole of a
    ''' GetResult wait.
    ''' </summary>
    Private Sub Blinker_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Blinker.Tick
        'Turns the leds back off
        TxLED.BackColor = System.Drawing.ColorTranslator.FromOle(LedOffColor)
        Application.DoEvents()
        If GettingResult = False Then
            RxLED.BackColor = System.Drawing.ColorTranslator.FromOle(LedOffColor)
        End If
    End Sub

    Private Sub mEND_Click()

        Keying = False

        SetHeader()


    End Sub
    ''' <summary>
    ''' Sends P128 with a CR, then the first character of SMC24Cmds (+), clears the screen after 50
    ''' ms and sends a final CR.
    ''' </summary>
    Public Sub MLearn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MLearn.Click
        Xmit("P128" & Chr(CR))
        Xmit(Mid(SMC24Cmds, 1, 1))
        Wait(5)
        Term.Text = ""
        Xmit(Chr(CR))
        Wait(5)
    End Sub
    Public Sub Mevlaro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Mevlaro.Click
        System.Diagnostics.Process.Start("http://www.motion-vendor.example")
        Keying = False
    End Sub
    ''' <summary>
    ''' Scans with the adapter type ResetSIN found; Recalling False makes StartParty send &amp;
    ''' rather than $.
    ''' </summary>
    Private Sub PartyButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PartyButton.Click
        Keying = False
        Status.Text = "Scanning for axis"

        Recalling = False
        StartParty()
        Check_Error()
        SomeError = False
        SetHeader()
    End Sub
    ''' <summary>
    ''' Recalling True makes StartParty send $ instead of &amp;, taking the names the adapter
    ''' already holds.
    ''' </summary>
    Private Sub RecallSin11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RecallSin11.Click
        Keying = False
        Recalling = True
        Status.Text = "Recalling axis"
        StartParty()
        Check_Error()

        SomeError = False
        SetHeader()
    End Sub
    ''' <summary>
    ''' The ready message stays for 150 ms before the screen is cleared again.
    ''' </summary>
    Private Sub Reset_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Reset_Renamed.Click
        Keying = False

        GotCTRL_C = False
        Status.Text = "Resetting"
        ResetSIN()
        Check_Error()
        SomeError = False
        SetHeader()
        ClearScreen()
        prn("ready")
        Wait(15)
        ClearScreen()
        Term.Focus()

    End Sub
    ''' <summary>
    ''' Wraps doXchange with the wait cursor, an emptied Scratch and Check_Error, so any time out or
    ''' abort during the exchange ends up in SomeError for the caller to test.
    ''' </summary>
    Private Sub DoXchDo(ByRef Cmd As String)

        Cursor.Current = Cursors.WaitCursor

        Scratch = ""

        doXchange(Cmd)
        Check_Error()

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub DoXchDodt(ByRef Cmd As String)

        Cursor.Current = Cursors.WaitCursor

        Scratch = ""

        doXchangedt(Cmd)
        Check_Error()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Asks each axis in NameList for X0 with its echo hidden under a 300-tick limit, and maps the
    ''' numeric reply to a model label in ModelNum and a code in AxisID at the name's position.
    ''' Codes not listed get the SMC-24-or-unknown label and code 24. The first error stops the
    ''' mapping, leaving later entries unset.
    ''' </summary>
    Private Sub MapProducts()
        Dim Kee As String
        Dim k As Object

        prn("")
        For k = 1 To Len(NameList)
            Kee = Mid(NameList, k, 1)
            If InStr(GoodNames, Kee) Then

                NoShow = True

                SetTimeout(300)
                DoXchDo(Kee & "X0")

                StopTimeout()
                NoShow = False
                If SomeError Then Exit Sub

                Select Case result

                    Case 25 'RSX
                        ModelNum(k) = Kee & "= SMC-25"
                        AxisID(k) = 25

                    Case 26 'RSXY
                        ModelNum(k) = Kee & "= SMC-26"
                        AxisID(k) = 26
                    Case 27 'RSXYZ
                        ModelNum(k) = Kee & "= SMC-27"
                        AxisID(k) = 27

                    Case 28 'NSXYZA
                        ModelNum(k) = Kee & "= EAD"
                        AxisID(k) = 28

                    Case 44 'mSTEP-3
                        ModelNum(k) = Kee & "= MSTEP-3 "
                        AxisID(k) = 44

                    Case 43 'mstep7
                        ModelNum(k) = Kee & "= mStep-7"

                    Case 41 ' IBC-400
                        ModelNum(k) = Kee & "= IBC-400 "
                        AxisID(k) = 41

                    Case 42 'IBC-400e
                        ModelNum(k) = Kee & "= IBC-400e"
                        AxisID(k) = 42

                    Case 32
                        ModelNum(k) = Kee & "= MAX-410/420"
                        AxisID(k) = 32

                    Case 33
                        AxisID(k) = 33
                        ModelNum(k) = Kee & "= CMAX "

                    Case 24 'RS
                        ModelNum(k) = Kee & "= SMC-24"
                        AxisID(k) = 24

                    Case Else
                        ModelNum(k) = Kee & "= SMC-24 or unknown "
                        AxisID(k) = 24

                End Select

                prn("Axis " & ModelNum(k))
            End If

        Next k

        NoShow = False
        LineLen = 0
    End Sub
    ''' <summary>
    ''' Builds NameList for the current SinType with Scanning set so replies land in RXbuffer. It
    ''' then filters the list to letters from GoodNames and, if any remain, enters party-line mode
    ''' on the first name and maps the products. Type 8 probes names one by one, type 9 looks for a
    ''' B in the answer to A, and types 10 and 11 send one command and take the whole reply.
    ''' </summary>
    Private Sub StartParty()
        Dim NLS, NoneMsg As String
        Dim k As Integer
        Dim Info As String
        Info = ""

        If MSComm1.PortOpen = 0 Then Exit Sub

        NameList = ""

        Reset2Sin()

        NoShow = True
        Scanning = True
        ' One 1000-tick limit covers the scan unless a GetResult inside it starts its own.
        SetTimeout(1000)

        Select Case SinType
            Case 8
                startSIN8()
                If Aborting Then Exit Select
                Xmit(Chr(ctrlP))

            Case 9
                NoShow = False
                RXbuffer = ""
                Xmit(Chr(LF))
                LightTX()


                Xmit("A")

                Wait(10)
                ' Only the presence of a B in the reply is tested; NameList then holds just A.
                If InStr(RXbuffer, "B") Then
                    NameList = "A"
                End If
            Case 10
                Me.Text = "Scanning With SIN-10"
                LightTX()
                Xmit("&P1")
                GetResult(300)
                If Aborting Then Exit Select
                ' The raw reply is taken as it is here and cleaned up below.
                NameList = RXbuffer

            Case 11
                LightTX()
                Wait(4)
                Me.Text = "Scanning with SIN-11"

                LightTX()
                If Recalling Then
                    Xmit("$")
                Else
                    Xmit("&")
                End If

                Wait(20)

                GetResult(100)
                If Aborting Then Exit Select
                NameList = RXbuffer

            ' With no known adapter type there is nothing to scan, so only Scanning is reset.
            Case Else

                Scanning = False

                Exit Sub
        End Select

        LightTX()

        Scanning = False
        NoShow = False
        If TimedOut Then Exit Sub

        If Aborting Then Exit Sub
        'now look at what is coming in and strip it into a
        'name that is useable.

        Status.Text = "Names= " & NameList

        If NameList = "" Then
            MsgBox("No controllers were found - Check connections and power" & vbCrLf, MsgBoxStyle.Exclamation, Nothing)
            Exit Sub

        End If

        If InStr(NameList, "?") Then
            'SPEEDUP NOT ALLOWED OR INVALID COMMAND
            MsgBox("No controllers were found - Check Names " & vbCrLf, MsgBoxStyle.Exclamation, Nothing)
            NameList = ""
            Exit Sub

        End If

        'Keep only the names in namelist
        If SinType > 9 Then
            ' The reply carries the P1 of the command, and everything up to the 1 is cut so its P
            ' is not taken as an axis name. Example: &P1 ABC plus CRLF is 9 characters with P1 at
            ' 2, leaving the 6 characters space, ABC, CR, LF.
            k = InStr(NameList, "P1")
            If k > 0 Then
                NameList = VB.Right(NameList, Len(NameList) - (k + 1))
            End If
        End If

        ' Rebuilding from GoodNames keeps one copy of each letter in GoodNames order, so CAC
        ' becomes AC.
        NLS = NameList
        NameList = ""
        For k = 1 To Len(GoodNames)
            If InStr(NLS, Mid(GoodNames, k, 1)) Then
                NameList = NameList & Mid(GoodNames, k, 1)
            End If
        Next k
        k = Len(NameList)
        ' The limit of 32 names keeps the indices MapProducts uses within ModelNum and AxisID;
        ' above it the scan ends without entering party-line mode.
        If k > 32 Then
            prn("Something is wrong, axis count exceeds 32")
            Exit Sub
        End If
        WorkingAxis = Microsoft.VisualBasic.Left(NameList, 1)
        If WorkingAxis <> "" AndAlso InStr(GoodNames, WorkingAxis) Then

            PartyLine = True


            Mode.Text = "Party Line Mode"
            AxisNumber = 1

            SinMode = "Party Line "
            EchoOff()

        End If

        ' Downloads are enabled only when a party line was set up here.
        mDownLoad.Enabled = PartyLine

        If PartyLine Then

            Term.Focus()
            Status.Text = "On Line"
            MapProducts()

            EchoOn()
        Else

            NoneMsg = "None Found CHECK connections and power"

            Select Case SinType

                Case 8
                    Info = "(SIN-8)is 'P' switch on ? "
                Case 9
                    Info = "(SIN -7 or 9) Daisy - is not available with SMC-40 devices"


                Case 10
                    Info = "(SIN-10) all 8 switches must be in the off position"
                    MsgBox(NoneMsg + vbCrLf, MsgBoxStyle.Exclamation, Nothing)

                Case 11
                    Info = "(SIN-11) Check revision level compatability"

            End Select

            MsgBox(NoneMsg + Info + vbCrLf + "Verify COM port selection and that there are no conflicts such as an internal modem , vbExclamation")
            Status.Text = "Off-Line"
        End If

        SetHeader()

        prn("Ready")
        Term.Focus()

    End Sub

    Private Sub DRADEREX_Term_ContextMenuStripChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ContextMenuStripChanged
    End Sub

    Private Sub DRADEREX_Term_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Lays out the form. Frame1 takes a 184-pixel strip on the right, Term fills the rest at the
    ''' frame's height, and the buttons are right-aligned 700 twips in from the form's edge, about
    ''' 47 pixels at 96 DPI where a pixel is 15 twips. The LEDs are hidden while the controls move
    ''' and shown again afterwards.
    ''' </summary>
    Private Sub DRADEREX_Term_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Static Resizer As Boolean

        ' arrange the controls after resizing the form
        On Error Resume Next
        TxLED.Visible = False
        RxLED.Visible = False
        If Me.WindowState <> FormWindowState.Minimized Then

            Frame1.SetBounds(Me.Width - 184, VB6.TwipsToPixelsY(40), 184, VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(StatusArea.Height) - 40))
        End If


        If Me.WindowState <> FormWindowState.Minimized Then

            Term.Height = Frame1.Height
            Term.Width = Me.Width - 185


        End If



        ClearScreenbutton.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(ClearScreenbutton.Width) - 700)
        Reset_Renamed.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(Reset_Renamed.Width) - 700)
        StartSIN8_button.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(StartSIN8_button.Width) - 700)
        StartSIN9_button.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(StartSIN9_button.Width) - 700)
        AMShome.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(AMShome.Width) - 700)
        PartyButton.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(PartyButton.Width) - 700)
        RecallSin11.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(RecallSin11.Width) - 700)
        ManualPage.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(ManualPage.Width) - 700)

        If Not Resizer Then
            On Error GoTo 0
        End If
        Resizer = True

        TxLED.Visible = True
        RxLED.Visible = True
    End Sub
    ''' <summary>
    ''' Closing the form releases the port; an error from an already closed port is ignored.
    ''' </summary>
    Private Sub DRADEREX_Term_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        MSComm1.PortOpen = False
        If Err.Number > 0 Then

        End If
    End Sub
    Public Sub MFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MFileExit.Click
        Keying = False

        Me.Close()

    End Sub
    Public Sub MOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MOpen.Click
        On Error Resume Next
        Keying = False

        openAfile()

        Check_Error()
        SomeError = False


        SetHeader()
    End Sub
    ''' <summary>
    ''' Opens the port and falls back to the settings dialog on any error, then reflects the outcome
    ''' in the title, status, menu check and LED visibility. PortOpen True reads as -1 once stored
    ''' in an Integer, which is what the test compares against.
    ''' </summary>
    Private Sub openAfile()
        On Error Resume Next
        Dim openint As Integer

        MSComm1.PortOpen = True
        If Err.Number <> 0 Then
            If Err.Number = 8005 Then
                MsgBox("Port is already open", MsgBoxStyle.Exclamation, Nothing)
            End If
            frmConfigScrn.ShowDialog()
        End If


        ' A non-zero openint converts to True for Checked and Visible below, and 0 to False.
        openint = MSComm1.PortOpen
        If openint = -1 Then
            SinMode = "Dumb Terminal "
            Me.Text = SinMode & "COM-" & Trim(Str(MSComm1.CommPort)) & " is Open"
            Status.Text = "COM" & Trim(Str(MSComm1.CommPort)) & "  " & MSComm1.Settings

        Else
            Status.Text = "COM" & Trim(Str(MSComm1.CommPort)) & "CLOSED"
        End If
        MOpen.Checked = openint

        RxLED.Visible = openint
        TxLED.Visible = openint
        Wait(40)

        prn("If only one axis is attached, press the space-bar to sign-on")
        prn("Name assignment is accomplished in the single axis mode")

        If SinType = 11 Or SinType = 10 Then
            prn("Select 'Start Party' for Partyline operation")
        Else
            prn("NO Intelligent adapter was not found !")
            prn("A SIN-10 or SIN-11 is Prefered for Party Line Operations")
        End If

        prn("Ready")
    End Sub
    ''' <summary>
    ''' Writes a whole line and resets GotCR and LineLen so ShowData treats what follows as a fresh
    ''' line; it goes through ShowData1 directly, so control bytes in txt are not interpreted.
    ''' </summary>
    Private Sub prn(ByRef txt As String)
        ShowData1(txt & vbCrLf)
        GotCR = False
        LineLen = 0
        Term.Focus()
    End Sub

    ''' <summary>
    ''' Returns early when the screen is already yellow, so repeated EchoTimeout ticks do not
    ''' rebuild the header each time.
    ''' </summary>
    Private Sub YellowScreen()

        If System.Drawing.ColorTranslator.ToOle(Term.BackColor) = LTYELLOW Then Exit Sub
        RxLED.Visible = True
        TxLED.Visible = True
        Term.BackColor = System.Drawing.ColorTranslator.FromOle(LTYELLOW)
        Term.ForeColor = System.Drawing.Color.Black

        SetHeader()

    End Sub

    Private Sub BlueScreen()

        If System.Drawing.ColorTranslator.ToOle(Term.BackColor) = BLUE Then Exit Sub
        RxLED.Visible = True
        TxLED.Visible = True

        Term.BackColor = System.Drawing.ColorTranslator.FromOle(BLUE)
        Term.ForeColor = System.Drawing.ColorTranslator.FromOle(WHITE)
        SetHeader()

    End Sub

    Public Sub Medit_file_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Medit_file.Click

        Keying = False
        Aeditor.Show()
        Aeditor.Activate()


    End Sub

    ''' <summary>
    ''' Downloads pump events during their waits, so this check stops a second click from starting
    ''' another download while one runs. DownLoadingdt makes the receive handler collect echoes for
    ''' the dumb-terminal path.
    ''' </summary>
    Public Sub mdownload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mDownLoad.Click
        Keying = False
        If DownLoading Then
            'a download is already running

        Else
            DownLoading = True
            If PartyLine = False Then
                DownLoadingdt = True
            End If
            FileFunction()

            Check_Error()
            SomeError = False
            DownLoadingdt = False

        End If

    End Sub
    ''' <summary>
    ''' Lets the user pick a command file and sends it line by line, through ProcessLine on a party
    ''' line and ProcessLinedt otherwise. Reading stops at end of file, on SomeError, or on Aborting
    ''' (ESC in the terminal), and the final message reports whether the file finished.
    ''' </summary>
    Private Sub FileFunction()
        On Error Resume Next
        Dim Cmds As String
        Dim qot As Boolean
        Dim k, n As Integer

        Aborting = False


        Term.Text = ""

        OpenSMCOpen.Title = "Select SMC command File"
        OpenSMCOpen.Filter = "(*.smc)|*.smc|All Files (*.*)|*.*"
        OpenSMCOpen.FileName = File_Name
        If OpenSMCOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Or OpenSMCOpen.FileName = "" Then
            DownLoading = False
            DownLoadingdt = False
            Exit Sub
        End If
        If Err.Number <> 0 Then
            DownLoading = False
            DownLoadingdt = False
            Exit Sub
        End If
        File_Name = OpenSMCOpen.FileName

        'Check to see if we can find the file
        k = Len(Dir(File_Name))
        If Err.Number > 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, Nothing)
            DownLoading = False
            DownLoadingdt = False
            Exit Sub
        End If
        Term.ReadOnly = True
        If DownLoading Then
            n = FreeFile()

            FileOpen(n, File_Name, OpenMode.Input, , , -1)
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, Nothing)
            Else

                ClearScreen()
                SetHeader()


                Do While Not (EOF(n) Or SomeError Or Aborting)

                    Cmds = LineInput(n)

                    'handle tabs characters and remarks
                    qot = False
                    ' Tabs become spaces and everything from the first quote on is blanked, so
                    ' V100 'speed reaches the line handler as V100.
                    For k = 1 To Len(Cmds)
                        If Mid(Cmds, k, 1) = vbTab Then

                            Mid(Cmds, k, 1) = " "
                        End If
                        If Mid(Cmds, k, 1) = REMARK Then qot = True
                        If qot Then Mid(Cmds, k, 1) = " "

                    Next k

                    If Aborting Then Exit Do
                    If PartyLine Then
                        ' Trim(Cmds) is an expression, so the handler's ByRef changes to Cline
                        ' never reach Cmds.
                        ProcessLine(Trim(Cmds))
                    Else
                        ProcessLinedt(Trim(Cmds))
                    End If
                    If Err.Number <> 0 Then
                        MsgBox(Err.Description, MsgBoxStyle.Exclamation, Nothing)

                        Exit Do
                    End If

                Loop
            End If
            FileClose(n)


            DownLoading = False
            DownLoadingdt = False
            SetHeader()

            If Aborting Or SomeError Then
                MsgBox(" Download INcomplete", MsgBoxStyle.OkOnly, Nothing)
            Else
                MsgBox(" Download Complete", MsgBoxStyle.OkOnly, Nothing)
            End If



        End If

    End Sub

    ''' <summary>
    ''' Any error, including one from the dialog, jumps to L0 and nothing is saved. The font name,
    ''' bold flag and size are stored under Properties, where the Shown handler reads them back.
    ''' </summary>
    Public Sub Mfonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Mfonts.Click
        On Error GoTo L0
        CommonDialog1Font.ShowEffects = True
        CommonDialog1Font.MinSize = 8
        CommonDialog1Font.MaxSize = 24
        CommonDialog1Font.Font = VB6.FontChangeName(CommonDialog1Font.Font, Term.Font.Name)

        CommonDialog1Font.ShowDialog()

        Term.Font = VB6.FontChangeName(Term.Font, CommonDialog1Font.Font.Name)
        Term.Font = VB6.FontChangeBold(Term.Font, CommonDialog1Font.Font.Bold)
        Term.Font = VB6.FontChangeSize(Term.Font, CommonDialog1Font.Font.Size)

        'Saving properties for the Term.text box
        SaveSetting("DRADEREX Terminal", "Properties", "fontname", Term.Font.Name)
        SaveSetting("DRADEREX Terminal", "Properties", "fontbold", CStr(Term.Font.Bold))
        SaveSetting("DRADEREX Terminal", "Properties", "fontsize", CStr(Term.Font.SizeInPoints))

L0:
    End Sub
    Public Sub MSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSettings.Click

        Keying = False

        frmConfigScrn.ShowDialog()
        Term.Focus()

    End Sub
    ''' <summary>
    ''' A ctrl-C typed in the terminal is acted on here, at the next tick, by a full reset; the
    ''' colour then marks party-line mode (blue) or dumb-terminal mode (yellow).
    ''' </summary>
    Private Sub EchoTimeout_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EchoTimeout.Tick
        On Error Resume Next
        If GotCTRL_C Then Reset_Renamed_Click(Reset_Renamed, New System.EventArgs())
        If PartyLine Then
            BlueScreen()
        Else
            YellowScreen()
        End If
    End Sub
    ''' <summary>
    ''' Forces SinType 9 for the scan; disabling the button keeps it from being clicked again while
    ''' StartParty pumps events.
    ''' </summary>
    Private Sub StartSIN9_button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartSIN9_button.Click
        Keying = False
        SinType = 9
        StartSIN9_button.Enabled = False
        StartParty()
        Check_Error()
        SomeError = False
        StartSIN9_button.Enabled = True
        SetHeader()
    End Sub
    Private Sub StartSIN8_button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartSIN8_button.Click
        Keying = False
        Status.Text = "Scanning Axis"
        SinType = 8
        StartSIN8_button.Enabled = False
        StartParty()
        Check_Error()
        SomeError = False
        StartSIN8_button.Enabled = True
        SetHeader()
    End Sub

    ''' <summary>
    ''' Up and Down cycle AxisNumber through NameList with wrap-around: with NameList ABC, Up from 3
    ''' goes to 1 and Down from 1 goes to 3. F8 resets and then sets Aborting so a running download
    ''' or scan stops.
    ''' </summary>
    Private Sub term_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Term.KeyDown
        On Error Resume Next
        Dim KeyAscii As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        SysError.Text = ""


        Select Case KeyAscii



            Case System.Windows.Forms.Keys.Home : Exit Sub


            Case System.Windows.Forms.Keys.Escape : Exit Sub


            Case System.Windows.Forms.Keys.Left
                Exit Sub


            Case System.Windows.Forms.Keys.Up
                'move up the letter index of the NameList Array looking
                'for next name, wrap around if the end is reached.
                If PartyLine Then
                    ' With fewer than two names there is no other axis to switch to.
                    If Len(NameList) < 2 Then Exit Sub
                    If AxisNumber + 1 > Len(NameList) Then
                        AxisNumber = 1
                    Else
                        AxisNumber = AxisNumber + 1
                    End If

                    WorkingAxis = Mid(NameList, AxisNumber, 1)
                    ClearScreen()
                    prn("New Working Axis = " & WorkingAxis)
                    SetHeader()
                End If

            Case System.Windows.Forms.Keys.Right : Exit Sub

            Case System.Windows.Forms.Keys.Down
                'move down the letter index of the NameList array looking
                'for the previous name, wrap around at the start.
                If PartyLine Then
                    AxisNumber = AxisNumber - 1
                    If AxisNumber = 0 Then AxisNumber = (Len(NameList))

                    WorkingAxis = Mid(NameList, AxisNumber, 1)
                    ClearScreen()
                    prn("New Working Axis = " & WorkingAxis)
                    SetHeader()

                End If

            Case System.Windows.Forms.Keys.F1
                Exit Sub

            Case System.Windows.Forms.Keys.F2
                Term.Focus()

            Case System.Windows.Forms.Keys.F3
                Exit Sub

            Case System.Windows.Forms.Keys.F4
                ClearScreen()

            Case System.Windows.Forms.Keys.F8

                Reset_Renamed_Click(Reset_Renamed, New System.EventArgs())
                Aborting = True
                Term.ReadOnly = True

            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Every typed character goes straight to the port, and Keying routes replies to the screen
    ''' until a menu or button clears it. ESC sets Aborting, and ctrl-C sets GotCTRL_C for
    ''' EchoTimeout_Tick to act on.
    ''' </summary>
    Private Sub Term_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Term.KeyPress
        On Error Resume Next
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Kee As String
        SysError.Text = ""

        Kee = Chr(KeyAscii)
        Keying = True

        If KeyAscii = ESC Then
            Aborting = True

        End If
        If KeyAscii = ctrlC Then
            GotCTRL_C = True
        End If

        LightTX()

        Xmit(Chr(KeyAscii))

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' The empty loop blocks the UI thread, without pumping events, until the port's output buffer
    ''' is empty.
    ''' </summary>
    Private Sub Xmit(ByRef Outstrg As String)
        'Sends the data to the serial output buffer and
        'waits for the buffer to empty.

        On Error Resume Next
        MSComm1.Output = Outstrg ' Send data

        LightTX()

        Do
        Loop While (MSComm1.OutBufferCount > 0)

        LightTX()

        If Err.Number > 0 Then
            If Err.Number = 8018 Then
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disabling first restarts the timer's interval so the full count of T ticks is available, and
    ''' TimedOut is cleared so a flag from an earlier exchange cannot end the new wait.
    ''' </summary>
    Private Sub SetTimeout(ByRef T As Integer)

        timeout.Enabled = False
        RslTimer = T
        TimedOut = False
        timeout.Enabled = True

    End Sub
    ''' <summary>
    ''' Example: after SetTimeout(3), the third tick brings RslTimer to 0, sets TimedOut and stops
    ''' the timer.
    ''' </summary>
    Private Sub timeout_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timeout.Tick

        'Counts RslTimer down while it is non-zero and
        'flags a time out when it reaches zero.
        If (RslTimer <> 0) Then
            RslTimer = RslTimer - 1


            If (RslTimer = 0) Then
                SysError.Text = ">> TIME OUT !!"
                TimedOut = True

                timeout.Enabled = False

                Exit Sub
            End If

            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Also clears TimedOut, so calling it after an exchange discards a time out that Check_Error
    ''' has not already turned into SomeError.
    ''' </summary>
    Private Sub StopTimeout()

        timeout.Enabled = False
        TimedOut = False


    End Sub
    ''' <summary>
    ''' The interval is WaitTime times 10 ms, so Wait(5) is 50 ms and Wait(50) half a second; the
    ''' loop pumps events, so received data is handled while waiting.
    ''' </summary>
    Private Sub Wait(ByRef WaitTime As Single)
        'Wait function. This abreviated wait function uses the WaitTimer control.
        WaitTimer.Interval = WaitTime * 10
        WaitTimer.Enabled = True

        Do While WaitTimer.Enabled
            Application.DoEvents()
            If WaitTimer.Interval = 0 Then WaitTimer.Enabled = False
        Loop

    End Sub
    Private Sub WaitTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles WaitTimer.Tick
        WaitTimer.Enabled = False
    End Sub
    ''' <summary>
    ''' Only receive events are processed; LightRX flashes the RX LED for every event.
    ''' </summary>
    Private Sub MSComm1_OnComm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSComm1.OnComm
        Static Sysmgs As String
        Static SecurityMsg As String
        Static iResult As Integer
        On Error Resume Next
        LightRX()
        Select Case MSComm1.CommEvent
            Case MSCommLib.OnCommConstants.comEvReceive
                Received1 = CStr(MSComm1.Input)

                ' Keying must be False for any exchange that waits on a reply. While it is True,
                ' every chunk goes straight to the screen and RXbuffer is never filled, so the
                ' echo and result loops run until the time out. Every menu and button handler
                ' clears it for this reason.
                If Keying Then

                    ShowData(Received1)
                    'List the local response to keystrokes
                    Exit Sub
                Else
                    ' During a dumb-terminal download any chunk counts as the echo, so
                    ' GettingResult is cleared without waiting for a line feed.
                    If DownLoadingdt Then
                        RXbuffer = RXbuffer & Received1
                        GettingResult = False

                    End If
                    Scratch = Scratch & Received1

                    ' RXbuffer only collects data on a party line, during a scan, or (above) in a
                    ' dumb-terminal download; otherwise input is only shown. GettingResult drops
                    ' once a line feed has arrived, and that ends the wait in GetResult.
                    If PartyLine Or Scanning Then


                        RXbuffer = RXbuffer & Received1
                        If InStr(RXbuffer, Chr(LF)) Then GettingResult = False


                    Else

                        ShowData(Received1)
                        'List the local and remote responses not generated as
                        'response to keystrokes

                    End If

                End If

            Case Else

        End Select

        If Len(Sysmgs) <> 0 Then
            'display short messages in the status area
            Status.Text = Sysmgs
            Sysmgs = ""

        ElseIf Len(SecurityMsg) <> 0 Then
            Beep()
            iResult = MsgBox(SecurityMsg, _
              MsgBoxStyle.OkCancel, _
              "Press Cancel to Quit, Ok to ignore.")
            SecurityMsg = ""
            If iResult = MsgBoxResult.Cancel Then _
            MSComm1.PortOpen = False

        End If
    End Sub
    ''' <summary>
    ''' Runs once: restores the saved font and, unless the port is already open, the saved port
    ''' settings, port number, handshaking and echo setting, then opens the port through
    ''' MOpen_Click. ResetSIN then detects the adapter. A setting that fails to apply shows the
    ''' error and returns before ResetSIN.
    ''' </summary>
    Private Sub DRADEREX_Term_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'This function is executed when the form is first shown.
        On Error Resume Next
        Static IsShown As Boolean
        If IsShown Then Exit Sub
        Dim setpref, setpref2 As String
        Dim fnment As String
        
        'Get Properties for the Term.Text Box
        fnment = GetSetting("DRADEREX Terminal", "Properties", "fontname", "")
        If fnment <> "" Then
            Term.Font = VB6.FontChangeName(Term.Font, fnment)
            If Err.Number <> 0 Then
                MsgBox(ErrorToString, MsgBoxStyle.Exclamation, Nothing)
                Exit Sub
            End If
            Term.Font = VB6.FontChangeBold(Term.Font, GetSetting("DRADEREX Terminal", "Properties", "fontbold", ""))
            Term.Font = VB6.FontChangeSize(Term.Font, CDec(GetSetting("DRADEREX Terminal", "Properties", "fontsize", "")))
        End If


        If MOpen.Checked = False Then

            setpref = GetSetting("DRADEREX Terminal", "Properties", "Settings", "")

            If setpref <> "" Then
                MSComm1.Settings = setpref
                If Err.Number <> 0 Then
                    MsgBox(ErrorToString, MsgBoxStyle.Exclamation, Nothing)
                    Exit Sub
                End If
            End If

            setpref = GetSetting("DRADEREX Terminal", "Properties", "CommPort", "")
            If setpref <> "" Then
                MSComm1.CommPort = CShort(setpref)
            End If

            setpref2 = GetSetting("DRADEREX Terminal", "Properties", "Handshaking", "")
            If setpref2 <> "" Then
                MSComm1.Handshaking = CShort(setpref2)
                If Err.Number <> 0 Then
                    MsgBox(ErrorToString, MsgBoxStyle.Exclamation, Nothing)
                    Exit Sub
                End If
            End If

            Echo = GetSetting("DRADEREX Terminal", "Properties", "Echo", "")

            MOpen_Click(MOpen, New System.EventArgs())

        End If

        ResetSIN()


        IsShown = True
    End Sub
    ''' <summary>
    ''' Appends strMsg to log.txt beside the executable with no line break added; FileMode.Append
    ''' creates the file when it does not exist.
    ''' </summary>
    Public Sub WriteLog(ByVal strMsg As String)
        Dim fstream As New FileStream(Application.StartupPath & "\log.txt", FileMode.Append)
        Dim sw As New StreamWriter(fstream)
        Try
            'Check if File exists

            If Not File.Exists(Application.StartupPath & "\log.txt") Then
                File.Create(Application.StartupPath & "\log.txt")
            End If


            'Write to file

            sw.Write(strMsg)
        Catch ex As Exception

        Finally

            sw.Close()
            fstream.Close()


        End Try

    End Sub
End Class
