Imports System.IO

''' <summary>The terminal window's jobs, each from its own menu item, button or key, on the device stand-in.</summary>
Public Class TerminalTests

    ''' <summary>
    ''' Runs the party scan and confirms party line mode, the starting point for every test that
    ''' needs its axes.
    ''' </summary>
    Private Shared Sub Scan(ByVal Main As DRADEREX_Term)
        Main.PartyButton.PerformClick()
        Assert.Equal("Party Line Mode", Main.Mode.Text)
    End Sub

    <Fact>
    Public Sub TypedKeysGoToThePortAndTheAnswerIsShown()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                ' The backspace is applied before sending: the device receives X0, and the screen
                ' shows the echoed X0 followed by the answer 25.
                Ui.TypeText(Main.Term, "X1" & ChrW(8) & "0" & vbCr)
                ' The answer comes back from the port while the test runs on, so it is polled with
                ' WaitFor before the checks.
                Ui.WaitFor(Function() Main.Term.Text.EndsWith("25" & vbCrLf))
                Assert.EndsWith(" Ready" & vbCrLf & "X0" & vbCrLf & "25" & vbCrLf, Main.Term.Text)
                Assert.Contains("X0", Line.Commands)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearScreenButtonAndF4EmptyTheTerminal()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Main.ClearScreenbutton.PerformClick()
                Assert.Equal("", Main.Term.Text)
                Ui.TypeText(Main.Term, "X0" & vbCr)
                Ui.WaitFor(Function() Main.Term.Text.Contains("25"))
                ' F4 clears just as the button does, tried after an answer has put text on the
                ' screen again.
                Ui.PressKey(Main.Term, Keys.F4)
                Assert.Equal("", Main.Term.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ResetButtonF8AndCtrlCLeaveThePartyLine()
        Ui.WithTerminal("sin10 A=25",
            Sub(Main, Line)
                Scan(Main)
                ' Reset returns to dumb terminal mode, and the status again names the adapter
                ' found at startup.
                Main.Reset_Renamed.PerformClick()
                Assert.Equal("Dumb Terminal Mode", Main.Mode.Text)
                Assert.Equal("SIN-10 was Found", Main.Status.Text)
                ' The SIN-10 is told to echo again and to leave party line mode.
                Assert.EndsWith("&E5" & vbLf & "&P0" & vbLf, Line.Commands)
                Scan(Main)
                ' Ctrl-C (code 3) typed into the terminal also leaves the party line; that mode
                ' change is awaited, while the one after F8 is checked at once.
                Ui.TypeText(Main.Term, ChrW(3))
                Ui.WaitFor(Function() Main.Mode.Text = "Dumb Terminal Mode")
                Scan(Main)
                Ui.PressKey(Main.Term, Keys.F8)
                Assert.Equal("Dumb Terminal Mode", Main.Mode.Text)
            End Sub)
    End Sub

    <Theory>
    <InlineData(27)>
    <InlineData(Keys.F8)>
    Public Sub EscapeAndF8AbortARunningDownload(ByVal Key As Integer)
        ' Key holds either 27, the Escape character typed into the terminal, or the F8 key code
        ' pressed as a key.
        Ui.WithTerminal("sin11 A=25",
            Sub(Main, Line)
                Scan(Main)
                Dim Commands As String = Path.Combine(Line.Folder, "long.smc")
                ' A thousand identical lines keep the download running long enough to be stopped
                ' partway.
                File.WriteAllLines(Commands, Enumerable.Repeat("V 1", 1000))
                Ui.OnFileDialog(Main.OpenSMCOpen, Commands)
                ' The abort fires as soon as the first line reaches the device, sent with the
                ' working axis prefix A.
                Ui.WhenTrue(Function() Line.Commands.Contains("AV 1"), Sub() If Key = 27 Then Ui.TypeText(Main.Term, ChrW(27)) Else Ui.PressKey(Main.Term, Keys.F8))
                Main.mDownLoad.PerformClick()
                Assert.Equal(" Download INcomplete", Ui.Messages.Last())
                ' Between 1 and 999 copies arrived, so the download started and was cut short
                ' before the end.
                Assert.InRange(Line.Commands.Split(vbLf).Count(Function(L) L = "AV 1"), 1, 999)
            End Sub)
    End Sub

    <Fact>
    Public Sub EscapeAbortsAPartyScanAndTheTerminalShowsAgain()
        Ui.WithTerminal("sin11 A=25",
            Sub(Main, Line)
                ' The Escape is typed once the device has received "&", the scan command a SIN-11
                ' gets.
                Ui.WhenTrue(Function() Line.Commands.Contains("&"), Sub() Ui.TypeText(Main.Term, ChrW(27)))
                Main.PartyButton.PerformClick()
                ' After the aborted scan the terminal still works: clearing it and typing AX0
                ' brings back the answer 25.
                Assert.Equal("*** Aborted ***", Main.SysError.Text)
                Main.ClearScreenbutton.PerformClick()
                Ui.TypeText(Main.Term, "AX0" & vbCr)
                Ui.WaitFor(Function() Main.Term.Text.Contains("25"))
            End Sub)
    End Sub

    <Theory>
    <InlineData("sin10", "&P1")>
    <InlineData("sin11", "&")>
    Public Sub PartyScanFindsTheAxesAndMapsTheirModels(ByVal Adapter As String, ByVal ScanCommand As String)
        ' The device lists B before A, yet the screen shows A then B, each number mapped to its
        ' model name.
        Ui.WithTerminal(Adapter & " B=41 A=25",
            Sub(Main, Line)
                Main.PartyButton.PerformClick()
                ' CRs are removed from the log so the scan command matches whichever line end it
                ' went out with.
                Assert.Contains(ScanCommand & vbLf, Line.Commands.Replace(vbCr, ""))
                Assert.Contains("Axis A= SMC-25" & vbCrLf & "Axis B= IBC-400 " & vbCrLf, Main.Term.Text)
                Assert.Equal("Party Line Mode", Main.Mode.Text)
                ' Substring(3) takes the adapter's number from its name, so "sin10" expects
                ' "(SIN-10)" in the title, followed by the first axis.
                Assert.EndsWith("(SIN-" & Adapter.Substring(3) & ") Party Line  A= SMC-25", Main.Text)
                ' The terminal's back color is polled with WaitFor rather than read at once.
                Ui.WaitFor(Function() Main.Term.BackColor = Drawing.ColorTranslator.FromOle(-2147483646))
            End Sub)
    End Sub

    <Fact>
    Public Sub Sin11RecallTakesTheStoredNames()
        Ui.WithTerminal("sin11recall A=25 C=44",
            Sub(Main, Line)
                ' Recall sends "$" and lists the names the adapter has stored, mapping 44 to a
                ' different model name from 25.
                Main.RecallSin11.PerformClick()
                Assert.Contains("$", Line.Commands)
                Assert.Contains("Axis A= SMC-25" & vbCrLf & "Axis C= MSTEP-3 " & vbCrLf, Main.Term.Text)
                Assert.Equal("Party Line Mode", Main.Mode.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Sin8ScanPollsEveryName()
        Ui.WithTerminal("sin8 A=25 b=26",
            Sub(Main, Line)
                Main.StartSIN8_button.PerformClick()
                ' The log is split on LF in the check below, so only a whole line reading 16 would
                ' count, not those digits inside another command.
                Assert.Contains("Axis A= SMC-25" & vbCrLf & "Axis b= SMC-26" & vbCrLf, Main.Term.Text)
                ' The scan ends with the control code 16, not with the digits "16".
                Assert.DoesNotContain("16", Line.Commands.Split(vbLf))
                Assert.Equal("Party Line Mode", Main.Mode.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Sin9DaisyScanFindsOneAxis()
        Ui.WithTerminal("sin9 A=27",
            Sub(Main, Line)
                ' The daisy-chain scan finds its single axis, lists it and names it in the title.
                Main.StartSIN9_button.PerformClick()
                Assert.Contains("Axis A= SMC-27" & vbCrLf, Main.Term.Text)
                Assert.EndsWith("(SIN-9) Party Line  A= SMC-27", Main.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub UpAndDownSwitchTheWorkingAxisAndWrap()
        Ui.WithTerminal("sin11 A=25 B=41",
            Sub(Main, Line)
                Scan(Main)
                ' With axes A and B, Up from A gives B and Up again wraps to A; Down from A wraps
                ' to B. The screen holds only the announcement, so it is cleared before each
                ' switch.
                Ui.PressKey(Main.Term, Keys.Up)
                Assert.Equal("New Working Axis = B" & vbCrLf, Main.Term.Text)
                Assert.EndsWith("B= IBC-400 ", Main.Text)
                Ui.PressKey(Main.Term, Keys.Up)
                Assert.EndsWith("A= SMC-25", Main.Text)
                Ui.PressKey(Main.Term, Keys.Down)
                Assert.Equal("New Working Axis = B" & vbCrLf, Main.Term.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadOnAPartyLineSendsEachLineToItsAxis()
        Ui.WithTerminal("sin11 A=25 B=41",
            Sub(Main, Line)
                Scan(Main)
                Dim Commands As String = Path.Combine(Line.Folder, "move.smc")
                ' Trace: the remark line is skipped, the trailing remark is cut from V 1000, Axis
                ' B switches the prefix, and the tab in D 200 becomes a space, giving AV 1000 and
                ' then BD 200.
                File.WriteAllLines(Commands, {"' a remark", "V 1000 'speed", "Axis B", "D" & vbTab & "200", "Axis A", "V1O"})
                Ui.OnFileDialog(Main.OpenSMCOpen, Commands)
                Main.mDownLoad.PerformClick()
                Assert.Contains("AV 1000" & vbLf & "BD 200" & vbLf, Line.Commands)
                ' V1O has the letter O where a digit belongs; the error message quotes the line,
                ' and the download ends incomplete.
                Assert.Equal({"ERROR unexpected character found in dataV1O", " Download INcomplete"}, Ui.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadInDumbTerminalModeAwaitsEachEcho()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Dim Commands As String = Path.Combine(Line.Folder, "plain.smc")
                File.WriteAllLines(Commands, {"X0", "V 50"})
                Ui.OnFileDialog(Main.OpenSMCOpen, Commands)
                ' In dumb terminal mode lines go out without an axis prefix, and each one has
                ' reached the device before the completion message.
                Main.mDownLoad.PerformClick()
                Ui.WaitFor(Function() Line.Commands.Contains("X0" & vbLf & "V 50" & vbLf))
                Assert.Equal({" Download Complete"}, Ui.Messages)
                ' Cancel in the file dialog of the next download sends nothing.
                Ui.OnModal(Function(F) F Is Ui.Field(Main.OpenSMCOpen, "form"), Sub(F) F.DialogResult = DialogResult.Cancel)
                ' Ui.OnModal matches the dialog's inner form, read through Ui.Field, and answers
                ' Cancel; the messages and the log must stay exactly as they were.
                Main.mDownLoad.PerformClick()
                Assert.Equal({" Download Complete"}, Ui.Messages)
                Assert.Equal("X0" & vbLf & "V 50" & vbLf, Line.Commands)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditFileOpensTheEditor()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Main.Medit_file.PerformClick()
                ' Edit File shows the instance Ui.Instance hands out, the same one the editor
                ' tests drive.
                Assert.True(Ui.Instance(Of Aeditor).Visible)
                Ui.Instance(Of Aeditor).Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadAllNvListsTheWorkingAxisIntoTheEditor()
        Ui.WithTerminal("sin11 A=25",
            Sub(Main, Line)
                ' Outside the party line Read All NV only reports that it needs one.
                Main.Mgetnv.PerformClick()
                Assert.Equal({"Must be in Party Line"}, Ui.Messages)
                Scan(Main)
                ' One value is set on axis A first, so the listing can be checked for it.
                Main.uutX("\517 3")
                Ui.Answers.Enqueue(DialogResult.Yes)
                Main.Mgetnv.PerformClick()
                Dim Image As String() = Ui.Instance(Of Aeditor).Editor.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.StartsWith("'A= SMC-25 Date: ", Image(0))
                ' After RemoveEmptyEntries the image is a header with the axis and a date, then
                ' 257 lines: entry 1 is \0, entry 256 is \255, and entry 257 is the value set
                ' above.
                Assert.Equal({"\0 255", "\255 255", "\517 3"}, {Image(1), Image(256), Image(257)})
                Assert.Equal(258, Image.Length)
                ' The device's last command after the listing is &E5.
                Assert.EndsWith("&E5" & vbLf, Line.Commands)
                ' Emptying the text before Close keeps the editor from asking about unsaved
                ' changes.
                Ui.Instance(Of Aeditor).Editor.Text = ""
                Ui.Instance(Of Aeditor).Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitClosesThePort()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                ' Exit hides the window and closes the port.
                Main.MFileExit.PerformClick()
                Assert.False(Main.Visible)
                Assert.False(Main.MSComm1.PortOpen)
            End Sub)
    End Sub

    <Fact>
    Public Sub PortOpenSaysWhenThePortIsAlreadyOpen()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                ' The handler cancels the configuration screen if Open shows it, so no port
                ' setting changes.
                Ui.OnModal(Function(F) TypeOf F Is frmConfigScrn, Sub(F) CType(F, frmConfigScrn).CancelButton_Renamed.PerformClick())
                Main.MOpen.PerformClick()
                ' Opening an open port only reports it and leaves it open; once closed by hand,
                ' Open reopens it and the status gives the port and its settings.
                Assert.Equal({"Port is already open"}, Ui.Messages)
                Assert.True(Main.MSComm1.PortOpen)
                Main.MSComm1.PortOpen = False
                Main.MOpen.PerformClick()
                Assert.True(Main.MSComm1.PortOpen)
                Assert.Equal("COM1  9600,n,8,1", Main.Status.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ComSettingsListsThePortsAndOkReopensAndSaves()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Ui.OnModal(Function(F) TypeOf F Is frmConfigScrn, Sub(F) CType(F, frmConfigScrn).CancelButton_Renamed.PerformClick())
                Main.MSettings.PerformClick()
                ' Cancel stores no settings and leaves the port open.
                Assert.Equal("", GetSetting("DRADEREX Terminal", "Properties", "Settings", ""))
                Assert.True(Main.MSComm1.PortOpen)
                Dim Listed As String() = Nothing
                Ui.OnModal(Function(F) TypeOf F Is frmConfigScrn,
                           Sub(F)
                               Dim Config As frmConfigScrn = F
                               ' Only "1" is listed because COM1 is the only port link in the
                               ' working folder.
                               Listed = Config.lstCommPort.Items.Cast(Of Object).Select(Function(I) CStr(I)).ToArray()
                               Config.lstRate.SelectedItem = "19200"
                               ' Choosing 19200 and OK reopens the port, changes the title and
                               ' saves both the rate and the port number.
                               Config.OKButton.PerformClick()
                           End Sub)
                Main.MSettings.PerformClick()
                Assert.Equal({"1"}, Listed)
                Assert.True(Main.MSComm1.PortOpen)
                Assert.Equal("Dumb Terminal COM-1 is Open", Main.Text)
                Assert.Equal("19200,n,8,1", GetSetting("DRADEREX Terminal", "Properties", "Settings", ""))
                Assert.Equal("1", GetSetting("DRADEREX Terminal", "Properties", "CommPort", ""))
                ' A port that is listed but fails to open gives the port in use back.
                File.WriteAllText("COM3", "")
                ' COM3 exists when the list is built, so it is offered; deleting it inside the
                ' dialog, before OK, makes opening it fail.
                Ui.OnModal(Function(F) TypeOf F Is frmConfigScrn,
                           Sub(F)
                               File.Delete("COM3")
                               CType(F, frmConfigScrn).lstCommPort.SelectedItem = "3"
                               CType(F, frmConfigScrn).OKButton.PerformClick()
                           End Sub)
                Main.MSettings.PerformClick()
                Assert.Equal("Unable to open new COM3", Ui.Messages.Last())
                ' After the failure the port number is back at 1, the port in use before.
                Assert.Equal(1S, Main.MSComm1.CommPort)
                Main.Close()
                ' A second start with Fresh:=False reads the saved rate back.
                Dim Again As DRADEREX_Term = Ui.StartMainForm(Fresh:=False)
                Assert.Equal("19200,n,8,1", Again.MSComm1.Settings)
                Again.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub FontSettingsAreSavedAndRestoredAtTheNextStart()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Ui.OnDialog(Main.CommonDialog1Font, Sub() Main.CommonDialog1Font.Font = New Drawing.Font("DejaVu Sans Mono", 14, Drawing.FontStyle.Bold))
                ' The font chosen in the dialog is applied to the terminal at once.
                Main.Mfonts.PerformClick()
                Assert.Equal("DejaVu Sans Mono", Main.Term.Font.Name)
                Main.Close()
                ' A new start with Fresh:=False restores the family, bold and size.
                Dim Again As DRADEREX_Term = Ui.StartMainForm(Fresh:=False)
                Assert.Equal({"DejaVu Sans Mono", "True", "14"}, {Again.Term.Font.Name, CStr(Again.Term.Font.Bold), CStr(Again.Term.Font.SizeInPoints)})
                Again.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub LearnSendsItsCommands()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                ' Learn's commands begin with P128 and then +, checked once + has arrived.
                Main.MLearn.PerformClick()
                Ui.WaitFor(Function() Line.Commands.Contains("+"))
                Assert.StartsWith("P128" & vbLf & "+" & vbLf, Line.Commands)
            End Sub)
    End Sub

    <Fact>
    Public Sub WebsiteAndManualsHandTheirPageToTheBrowser()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                ' The browser is a host that is not here: Process.Start refuses the page.
                For Each Item As Action In {CType(AddressOf Main.Mevlaro.PerformClick, Action), AddressOf Main.AMShome.PerformClick, AddressOf Main.ManualPage.PerformClick}
                    ' Each of the three items must throw Win32Exception, and its stack trace shows
                    ' it came from Process.Start.
                    Dim Refused As Exception = Assert.Throws(Of ComponentModel.Win32Exception)(Item)
                    Assert.Contains("Process.Start", Refused.StackTrace)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutNamesTheProgram()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Main.about.PerformClick()
                ' About shows one message, whose first line is the program's name and version.
                Assert.StartsWith("DRADEREX COCKPIT Version 1.2" & vbCrLf, Ui.Messages.Single())
            End Sub)
    End Sub

    <Fact>
    Public Sub UutXSendsACommandToAxisA()
        Ui.WithTerminal("sin11 A=25",
            Sub(Main, Line)
                Scan(Main)
                ' On a party line uutX sends its command with the prefix A.
                Main.uutX("V 9")
                Assert.Contains("AV 9", Line.Commands)
            End Sub)
    End Sub

    <Fact>
    Public Sub PublicCallsOfTheModules()
        Ui.Run(Sub()
                   Dim Log As String = IO.Path.Combine(Application.StartupPath, "log.txt")
                   ' The log file is deleted first, so its text is just the two calls, joined with
                   ' nothing between them.
                   IO.File.Delete(Log)
                   Using Main As New DRADEREX_Term()
                       Main.WriteLog("first ")
                       Main.WriteLog("second")
                   End Using
                   Assert.Equal("first second", IO.File.ReadAllText(Log))
               End Sub)
        ' Nz passes 5 through and turns DBNull into Nothing.
        Assert.Equal(5, Global.SyvoTra.SyvoTra.Nz(5))
        Assert.Null(Global.SyvoTra.SyvoTra.Nz(DBNull.Value))
        ' With SecurityActive "D" the check returns True; with an empty value it returns Nothing.
        SecurityActive = "D"
        Assert.Equal(True, Global.SyvoTra.SyvoTra.EX_Security_On_Off("here"))
        SecurityActive = ""
        Assert.Null(Global.SyvoTra.SyvoTra.EX_Security_On_Off("here"))
        ' The kernel32 stand-in reports the running kernel's version on the NT platform: 4 is NT4,
        ' 5.0 is 2000, and 5.1 and later are XP, in GlobalModule's codes.
        Dim Version As Version = Environment.OSVersion.Version
        ' Example: version 5.1 gives the XP code, any major of 6 or more falls through to the XP
        ' code as well, and a major below 4 gives 0.
        Dim Code As Short = If(Version.Major = 4, GlobalModule.OPERATING_SYSTEM_WIN_NT4, If(Version.Major = 5 And Version.Minor = 0, GlobalModule.OPERATING_SYSTEM_WIN_2000, If(Version.Major >= 5, GlobalModule.OPERATING_SYSTEM_WIN_XP, 0S)))
        ' With no argument OPERATING_SYSTEM returns Code as a boxed Integer from major 4 upward,
        ' and Nothing below that.
        Assert.Equal(If(Version.Major >= 4, CType(CInt(Code), Object), Nothing), Global.SyvoTra.SyvoTra.OPERATING_SYSTEM())
        ' With "Windows 2000" it answers whether Code is the 2000 code, but only on majors 4 and
        ' 5.
        Assert.Equal(If(Version.Major = 4 Or Version.Major = 5, CType(Code = GlobalModule.OPERATING_SYSTEM_WIN_2000, Object), Nothing), Global.SyvoTra.SyvoTra.OPERATING_SYSTEM("Windows 2000"))
        ' gOperatingSystem is set first so the last check shows that Pass_Settings wrote Code into
        ' it.
        gOperatingSystem = 9
        Pass_Settings()
        Assert.Equal(Code, gOperatingSystem)
    End Sub
End Class

