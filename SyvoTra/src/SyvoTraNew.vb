' Runs a serial terminal form that talks over MSComm1 to motion axes, either directly or through
' an adapter whose kind is held in SinType (10, 11 or anything else). On first show it restores
' the font and port settings from the registry, opens the port through openAfile, and then
' ResetSIN breaks in with control characters, probes for an adapter and sets the buttons and title
' to match. Commands go through DoXchDo and doXchange, which send with Xmit and wait for a reply
' in GetResult. Received text is drawn into Term by ShowData and ShowData1. The waiting loops pump
' the message queue with DoEvents and end only when flags such as RXbuffer, GettingResult,
' TimedOut or Aborting change while events are processed.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Partial Public Class SyvoTraNew

    ''' <summary>
    ''' GetResult scans the reply for the first character found in this set and parses the number
    ''' from there.
    ''' </summary>
    Const Numbers As String = "0123456789"
    Const GoodNames As String = _
    "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    Const SMC24Cmds As String = "+-@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^"
    Const SMC40Cmds As String = _
    "{}|\+-^~<>/[]0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    Const GoodData As String = "0123456789, "
    Const REMARK As String = "'"

    ''' <summary>
    ''' Character count of the text on the current Term line; ShowData uses it to pad after a bare
    ''' LF, to erase the line after a CR, and to wrap past 65 characters.
    ''' </summary>
    Dim InSize24(127, 50) As Byte
    Dim Keying, Aborting, DownLoading As Boolean
    Dim GotCR, GotLF, GotCTRL_C As Boolean
    Dim GettingResult, NoShow, PartyLine, Recalling As Boolean
    Dim SomeError, Scanning, TimedOut, TXing As Boolean
    Dim AxisNumber, SinVersion, SinType As Integer
    Dim File_Name, CommandLine, Scratch As String
    Dim Model, NameList, WorkingAxis, RXbuffer As String
    Dim SinMode, Received1 As String
    Dim AxisID(34), ModelNum(34) As String

    ''' <summary>
    ''' result holds the last number parsed by GetResult and keeps its old value when a reply has no
    ''' digit; CurSer is the caret position that ShowData1 inserts at.
    ''' </summary>
    Dim result, LineLen, CurSer As Long
    Dim LedOffColor As Long

#Region "Button Clicks"

    Private Sub AMShome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AMShome.Click
        FrmWebConnection.StepControl("www.motion-vendor.example")
        Keying = False
    End Sub

    Private Sub ClearScreenbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearScreenbutton.Click
        ClearScreen()
        Keying = False
    End Sub

    ''' <summary>
    ''' Also clears GotCR and LineLen, so the next received character starts a fresh line instead of
    ''' overwriting or being padded.
    ''' </summary>
    Private Sub ClearScreen()

        Term.Text = ""
        LineLen = 0
        GotCR = False
        Term.SelectionStart = 0
        SysError.Text = ""
        Term.Focus()

    End Sub

#End Region

#Region " Form Controls "

    ''' <summary>
    ''' Term fills the left half and Frame1 the right half, each 40 twips below the top and above
    ''' StatusArea. Each button's left edge is set so the button ends 700 twips from the form's
    ''' right edge. Errors are ignored throughout.
    ''' </summary>
    Private Sub SyvoTraNew_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Static FirstTime As Boolean

        On Error Resume Next

        TxLED.Visible = False
        RxLED.Visible = False

        If WindowState <> FormWindowState.Minimized Then
            Frame1.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2), VB6.TwipsToPixelsY(40), VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Me.StatusArea.Height) - 40))
        End If

        If WindowState <> FormWindowState.Minimized Then
            Term.SetBounds(0, VB6.TwipsToPixelsY(40), VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) / 2), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Me.StatusArea.Height) - 40))
        End If


        System.Reflection.Assembly.GetExecutingAssembly.GetName().Name = "DRADEREX Terminal"

        ' resize first
        ClearScreenbutton.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(ClearScreenbutton.Width) - 700)
        Reset_Renamed.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(Reset_Renamed.Width) - 700)
        StartSIN8_button.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(StartSIN8_button.Width) - 700)
        StartSIN9_button.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(StartSIN9_button.Width) - 700)
        AMShome.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(AMShome.Width) - 700)
        PartyButton.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(PartyButton.Width) - 700)
        RecallSin11.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(RecallSin11.Width) - 700)
        ManualPage.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(ManualPage.Width) - 700)

        If Not FirstTime Then
            On Error GoTo 0
            FirstTime = True

        End If

    End Sub

    ''' <summary>
    ''' Check_Error turns any leftover abort or timeout into a status message, and then SomeError is
    ''' cleared so the next exchange starts clean.
    ''' </summary>
    Private Sub MOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MOpen.Click


        Keying = False
        openAfile()
        Check_Error()
        SomeError = False
        SetHeader()

    End Sub

    ''' <summary>
    ''' If opening fails, the error is shown and the configuration dialog opens; the lines after it
    ''' then show whether the port ended up open. The hint text depends on SinType from the last
    ''' adapter probe, which is 0 before the first ResetSIN.
    ''' </summary>
    Private Sub openAfile()
        'uses the rs232 functions to open the port and set the
        'label objects
        '******************************************************************
        On Error Resume Next

        MSComm1.PortOpen = True
        If Err.Number Then
            MsgBox(Err.Description, vbExclamation)
            frmConfigScrn.ShowDialog()
        End If

        If MSComm1.PortOpen Then

            SinMode = "Dumb Terminal "

            Me.Text = SinMode & "COM-" & Trim(Str(MSComm1.CommPort)) & " is Open"
            Status.Text = "COM" & Trim(Str(MSComm1.CommPort)) & "  " & MSComm1.Settings
        Else
            Status.Text = "COM" & Trim(Str(MSComm1.CommPort)) & "CLOSED"
        End If
        MOpen.Checked = MSComm1.PortOpen
        RxLED.Visible = MSComm1.PortOpen
        TxLED.Visible = MSComm1.PortOpen

        ' 40 hundredths, so a 400 ms pause while events still run.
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
    ''' Timeout is checked second, so if both flags are set its message is the one left in SysError;
    ''' either case sets SomeError and clears its own flag.
    ''' </summary>
    Private Sub Check_Error()
        If Aborting Then
            Aborting = False
            SomeError = True
            Cursor.Current = Windows.Forms.Cursors.Default
            SysError.Text = "*** Aborted ***"
        End If

        If TimedOut Then
            SomeError = True
            TimedOut = False
            Cursor.Current = Windows.Forms.Cursors.Default
            SysError.Text = "*** Time Out ***"
        End If
    End Sub

    ''' <summary>
    ''' Unless a party line is active, SinMode is forced back to the plain terminal label. The model
    ''' of the current axis is added only in party-line mode, and the visible buttons are refreshed
    ''' to match SinType.
    ''' </summary>
    Private Sub SetHeader()
        Dim Hed As String


        If Not PartyLine Then

            SinMode = "Dumb Terminal"
        End If

        Hed = "COM -" & Trim(Str(MSComm1.CommPort)) & " (SIN-" & CStr(SinType) & ") " & SinMode
        If PartyLine Then Hed = Hed & " " & ModelNum(AxisNumber)

        If DownLoading Then Hed = Hed & " ->Loading"
        Me.Text = "DRADEREX COCKPIT Version 1.1  " & Hed

        SetButtons()

    End Sub

    ''' <summary>
    ''' Resets GotCR and LineLen because the line ends here, bypassing ShowData's column tracking.
    ''' </summary>
    Private Sub prn(ByRef txt As String)
        ShowData1(txt & vbCrLf)
        GotCR = False
        LineLen = 0
        Term.Focus()

    End Sub

    ''' <summary>
    ''' Nothing is drawn while NoShow is set. When Term reaches 16384 characters, the first 4096 are
    ''' dropped, so 16500 characters become 12404. If the text contains a backspace, the character
    ''' before the caret is selected and replaced by the text minus its first character, so a lone
    ''' backspace erases one character.
    ''' </summary>
    Private Sub ShowData1(ByRef OneChar As String)

        On Error Resume Next
        If NoShow Then Exit Sub
        On Error Resume Next
        CurSer = Len(Term.Text)

        If CurSer >= 16384 Then
            Term.Text = Mid(Term.Text, 4097)
            CurSer = Len(Term.Text)

        End If

        Term.SelectionStart = CurSer
        If InStr(OneChar, "" & vbBack) Then
            'cos the selction is LF beore breack 
            Term.SelectionStart = CurSer - 1
            Term.SelectionLength = 1

            OneChar = Mid(OneChar, 2)
        End If
        Term.SelectedText = OneChar
        Term.Focus()

    End Sub

    ''' <summary>
    ''' The interval is in milliseconds, so Wait(20) sets 200 ms. The loop keeps the form responsive
    ''' and ends once WaitTimer.Enabled turns false.
    ''' </summary>
    Private Sub Wait(ByRef WaitTime As Single)

        'this routine waits a specified time in hundredths of a second
        'but allows the message queque to be processed
        'so things don't "hang"  

        WaitTimer.Interval = CInt(WaitTime * 10.0!)
        WaitTimer.Enabled = True
        Do While WaitTimer.Enabled
            System.Windows.Forms.Application.DoEvents()
            If WaitTimer.Interval = 0 Then WaitTimer.Enabled = False
        Loop

    End Sub

    ''' <summary>
    ''' Adapter types 10 and 11 get the party button and a green LED off color; type 11 version 1
    ''' also gets the recall button; every other type gets the two start buttons and leaves
    ''' LedOffColor as it was.
    ''' </summary>
    Private Sub SetButtons()
        'set all buttons to invisible...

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
                If SinVersion = 1 Then RecallSin11.Visible = True
            Case Else
                StartSIN8_button.Visible = True
                StartSIN9_button.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' The static flag makes this run once. It restores font, port settings, port number,
    ''' handshaking and Echo from the registry, opens the port unless it is already open, and then
    ''' resets the adapter.
    ''' </summary>
    Private Sub SyvoTraNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Static FirstTimeHere As Boolean
        Dim settingvalue1 As String
        Dim settingvalue2 As String

        If Not FirstTimeHere Then

            'use getsettings to make sure we have the correct setting(s),
            'getsettings arguments are:(AppName, Section, Key, [Default])
            settingvalue1 = GetSetting("DRADEREX Terminal", "Properties", "fontname", "")
            If settingvalue1 <> "" Then
                Term.Font = Compatibility.VB6.FontChangeName(Term.Font, settingvalue1)
                If Err.Number Then MsgBox(ErrorToString(), vbExclamation) : Exit Sub
                Term.Font = Compatibility.VB6.FontChangeBold(Term.Font, GetSetting("DRADEREX Terminal", "Properties", "fontbold", ""))
                Term.Font = Compatibility.VB6.FontChangeSize(Term.Font, CDec(GetSetting("DRADEREX Terminal", "Properties", "fontsize", "")))
            End If

            If Not MOpen.Checked Then

                settingvalue1 = GetSetting("DRADEREX Terminal", "Properties", "Settings", "")
                If settingvalue1 <> "" Then
                    MSComm1.Settings = settingvalue1
                    If Err.Number Then MsgBox(ErrorToString(), vbExclamation) : Exit Sub
                End If

                ' here we'll use getseting to capture the CommPort value
                settingvalue1 = GetSetting("DRADEREX Terminal", "Properties", "CommPort", "")
                If settingvalue1 <> "" Then MSComm1.CommPort = CShort(settingvalue1)

                ' here we'll capture the last saved Handshaking value
                settingvalue2 = GetSetting("DRADEREX Terminal", "Properties", "Handshaking", "")
                If settingvalue2 <> "" Then
                    MSComm1.Handshaking = CShort(settingvalue2)
                    If Err.Number Then MsgBox(ErrorToString(), vbExclamation) : Exit Sub
                End If

                Echo = GetSetting("DRADEREX Terminal", "Properties", "Echo", "")

                MOpen_Click(MOpen, New System.EventArgs())

            End If
            On Error GoTo 0

            ResetSIN()

            FirstTimeHere = True

        End If

    End Sub

    ''' <summary>
    ''' Term becomes read-only while the reset runs. ResetSIN leaves any party line, breaks in, then
    ''' sends character code 5 with SinType zeroed. After the 200 ms wait, SinType is nonzero only
    ''' if received data processed during that wait set it (ShowData sets 11 for codes 11 and 12,
    ''' and 10 for codes 4 and 6). The buttons and status follow the result, and a second break-in
    ''' and header refresh finish the reset.
    ''' </summary>
    Private Sub ResetSIN()

        Term.ReadOnly = True
        prn("Resetting ...")

        SomeError = False
        Status.Text = "Resetting"
        Cursor.Current = Windows.Forms.Cursors.Default

        ' A SIN-10 party line is left before Reset2Sin clears PartyLine.
        If PartyLine Then
            If SinType = 10 Then
                EchoOn()
                DoXchDo("&P0")
            End If
            PartyLine = False
            Mode.Text = "Dumb Terminal Mode"

        End If

        ' Runs with the party line already cleared, so from here on the header and echo commands
        ' act as in plain terminal mode.
        Reset2Sin()

        ' Nothing more is sent when the port is closed; the title reports it instead.
        If MSComm1.PortOpen = False Then
            Me.Text = "Error COM-PORT CLOSED"
            Exit Sub
        End If

        SinType = 0
        SinVersion = 0
        Xmit(Chr(5))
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
                If SinVersion = 1 Then RecallSin11.Visible = True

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
    ''' NoShow hides whatever the axes echo while the break sequence is sent: code ctrlC, 500 ms, a
    ''' space, 200 ms, code ctrlC again, 500 ms. After that, display is restored, the header is
    ''' refreshed and the screen is cleared.
    ''' </summary>
    Private Sub Reset2Sin()
        SomeError = False
        PartyLine = False
        Mode.Text = "Dumb Terminal Mode"

        NoShow = True
        Xmit(Chr(ctrlC))
        Wait(50)

        Xmit(" ")
        Wait(20)
        Xmit(Chr(ctrlC))
        Wait(50)

        NoShow = False
        SetHeader()
        ClearScreen()

    End Sub

    ''' <summary>
    ''' A SIN-10 takes the command in any mode; a SIN-11 only while a party line is active.
    ''' </summary>
    Private Sub EchoOff()
        'disable party-line echo
        If SinType = 10 Then

            DoXchDo("&E4")
        End If
        If SinType = 11 AndAlso PartyLine Then DoXchDo("&E4")

    End Sub

    ''' <summary>
    ''' Mirrors EchoOff with &amp;E5 and the same SinType and PartyLine conditions.
    ''' </summary>
    Private Sub EchoOn()
        'enable party-line echo
        If SinType = 10 Then

            DoXchDo("&E5")
        End If

        If SinType = 11 AndAlso PartyLine Then DoXchDo("&E5")

    End Sub

    ''' <summary>
    ''' Scratch is cleared before each exchange, and leftover flags become a status message
    ''' afterwards.
    ''' </summary>
    Private Sub DoXchDo(ByRef Cmd As String)

        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Scratch = ""
        doXchange(Cmd)
        Check_Error()
        Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' An empty command is only a line test, and sends LF only when no adapter is present.
    ''' Otherwise the first character must appear in NameList, or be "&amp;", which gets the marker
    ''' 128. With an adapter the whole command is sent at once; without one, each character is sent
    ''' after an LF and a 100 ms pause, and the next is not sent until RXbuffer gets something. A
    ''' timeout or abort in that loop returns early, skipping GetResult and leaving the flag for
    ''' Check_Error.
    ''' </summary>
    Private Sub doXchange(ByRef Comd As String)

        Dim TmpChr, AxNam As String
        Dim Position As Object
        Dim TmpNum As Short

        If Len(Comd) < 1 Then 'just RS232 echo test...
            If SinType < 10 Then
                Xmit(Chr(LF))
            End If
        Else
            AxNam = Strings.Left(Comd, 1)

            TmpNum = CShort(InStr(NameList, AxNam)) 'need to here check for the preceding 
            'cr first, may have been stripped on a pause
            If AxNam = "&" Then TmpNum = 128
            If TmpNum = 0 Then
                ShowData("Axis Name Error ?")
                Exit Sub
            End If

            Aborting = False
            TimedOut = False

            If SinType > 9 Then
                'broadcast
                Xmit(Comd)
                LightTX()
            Else  ' reset..
                Xmit(Chr(LF))
                Wait(10)
                RXbuffer = ""
                RslTimer = 100
                ' RslTimer is loaded with 500 before every character, giving each one its own
                ' wait, and set to 0 once the reply arrives.
                For Position = 1 To Len(Comd)
                    LightTX()
                    RslTimer = 500
                    RXbuffer = ""

                    TmpChr = Mid(Comd, Position, 1)
                    Xmit(TmpChr)

                    Do While RXbuffer = ""
                        System.Windows.Forms.Application.DoEvents()
                        If TimedOut Then Exit Sub
                        If Aborting Then Exit Sub
                    Loop
                    RslTimer = 0
                Next Position

            End If

            ' in and out...
            Cursor.Current = Windows.Forms.Cursors.WaitCursor

            ' Waits up to the 600 passed to SetTimeout for the reply, and then re-enables display.
            GetResult(600)
            Cursor.Current = Windows.Forms.Cursors.Default

            NoShow = False

        End If

    End Sub

    ''' <summary>
    ''' Processes the text one character at a time. Codes above 127 are blanked. A bare LF writes a
    ''' new line padded with LineLen spaces, so the text continues in the same column. A CR only
    ''' sets GotCR, and the next printable character erases the current line's LineLen characters
    ''' before it is written, so the line is overwritten from its start. Codes 11, 12, 4 and 6 set
    ''' SinType and SinVersion and are not drawn. A line longer than 65 characters is wrapped after
    ''' the whole string is processed.
    ''' </summary>
    Private Sub ShowData(ByRef Dtas As String)
        Dim TmpHex As Short
        Dim OneChar As String
        Dim Column, Position As Short

        If Dtas = "" Then Exit Sub

        For Position = 1 To Len(Dtas)

            OneChar = Mid(Dtas, Position, 1)

            TmpHex = Asc(OneChar)
            If TmpHex > 127 Then OneChar = ""

            Select Case OneChar

                Case Chr(BS)

                    If LineLen > 0 Then
                        LineLen = LineLen - 1

                        ShowData1(OneChar)

                    End If

                Case Chr(LF)

                    ShowData1(vbCrLf)

                    If GotCR Then
                        GotCR = False
                        LineLen = 0
                    Else
                        For Column = 1 To LineLen
                            ShowData1(" ")
                        Next Column
                        GotCR = False
                    End If
                    Term.Focus()

                Case Chr(CR)

                    GotCR = True
                    Term.Focus()

                Case Chr(11) '-same as in XMIT !

                    SinVersion = 0
                    SinType = 11

                Case Chr(12) '-same as in XMIT !

                    SinType = 11
                    SinVersion = 1

                Case Chr(4)

                    SinType = 10

                Case Chr(6)

                    SinType = 10

                Case Else

                    If GotCR Then
                        If Len(Term.Text) > LineLen Then
                            Term.SelectionStart = CInt(Len(Term.Text) - LineLen)
                            Term.SelectionLength = CInt(LineLen)
                            Term.SelectedText = ""
                            LineLen = 0
                        End If
                        Term.Focus()
                        GotCR = False

                    End If

                    GotCR = False
                    LineLen = LineLen + 1

                    ShowData1(OneChar)


            End Select

        Next Position

        If LineLen > 65 Then
            LineLen = 0
            ShowData1(vbCrLf) : Term.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Errors are ignored while writing and while spinning until MSComm1's output buffer is empty;
    ''' any error is then shown once. The TX LED is lit before and after the write.
    ''' </summary>
    Private Sub Xmit(ByRef Outstrg As String)
        On Error Resume Next
        MSComm1.Output = Outstrg

        LightTX()
        Do While MSComm1.OutBufferCount > 0

            'wait..
        Loop

        LightTX()
        If Err.Number > 0 Then
            MsgBox(Err.Description, vbExclamation)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Turns the LED red and sets Blinker to 80 ms.
    ''' </summary>
    Private Sub LightRX()
        Blinker.Interval = 80
        RxLED.BackColor = System.Drawing.ColorTranslator.FromOle(RED)
    End Sub

    Private Sub LightTX()
        Blinker.Interval = 80
        TxLED.BackColor = System.Drawing.ColorTranslator.FromOle(RED)
    End Sub

    ''' <summary>
    ''' SetTimeout starts the timeout with tot. The prompt depends on SinType: LF for 8 and 9, CR
    ''' for 10, CR for 11 unless Scanning, and nothing for any other type. The loop runs until
    ''' GettingResult is cleared during event processing, or exits early on a timeout, error or
    ''' abort, leaving result unchanged and the timeout timer on. The number is read from the first
    ''' digit on, e.g. RXbuffer "A 1234" gives result 1234; with no digit, result keeps its old
    ''' value.
    ''' </summary>
    Private Sub GetResult(ByRef tot As Integer)
        ' poll for result on all axes..
        Dim Position As Short

        SetTimeout(tot)

        'wait for output buffer to empty.. 
        Do While MSComm1.OutBufferCount > 0
            'wait..
        Loop
        LightTX()

        RXbuffer = ""
        GettingResult = True

        Select Case SinType

            Case 8
                Xmit(Chr(LF)) 'party line, only first axis
            Case 9
                Xmit(Chr(LF)) 'party line, only first axis
            Case 10
                Xmit(Chr(CR)) 'party line, only first axis
            Case 11
                If Not Scanning Then Xmit(Chr(CR)) 'any axis
        End Select
        GettingResult = True
        Do While GettingResult
            System.Windows.Forms.Application.DoEvents()
            If TimedOut Then SomeError = True
            If SomeError Or Aborting Then GettingResult = False : Exit Sub
        Loop

        timeout.Enabled = False

        For Position = 1 To Len(RXbuffer)

            If InStr(Numbers, Mid(RXbuffer, Position, 1)) Then
                result = Val(Mid(RXbuffer, Position))
                Exit For
            End If


            'we don't want a "bell" to be the answer ....
        Next Position

        Cursor.Current = Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' The timer is disabled before RslTimer and TimedOut are reset and then re-enabled, so every
    ''' call starts a fresh timeout instead of continuing an earlier one.
    ''' </summary>
    Private Sub SetTimeout(ByRef T As Integer)
        timeout.Enabled = False
        RslTimer = T
        TimedOut = False
        timeout.Enabled = True
    End Sub


#End Region


End Class
