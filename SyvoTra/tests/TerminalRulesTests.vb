Imports System.IO

''' <summary>The rules that the terminal's jobs rest on.</summary>
Public Class TerminalRulesTests

    <Fact>
    Public Sub ShowDataHandlesLineEndsBackspaceAndTheScreenLimits()
        Ui.Run(Sub()
                   Using Main As New DRADEREX_Term()
                       ' Each call first clears the screen through the private ClearScreen, so
                       ' every check sees only what ShowData made of its own text.
                       Dim Shown = Function(Text As String) As String
                                       Ui.CallPrivate(Main, "ClearScreen")
                                       Ui.CallPrivate(Main, "ShowData", Text)
                                       Return Main.Term.Text
                                   End Function
                       ' Backspace removes the last shown character; a bare LF gives a CRLF and
                       ' two spaces, keeping the column after "ab"; a bare CR drops the line so
                       ' far, leaving only "x".
                       Assert.Equal("ab", Shown("abc" & ChrW(8)))
                       Assert.Equal("ab" & vbCrLf & "  ", Shown("ab" & vbLf))
                       Assert.Equal("abc" & vbCrLf & "d", Shown("abc" & vbCrLf & "d"))
                       Assert.Equal("x", Shown("abc" & vbCr & "x"))
                       ' 65 characters stay on one line, while a 66th completes the line and a
                       ' CRLF follows it.
                       Assert.Equal(New String("a"c, 65), Shown(New String("a"c, 65)))
                       Assert.Equal(New String("a"c, 66) & vbCrLf, Shown(New String("a"c, 66)))
                       ' Past 16384 characters the screen keeps only the last 12288, dropping
                       ' 4096, before "q" is added.
                       Main.Term.Text = New String("z"c, 16384)
                       Ui.CallPrivate(Main, "ShowData", "q")
                       Assert.Equal(New String("z"c, 12288) & "q", Main.Term.Text)
                       ' Form feed (code 12) empties the screen; a form built without any device
                       ' line already holds SinType 11 and SinVersion 1.
                       Assert.Equal("", Shown(ChrW(12)))
                       Assert.Equal({11S, 1S}, {Ui.Field(Main, "SinType"), Ui.Field(Main, "SinVersion")})
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub PartyScanSortsTheNamesAndStartsWithTheFirst()
        ' Names sort by character code, so upper-case B and C come before lower-case a, and the
        ' title names B, the first.
        Ui.WithTerminal("sin11 a=26 C=25 B=27",
            Sub(Main, Line)
                Main.PartyButton.PerformClick()
                Assert.Contains("Axis B= SMC-27" & vbCrLf & "Axis C= SMC-25" & vbCrLf & "Axis a= SMC-26" & vbCrLf, Main.Term.Text)
                Assert.EndsWith("B= SMC-27", Main.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PartyScanRefusesNoNamesAndMoreThan32()
        Ui.WithTerminal("sin11",
            Sub(Main, Line)
                Main.PartyButton.PerformClick()
                Assert.StartsWith("None Found CHECK connections and power(SIN-11)", Ui.Messages.Single())
                Assert.Equal("Dumb Terminal Mode", Main.Mode.Text)
            End Sub)
        ' A to Z and a to g make 33 names, one more than the 32 the scan accepts, so it reports
        ' the count and stays in dumb terminal mode.
        Ui.WithTerminal("sin11 " & String.Join(" ", "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefg".Select(Function(C) C & "=25")),
            Sub(Main, Line)
                Main.PartyButton.PerformClick()
                Assert.EndsWith("Something is wrong, axis count exceeds 32" & vbCrLf, Main.Term.Text)
                Assert.Equal("Dumb Terminal Mode", Main.Mode.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadAsksBeforeAnUnknownAxis()
        Ui.WithTerminal("sin11 A=25",
            Sub(Main, Line)
                Main.PartyButton.PerformClick()
                Dim Commands As String = Path.Combine(Line.Folder, "z.smc")
                File.WriteAllLines(Commands, {"Axis Z", "V 1"})
                Ui.OnFileDialog(Main.OpenSMCOpen, Commands)
                ' No at the unknown-axis question stops the download, so "V 1" never reaches the
                ' device.
                Ui.Answers.Enqueue(DialogResult.No)
                Main.mDownLoad.PerformClick()
                Assert.Equal({"Name Z not found-- Continue?", " Download INcomplete"}, Ui.Messages)
                Assert.DoesNotContain("V 1", Line.Commands)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExchangeRefusesANameNotOnTheLine()
        Ui.WithTerminal("sin11 B=25",
            Sub(Main, Line)
                Main.PartyButton.PerformClick()
                ' uutX addresses axis A, which is not on this line, so the terminal reports the
                ' name error and sends nothing.
                Main.uutX("V 9")
                Assert.EndsWith("Axis Name Error ?", Main.Term.Text)
                Assert.DoesNotContain("V 9", Line.Commands)
            End Sub)
    End Sub
End Class
