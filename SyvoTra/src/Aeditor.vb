' Provides a text editor form that reads and writes whole files in the Editor text box through
' numbered file I/O. It also offers clipboard, font, colour, case, line-numbering and word-count
' commands. Unsaved changes are found by comparing Editor.Text with OriginalTxt, which every
' successful open or save sets to the text just read or written. OpenFile holds the current path;
' while it is empty, saves are routed through FileSaveAs_Click, which asks for a name. Exit, new
' and close run that comparison before discarding text, and may call SaveIt_click first.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class Aeditor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Path of the file being edited; an empty string means no file, and the save handlers then
    ''' fall through to Save As. A failed open or save also empties it.
    ''' </summary>
    Private OpenFile As String
    ''' <summary>
    ''' Text as last read from or written to disk; Editor.Text differing from it is the test that
    ''' exit, new and close use for unsaved changes.
    ''' </summary>
    Private OriginalTxt As String

    ''' <summary>
    ''' ShowDialog keeps the calculator modal, so this form stays blocked until it closes.
    ''' </summary>
    Public Sub calc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles calc.Click
        Calculator.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs after the form has closed, so it cannot be cancelled and offers only Yes or No; On
    ''' Error Resume Next lets a failing save or dialog pass without raising an error.
    ''' </summary>
    Private Sub Aeditor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        If Editor.Text = OriginalTxt Then
            OpenFile = ""
            OriginalTxt = ""
        Else
            Dim Q As Integer
            ' DefaultButton2 makes No the default, so pressing Enter discards the changes.
            Q = MsgBox("Changes have been made" & vbCrLf & "Select Y to save", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If Q = MsgBoxResult.Yes Then
                SaveIt_click()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Either closes at once when nothing changed or asks Yes, No or Cancel; Cancel leaves the form
    ''' open with its text.
    ''' </summary>
    Public Sub FileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileExit.Click
        Dim Q As Integer
        If Editor.Text = OriginalTxt Then
            Changed = False
            Me.Close()
        Else
            Changed = True
            Q = MsgBox("Changes have not been saved " & vbCrLf & "Save now or No to abandon? ", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2)
            If Q = MsgBoxResult.Yes Then
                ' If the save is cancelled or fails, OriginalTxt still differs, so FormClosed asks
                ' again when Close runs.
                SaveIt_click()
                Me.Close()
            End If
            If Q = MsgBoxResult.No Then
                ' Restoring the saved text makes FormClosed see no change, so it does not ask a
                ' second time.
                Editor.Text = OriginalTxt
                Me.Close()
            End If
            If Q = MsgBoxResult.Cancel Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same open sequence as FileOpen_Renamed_Click, but Changed is left as the TextChanged event
    ''' fired by loading set it.
    ''' </summary>
    Private Sub Command2_Click()
        Dim NF As Short, temp As String
        On Error GoTo ErrorHandler

        ' CheckFileExists makes the dialog accept only existing files, so the read below never
        ' starts from a missing path.
        CommonDialog1Open.CheckFileExists = True
        CommonDialog1Open.DefaultExt = "SMC"
        CommonDialog1Open.Filter = "SMC files|*.SMC|All files|*.*"
        If CommonDialog1Open.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        NF = FreeFile
        FileOpen(NF, CommonDialog1Open.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
        ' LOF gives the file length, so InputString reads the whole file in one call.
        temp = InputString(NF, LOF(NF))
        FileClose(NF)
        Editor.Text = temp
        ' Matching OriginalTxt to the loaded string makes the fresh text count as unchanged.
        OriginalTxt = temp
        OpenFile = CommonDialog1Open.FileName
        Exit Sub

' The file number is released before any message; error number 2 exits silently, any other shows a
' message and empties OpenFile so later saves ask for a name.
ErrorHandler:
        FileClose(NF)
        If Err.Number = 2 Then Exit Sub
        MsgBox("Unkown error while opening file " & CommonDialog1Open.FileName, MsgBoxStyle.OkOnly)
        OpenFile = ""
    End Sub


    ''' <summary>
    ''' Saves to OpenFile; with no file it hands over to FileSaveAs_Click, which refuses empty text.
    ''' Callers learn whether the save succeeded only by comparing Editor.Text with OriginalTxt
    ''' afterwards.
    ''' </summary>
    Private Sub SaveIt_click()
        If OpenFile = "" Then
            FileSaveAs_Click(FileSaveAs, New System.EventArgs())
            Exit Sub
        End If

        On Error GoTo ErrorHandler
        Dim NF As Short

        NF = FreeFile
        ' OpenMode.Output creates the file or truncates an existing one before writing.
        FileOpen(NF, OpenFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        ' Print writes the text as it is, so opening and saving a file leaves it unchanged.
        Print(NF, Editor.Text)
        FileClose(NF)
        ' Reached only after the write and close succeed; an error jumps past it, so the text
        ' still counts as unsaved.
        OriginalTxt = Editor.Text
        Exit Sub

ErrorHandler:
        If Err.Number = 2 Then Exit Sub
        MsgBox("Unkown error while saving file " & OpenFile, MsgBoxStyle.OkOnly)
        OpenFile = ""
    End Sub
    Public Sub CustomFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CustomFont.Click
        If CommonDialog1Font.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Assign Font properties to the text box
            Editor.Font = CommonDialog1Font.Font
        End If
    End Sub
    Public Sub CustomPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CustomPage.Click
        ' The colour dialog is shared with CustomText_Click, so it opens showing the colour last
        ' picked in either handler.
        If CommonDialog1Color.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Editor.BackColor = CommonDialog1Color.Color
        End If
    End Sub
    Public Sub CustomText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CustomText.Click
        On Error Resume Next

        If CommonDialog1Color.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Editor.ForeColor = CommonDialog1Color.Color
        End If
    End Sub
    Public Sub About_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles About.Click
        MsgBox("DRADEREX Editor", MsgBoxStyle.OkOnly, Nothing)
    End Sub
    Public Sub EditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditCopy.Click
        'Clear Clipboard and copy selected text
        My.Computer.Clipboard.Clear()
        ' SetText refuses empty text; with nothing selected the clipboard is left empty.
        If Editor.SelectionLength > 0 Then My.Computer.Clipboard.SetText(Editor.SelectedText)
    End Sub
    ''' <summary>
    ''' Unlike EditCopy_Click, the clipboard is not cleared, so with nothing selected it keeps its
    ''' old content and the empty replacement below changes nothing.
    ''' </summary>
    Public Sub EditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditCut.Click
        'Copy to clipboard, then remove selected text
        If Editor.SelectionLength > 0 Then My.Computer.Clipboard.SetText(Editor.SelectedText)
        Editor.SelectedText = ""
    End Sub
    Public Sub EditFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditFind.Click
        ' Show opens the find form modeless, so editing can go on while it is open.
        FindReplace.Show()
    End Sub
    ''' <summary>
    ''' Also fires on text set by code, such as loading, New and the process commands, so handlers
    ''' that load text must reset Changed afterwards.
    ''' </summary>
    Private Sub Editor_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Editor.TextChanged
        Changed = True
    End Sub
    Public Sub EditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditPaste.Click
        'Check for a valid Clipboard format
        If My.Computer.Clipboard.ContainsText Then
            'Clipboard is valid, so paste from Clipboard
            Editor.SelectedText = My.Computer.Clipboard.GetText()
        Else
            'Clipboard is not in proper format, so show a warning
            MsgBox("Invalid Clipboard format.")
        End If
    End Sub
    Public Sub EditSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditSelect.Click
        'Set the SelectionStart property to 0, the beginning of the
        'text, and the SelectionLength to the total number of characters
        'in the text, which is gotten using the Len() function.
        Editor.SelectionStart = 0
        Editor.SelectionLength = Len(Editor.Text)
    End Sub
    Public Sub FileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileNew.Click
        'Resets text to 0 length and forgets the open file, once unsaved changes are saved or
        'abandoned; Cancel keeps them.
        If Editor.Text <> OriginalTxt Then
            Dim Q As Integer
            Q = MsgBox("Changes have not been saved " & vbCrLf & "Save now or No to abandon? ", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2)
            If Q = MsgBoxResult.Cancel Then Exit Sub
            If Q = MsgBoxResult.Yes Then SaveIt_click()
            ' A save that was cancelled or failed keeps the text.
            If Q = MsgBoxResult.Yes And Editor.Text <> OriginalTxt Then Exit Sub
        End If
        Editor.Text = ""
        OpenFile = ""
        OriginalTxt = ""
    End Sub
    ''' <summary>
    ''' Loading replaces the current text without comparing it with OriginalTxt first.
    ''' </summary>
    Public Sub FileOpen_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileOpen_Renamed.Click
        Dim NF As Short, temp As String
        On Error GoTo ErrorHandler

        CommonDialog1Open.CheckFileExists = True
        CommonDialog1Open.DefaultExt = "SMC"
        CommonDialog1Open.Filter = "SMC files|*.SMC|All files|*.*"
        If CommonDialog1Open.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        NF = FreeFile
        FileOpen(NF, CommonDialog1Open.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
        temp = InputString(NF, LOF(NF))
        FileClose(NF)
        Editor.Text = temp
        OriginalTxt = temp
        OpenFile = CommonDialog1Open.FileName
        ' Must follow the Editor.Text assignment, whose TextChanged event sets Changed to True.
        Changed = False
        Exit Sub

ErrorHandler:
        FileClose(NF)
        If Err.Number = 2 Then Exit Sub
        MsgBox("Unkown error while opening file " & CommonDialog1Open.FileName, MsgBoxStyle.OkOnly)
        OpenFile = ""
    End Sub

    Public Sub FileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileSave.Click
        ' An empty editor is never written, even when a file is open.
        If Editor.Text = "" Then
            MsgBox("nothing to save")
            Exit Sub
        End If

        If OpenFile = "" Then
            FileSaveAs_Click(FileSaveAs, New System.EventArgs())
            Exit Sub
        End If

        On Error GoTo ErrorHandler
        Dim NF As Short

        NF = FreeFile
        FileOpen(NF, OpenFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Print(NF, Editor.Text)
        FileClose(NF)
        OriginalTxt = Editor.Text
        Exit Sub

ErrorHandler:
        If Err.Number = 2 Then Exit Sub
        MsgBox("Unkown error while saving file " & OpenFile, MsgBoxStyle.OkOnly)
        OpenFile = ""
    End Sub
    Public Sub FileSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileSaveAs.Click
        If Editor.Text = "" Then
            MsgBox("nothing to save")
            Exit Sub
        End If

        On Error GoTo ErrorHandler
        Dim NF As Short

        CommonDialog1Save.OverwritePrompt = True
        CommonDialog1Save.DefaultExt = "SMC"
        CommonDialog1Save.Filter = "SMC files|*.SMC|All files|*.*"
        If CommonDialog1Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' The chosen path is copied into the open dialog, which then supplies the path for
        ' writing, for OpenFile and for the error message.
        CommonDialog1Open.FileName = CommonDialog1Save.FileName
        NF = FreeFile
        FileOpen(NF, CommonDialog1Open.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Print(NF, Editor.Text)
        FileClose(NF)
        ' Set only after a successful write, so later saves go straight to this path without a
        ' dialog.
        OpenFile = CommonDialog1Open.FileName
        OriginalTxt = Editor.Text
        Exit Sub

ErrorHandler:
        If Err.Number = 2 Then Exit Sub
        MsgBox("Unkown error while saving file " & CommonDialog1Open.FileName, MsgBoxStyle.OkOnly)
        OpenFile = ""
    End Sub
    Private Sub ProcessLower_Click()
        Dim SelLoc As Integer, SelLen As Integer

        SelLoc = Editor.SelectionStart
        SelLen = Editor.SelectionLength
        ' Assigning SelectedText leaves the caret after the new text with nothing selected; LCase
        ' keeps the length, so restoring start and length reselects the same characters, e.g.
        ' start 4 and length 3 return instead of a caret at 7.
        Editor.SelectedText = LCase(Editor.SelectedText)
        Editor.SelectionStart = SelLoc
        Editor.SelectionLength = SelLen
    End Sub
    ''' <summary>
    ''' Rebuilds the whole text with a three-digit number and two spaces before each line; a is the
    ''' 1-based start of the current line and B the position of its line feed.
    ''' </summary>
    Private Sub ProcessNumber_Click()
        Dim AllText As String, Line As String
        Dim a As Integer, B As Integer, LineNumber As Integer

        AllText = ""
        Line = ""
        a = 1
        LineNumber = 1
        B = InStr(Editor.Text, vbLf)

        Do While B > 0
            ' Taking B - a + 1 characters keeps each line's own line feed and any carriage return
            ' before it. For "ab", LF, "cd": B = 3 gives "001  ab" plus LF, then a = 4 and no
            ' further line feed is found, so the tail check adds "002  cd".
            Line = VB6.Format(LineNumber, "000") & "  " & Mid(Editor.Text, a, B - a + 1)
            LineNumber = LineNumber + 1
            a = B + 1
            B = InStr(a, Editor.Text, vbLf)
            AllText = AllText & Line
        Loop
        ' The last line, when no line feed ends it.
        If a <= Len(Editor.Text) Then AllText = AllText & VB6.Format(LineNumber, "000") & "  " & Mid(Editor.Text, a)
        ' A text ending in a line feed leaves a past its length, so no empty numbered line is
        ' added; numbers from 1000 up take four digits, as "000" only sets a minimum width.
        Editor.Text = AllText 'put the new text in the TextBox
    End Sub
    ''' <summary>
    ''' Same as ProcessLower_Click with UCase.
    ''' </summary>
    Private Sub ProcessUpper_Click()
        Dim SelLoc As Integer, SelLen As Integer

        SelLoc = Editor.SelectionStart
        SelLen = Editor.SelectionLength
        Editor.SelectedText = UCase(Editor.SelectedText)
        Editor.SelectionStart = SelLoc
        Editor.SelectionLength = SelLen
    End Sub
    Public Sub wordc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles wordc.Click
        ' p is the search position and c the count, which ends as the number of space runs plus
        ' one.
        Dim s As String, p As Integer, c As Integer
        p = 1 'start search from beginning
        'get a copy of the text
        s = Editor.Text
        'remove Carriage Return and replace with space
        s = Replace(s, vbCrLf, " ")
        'remove TAB and replace with space
        s = Replace(s, vbTab, " ")
        'remove leading and trailing spaces
        s = Trim(s)
        'count the first word
        If Len(s) > 0 Then c = 1
        Do While p > 0
            'search for next space
            p = InStr(p, s, " ")
            ' Only CR-LF pairs and tabs were turned into spaces above. For "a  b", c starts at 1,
            ' the space at 2 raises it to 2, the inner loop moves p past both spaces to 4, and
            ' InStr from 4 finds none, giving 2; empty text leaves c at 0.
            If p > 0 Then
                'found a space, so increment the word counter
                c = c + 1
                'there can be more than one space between words
                'find the next non-space character
                Do While Mid(s, p, 1) = " "
                    ' After Trim every run of spaces is followed by a non-space, so this loop
                    ' stops inside the string.
                    p = p + 1
                Loop
            End If
        Loop
        'display the word count
        MsgBox("The TextBox contains " & c & " words")
    End Sub

End Class
