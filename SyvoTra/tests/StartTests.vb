''' <summary>
''' Starts the terminal on a device line answering as a given adapter and checks the main window's
''' menus, title and status. With a recalling SIN-11 the party and recall buttons show and the SIN-8
''' scan hides; with no adapter the SIN-8 and SIN-9 scans show and the party button hides.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensThePortAndIdentifiesTheAdapter()
        Ui.WithTerminal("sin11recall A=25",
            Sub(Main, Line)
                Assert.Equal(New String() {"&File", "&Configure", "&Help "}, Main.MainMenu1.Items.Cast(Of ToolStripItem).Select(Function(I) I.Text).ToArray())
                Assert.Equal("DRADEREX COCKPIT Version 1.2  COM -1 (SIN-11) Dumb Terminal", Main.Text)
                Assert.Equal("SIN-11 was Found", Main.Status.Text)
                Assert.True(Main.PartyButton.Visible And Main.RecallSin11.Visible)
                Assert.False(Main.StartSIN8_button.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub WithoutAnAdapterThePassiveScansAreOffered()
        Ui.WithTerminal("none A=25",
            Sub(Main, Line)
                Assert.Equal("NO Intelligent Adapter was Found", Main.Status.Text)
                Assert.True(Main.StartSIN8_button.Visible And Main.StartSIN9_button.Visible)
                Assert.False(Main.PartyButton.Visible)
            End Sub)
    End Sub
End Class
