Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensThePortAndIdentifiesTheAdapter()
        Using Line As New DeviceLine("sin11recall", "A=25")
            Ui.Run(Sub()
                       Dim Main As DRADEREX_Term = Ui.StartMainForm()
                       Try
                           Assert.Equal(New String() {"&File", "&Configure", "&Help "}, Main.MainMenu1.Items.Cast(Of ToolStripItem).Select(Function(I) I.Text).ToArray())
                           Assert.Equal("DRADEREX COCKPIT Version 1.2  COM -1 (SIN-11) Dumb Terminal", Main.Text)
                           Assert.Equal("SIN-11 was Found", Main.Status.Text)
                           Assert.True(Main.PartyButton.Visible And Main.RecallSin11.Visible)
                           Assert.False(Main.StartSIN8_button.Visible)
                       Finally
                           Main.Close()
                       End Try
                   End Sub)
        End Using
    End Sub
End Class
