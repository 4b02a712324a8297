Imports System.IO

''' <summary>The editor, FindReplace and Calculator jobs, through the program's default instances.</summary>
Public Class EditorTests

    ''' <summary>The editor as File > Edit File opens it, empty, with Work done in it; closed after.</summary>
    Private Shared Sub WithEditor(ByVal Work As Action(Of Aeditor, String))
        ' Each run gets a fresh folder named from a new GUID, so files written by separate tests
        ' never share a path; the outer Finally removes the folder and its contents even when Work
        ' or an assertion throws.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "aeditor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Try
            Ui.Run(Sub()
                       ' The editor comes from Ui.Instance rather than New, so every test here and
                       ' the terminal's Edit File test work on the instance that Ui.Instance hands
                       ' out.
                       Dim Editor As Aeditor = Ui.Instance(Of Aeditor)()
                       Editor.Show()
                       Try
                           Work(Editor, Folder)
                       Finally
                           ' New runs before Close so the shared instance is reset for whichever
                           ' test fetches it next; the inner Finally does this even after a failed
                           ' assertion.
                           Editor.FileNew.PerformClick()
                           Editor.Close()
                       End Try
                   End Sub)
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub OpenSaveSaveAsAndNew()
        WithEditor(Sub(Editor, Folder)
                       Dim First As String = Path.Combine(Folder, "first.smc")
                       Dim Second As String = Path.Combine(Folder, "second.smc")
                       File.WriteAllText(First, "V 1" & vbCrLf)
                       ' Ui.OnFileDialog supplies the path that the next Open dialog returns; the
                       ' editor text must then equal the file exactly, trailing CRLF included.
                       Ui.OnFileDialog(Editor.CommonDialog1Open, First)
                       Editor.FileOpen_Renamed.PerformClick()
                       Assert.Equal("V 1" & vbCrLf, Editor.Editor.Text)
                       Editor.Editor.Text = "V 2"
                       ' With a file already open, Save writes straight back to it; no path has
                       ' been registered for the Save dialog yet.
                       Editor.FileSave.PerformClick()
                       Assert.Equal("V 2", File.ReadAllText(First))
                       Ui.OnFileDialog(Editor.CommonDialog1Save, Second)
                       ' Save As makes Second the current file, so the plain Save two steps on
                       ' overwrites Second while First keeps "V 2".
                       Editor.FileSaveAs.PerformClick()
                       Assert.Equal("V 2", File.ReadAllText(Second))
                       Editor.Editor.Text = "V 3"
                       Editor.FileSave.PerformClick()
                       Assert.Equal("V 3", File.ReadAllText(Second))
                       ' New asks about unsaved changes: Cancel keeps them, No abandons them.
                       Editor.Editor.Text = "V 4"
                       ' Ui.Answers queues the reply for the next message box, one answer for each
                       ' question asked.
                       Ui.Answers.Enqueue(DialogResult.Cancel)
                       Editor.FileNew.PerformClick()
                       Assert.Equal("V 4", Editor.Editor.Text)
                       Ui.Answers.Enqueue(DialogResult.No)
                       Editor.FileNew.PerformClick()
                       Assert.Equal("", Editor.Editor.Text)
                       ' Saving an empty editor writes nothing: the count of 3 is the two New
                       ' questions plus "nothing to save", and Second still holds "V 3".
                       Editor.FileSave.PerformClick()
                       Assert.Equal("nothing to save", Ui.Messages.Last())
                       Assert.Equal(3, Ui.Messages.Count)
                       Assert.Equal("V 3", File.ReadAllText(Second))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksAboutUnsavedChanges()
        WithEditor(Sub(Editor, Folder)
                       Dim Saved As String = Path.Combine(Folder, "saved.smc")
                       ' The editor has no file yet, so answering Yes to the exit question below
                       ' goes through the Save dialog to Saved.
                       Editor.Editor.Text = "V 5"
                       Ui.Answers.Enqueue(DialogResult.Cancel)
                       Editor.FileExit.PerformClick()
                       Assert.True(Editor.Visible)
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       Ui.OnFileDialog(Editor.CommonDialog1Save, Saved)
                       Editor.FileExit.PerformClick()
                       Assert.False(Editor.Visible)
                       Assert.Equal("V 5", File.ReadAllText(Saved))
                       ' Two messages so far, one question for each Exit click; the No case below
                       ' adds a third.
                       Assert.Equal(2, Ui.Messages.Count)
                       ' The instance is fetched again and shown anew after the window has closed,
                       ' for the No case.
                       Editor = Ui.Instance(Of Aeditor)()
                       Editor.Show()
                       Editor.Editor.Text = "V 6"
                       Ui.Answers.Enqueue(DialogResult.No)
                       ' No closes the editor without writing "V 6" anywhere.
                       Editor.FileExit.PerformClick()
                       Assert.False(Editor.Visible)
                       Assert.Equal(3, Ui.Messages.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWithUnsavedChangesOffersToSave()
        WithEditor(Sub(Editor, Folder)
                       Dim Saved As String = Path.Combine(Folder, "closed.smc")
                       Editor.Editor.Text = "V 7"
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       Ui.OnFileDialog(Editor.CommonDialog1Save, Saved)
                       ' Close by itself asks the same question as Exit; the array check proves it
                       ' is the only message and gives its exact text.
                       Editor.Close()
                       Assert.Equal({"Changes have been made" & vbCrLf & "Select Y to save"}, Ui.Messages)
                       Assert.Equal("V 7", File.ReadAllText(Saved))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CopyCutPasteAndSelectAll()
        WithEditor(Sub(Editor, Folder)
                       Editor.Editor.Text = "V 100"
                       ' With nothing selected, Copy empties the clipboard and Cut changes nothing.
                       My.Computer.Clipboard.SetText("old")
                       Editor.EditCut.PerformClick()
                       Editor.EditCopy.PerformClick()
                       Assert.False(My.Computer.Clipboard.ContainsText())
                       Editor.EditSelect.PerformClick()
                       ' Select All and then Copy put "V 100" on the clipboard.
                       Assert.Equal("V 100", Editor.Editor.SelectedText)
                       Editor.EditCopy.PerformClick()
                       ' Select(2, 3) covers "100" in "V 100", so Cut leaves "V " with the caret
                       ' at 2, and Paste puts "100" back there.
                       Editor.Editor.Select(2, 3)
                       Editor.EditCut.PerformClick()
                       Assert.Equal("V ", Editor.Editor.Text)
                       Editor.EditPaste.PerformClick()
                       Assert.Equal("V 100", Editor.Editor.Text)
                       ' A caret at 5, the end of "V 100", with length 0 makes Paste append the
                       ' clipboard text.
                       Editor.Editor.Select(5, 0)
                       My.Computer.Clipboard.SetText("V 100")
                       Editor.EditPaste.PerformClick()
                       Assert.Equal("V 100V 100", Editor.Editor.Text)
                       My.Computer.Clipboard.Clear()
                       ' With an empty clipboard Paste reports the format message; the array check
                       ' also proves that no earlier step showed a message.
                       Editor.EditPaste.PerformClick()
                       Assert.Equal({"Invalid Clipboard format."}, Ui.Messages)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FindReplaceFindsAndReplacesInTheEditor()
        WithEditor(Sub(Editor, Folder)
                       Editor.Editor.Text = "V 1" & vbCrLf & "D 2" & vbCrLf & "V 3"
                       ' Trace with "V 1" CRLF "D 2" CRLF "V 3": from a caret at 0 FindNext
                       ' searches from position 1, InStr returns 1, and the selection starts at 0.
                       Editor.Editor.Select(0, 0)
                       Editor.EditFind.PerformClick()
                       Dim Find As FindReplace = Ui.Instance(Of FindReplace)()
                       Assert.True(Find.Visible)
                       Find.FindText.Text = "V"
                       Find.ReplaceText.Text = "W"
                       Find.FindNext.PerformClick()
                       Assert.Equal(0, Editor.Editor.SelectionStart)
                       ' The editor shows its selection only with the focus; Find / Replace stays in front of it.
                       Assert.True(Editor.Editor.Focused And Find.Owner Is Editor)
                       ' The focus moves to the find box first, so the check after Replace shows
                       ' that Replace hands the focus back to the editor.
                       Find.FindText.Focus()
                       ' Replace swaps the selected "V" for "W", leaving the caret at 1; its
                       ' FindNext then searches from 2 and finds the second V at position 11, so
                       ' the selection starts at 10.
                       Find.ReplaceButton.PerformClick()
                       Assert.Equal(10, Editor.Editor.SelectionStart)
                       Assert.True(Editor.Editor.Focused)
                       ' The second Replace changes the last V, and its FindNext finds none, which
                       ' gives the single not-found message.
                       Find.ReplaceButton.PerformClick()
                       Assert.Equal("W 1" & vbCrLf & "D 2" & vbCrLf & "W 3", Editor.Editor.Text)
                       Assert.Equal({"""V"" was not found"}, Ui.Messages)
                       Find.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub CustomizeFontPageAndTextColor()
        WithEditor(Sub(Editor, Folder)
                       Dim Chosen As New Drawing.Font("DejaVu Sans Mono", 16)
                       ' Ui.OnDialog sets what the font dialog returns; the editor's font must
                       ' take both its family and its size.
                       Ui.OnDialog(Editor.CommonDialog1Font, Sub() Editor.CommonDialog1Font.Font = Chosen)
                       Editor.CustomFont.PerformClick()
                       Assert.Equal({"DejaVu Sans Mono", "16"}, {Editor.Editor.Font.Name, CStr(Editor.Editor.Font.SizeInPoints)})
                       Ui.OnDialog(Editor.CommonDialog1Color, Sub() Editor.CommonDialog1Color.Color = Drawing.Color.Navy)
                       Editor.CustomPage.PerformClick()
                       ' Colors are compared through ToArgb because Color equality also looks at
                       ' whether a color was made from a known name, which a control's color need
                       ' not keep.
                       Assert.Equal(Drawing.Color.Navy.ToArgb(), Editor.Editor.BackColor.ToArgb())
                       Ui.OnDialog(Editor.CommonDialog1Color, Sub() Editor.CommonDialog1Color.Color = Drawing.Color.Yellow)
                       Editor.CustomText.PerformClick()
                       Assert.Equal(Drawing.Color.Yellow.ToArgb(), Editor.Editor.ForeColor.ToArgb())
                   End Sub)
    End Sub

    <Fact>
    Public Sub WordCounterCountsAcrossSpacesTabsAndLineBreaks()
        WithEditor(Sub(Editor, Folder)
                       ' Leading, doubled and trailing spaces, a tab and a CRLF still separate
                       ' just four words; the empty text then gives 0, and both counts arrive as
                       ' messages.
                       Editor.Editor.Text = " one  two" & vbTab & "three" & vbCrLf & "four "
                       Editor.wordc.PerformClick()
                       Editor.Editor.Text = ""
                       Editor.wordc.PerformClick()
                       Assert.Equal({"The TextBox contains 4 words", "The TextBox contains 0 words"}, Ui.Messages)
                   End Sub)
    End Sub

    ''' <summary>Work done in the Calculator that Options > Calculator opens, closed after.</summary>
    Private Shared Sub OnCalculator(ByVal Work As Action(Of Calculator))
        ' The handler is registered before the click that shows the Calculator; Work runs while it
        ' is up, and the Close lets that click return.
        Ui.OnModal(Function(F) TypeOf F Is Calculator,
                   Sub(F)
                       Work(F)
                       F.Close()
                   End Sub)
    End Sub

    ''' <summary>Clicks the buttons named by each character in turn; returns the display.</summary>
    Private Shared Function Pressed(ByVal Calc As Calculator, ByVal Keys As String) As String
        For Each K As Char In Keys
            ' First throws when no button shows the character, so Keys may hold only characters
            ' that appear on the calculator's buttons.
            Calc.Controls.OfType(Of Button).First(Function(B) B.Text = K).PerformClick()
        Next
        Return Calc.Display.Text
    End Function

    <Fact>
    Public Sub CalculatorComputesAndTransfersIntoTheEditor()
        WithEditor(Sub(Editor, Folder)
                       Dim Shown As New List(Of String)
                       OnCalculator(Sub(Calc)
                                        ' Each sequence ending in = starts a new calculation:
                                        ' 1.5*4 shows 6, 9-2 shows 7 and 7/2 shows 3.5.
                                        Shown.Add(Pressed(Calc, "1.5*4="))
                                        Shown.Add(Pressed(Calc, "9-2="))
                                        Shown.Add(Pressed(Calc, "7/2="))
                                        Shown.Add(Pressed(Calc, "8+"))
                                        ' After 8+ the display is empty; Clear keeps the pending
                                        ' 8+, since 2= then gives 10, Over turns 10 into 0.1 and
                                        ' PlusMinus makes it -0.1.
                                        Calc.ClearBttn.PerformClick()
                                        Shown.Add(Pressed(Calc, "2="))
                                        Calc.Over.PerformClick()
                                        Shown.Add(Calc.Display.Text)
                                        Calc.PlusMinus.PerformClick()
                                        Shown.Add(Calc.Display.Text)
                                        ' Transfer appends the display to the editor text, which
                                        ' is set to "V " before the Calculator opens, giving "V
                                        ' -0.1".
                                        Calc.XferCalculation.PerformClick()
                                    End Sub)
                       Editor.Editor.Text = "V "
                       Editor.calc.PerformClick()
                       Assert.Equal({"6", "7", "3.5", "", "10", "0.1", "-0.1"}, Shown)
                       Assert.Equal("V -0.1", Editor.Editor.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CalculatorIgnoresASecondPointAndKeepsZero()
        WithEditor(Sub(Editor, Folder)
                       Dim Shown As New List(Of String)
                       OnCalculator(Sub(Calc)
                                        ' The second point is ignored, so 1.2.5 reads 1.25;
                                        ' dividing by 0 shows 0, and Over on 0 keeps 0.
                                        Shown.Add(Pressed(Calc, "1.2.5"))
                                        Shown.Add(Pressed(Calc, "/0="))
                                        Calc.Over.PerformClick()
                                        Shown.Add(Calc.Display.Text)
                                    End Sub)
                       Editor.calc.PerformClick()
                       Assert.Equal({"1.25", "0", "0"}, Shown)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AboutNamesTheEditor()
        WithEditor(Sub(Editor, Folder)
                       ' About shows exactly one message naming the editor.
                       Editor.About.PerformClick()
                       Assert.Equal({"DRADEREX Editor"}, Ui.Messages)
                   End Sub)
    End Sub
End Class
