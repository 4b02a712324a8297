' The device stand-in: plays one serial adapter (none, sin8, sin9, sin10, sin11, or sin11recall,
' the SIN-11 that can recall its stored names) and the axes behind it, each given as
' name=model number, on standard input and output. socat joins those to the pseudo-terminal that
' the program opens as COMn:
'   socat pty,link=COM1,rawer EXEC:"mono Device.exe sin11 A=25 B=41"
' Each command line it receives goes to standard error.
Imports System.Collections.Concurrent
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Microsoft.VisualBasic

Module Device

    Private Const GoodNames As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    ''' <summary>A scan polls every possible name, a few milliseconds each.</summary>
    Private ReadOnly ScanTime As Integer = GoodNames.Length * 10

    Private Adapter As String
    Private Names As String = ""
    Private ReadOnly Models As New Dictionary(Of Char, String)
    Private ReadOnly Cells As New Dictionary(Of Char, Integer())
    Private Stored As String
    Private Party As Boolean
    Private Echo As Boolean = True
    Private ReadOnly Line As New StringBuilder
    Private Polled As Boolean

    Private ReadOnly Incoming As New BlockingCollection(Of Integer)
    Private Pending As Integer = -2
    Private Output As Stream

    Sub Main(ByVal Args As String())
        Adapter = Args(0).ToLowerInvariant()
        For Each Axis As String In Args.Skip(1)
            Dim Name As Char = Axis(0)
            Names &= Name
            Models(Name) = Axis.Substring(2)
            Cells(Name) = Enumerable.Repeat(255, 2048).ToArray()
        Next
        Stored = Names
        Output = Console.OpenStandardOutput()
        Dim Input As Stream = Console.OpenStandardInput()
        Dim Reader As New Thread(Sub()
                                     Dim B As Integer
                                     Do
                                         B = Input.ReadByte()
                                         Incoming.Add(B)
                                     Loop Until B < 0
                                 End Sub) With {.IsBackground = True}
        Reader.Start()

        Do
            Dim B As Integer = NextByte(Timeout.Infinite)
            If B < 0 Then Exit Do
            Dim C As Char = ChrW(B)
            If B = 5 Then
                If Adapter = "sin10" Then Send(Chr(4))
                If Adapter = "sin11" Then Send(Chr(11))
                If Adapter = "sin11recall" Then Send(Chr(12))
            ElseIf B = 3 Then
                Party = False
                Line.Clear()
            ElseIf B = 16 And Adapter = "sin8" And Not Party Then
                Party = True
                Line.Clear()
            ElseIf (C = "&" Or C = "$") And Adapter.StartsWith("sin11") And Line.Length = 0 AndAlso IsLone() Then
                Log(C)
                If C = "&" Then Stored = Names
                Thread.Sleep(ScanTime)
                Send(If(C = "&", Names, Stored) & vbCrLf)
                Party = True
                Echo = True
            ElseIf C = "A" And Adapter = "sin9" And Not Party And Line.Length = 0 AndAlso IsLone() Then
                Log(C)
                Send("B")
                Party = True
            ElseIf Party And (Adapter = "sin8" Or Adapter = "sin9") Then
                OnPolledLine(C)
            ElseIf Party Then
                OnPartyLine(C)
            Else
                OnDumbTerminal(C)
            End If
        Loop
    End Sub

    ''' <summary>Off a party line: everything is echoed, and a line is a command for the first axis.</summary>
    Private Sub OnDumbTerminal(ByVal C As Char)
        If C = vbCr Then
            Send(vbCr)
            Dim Command As String = TakeLine()
            If Command = "&P1" And Adapter = "sin10" Then
                Thread.Sleep(ScanTime)
                Send(Names & vbCrLf)
                Party = True
                Echo = True
            ElseIf Command <> "" And Names <> "" Then
                Send(vbLf & Answer(Names(0), Command) & vbCrLf)
            End If
        ElseIf C = vbLf Or AscW(C) >= 32 And AscW(C) < 127 Or C = vbBack Then
            Send(C)
            Edit(C)
        End If
    End Sub

    ''' <summary>SIN-10 and SIN-11: a line is an axis name and its command, or an adapter command.</summary>
    Private Sub OnPartyLine(ByVal C As Char)
        If C <> vbCr Then
            If AscW(C) >= 32 And AscW(C) < 127 Or C = vbBack Then
                If Echo Then Send(C)
                Edit(C)
            End If
            Return
        End If
        If Echo Then Send(vbCr)
        Dim Command As String = TakeLine()
        If Command.StartsWith("&") Then
            If Command = "&P0" Then Party = False
            If Command = "&E4" Then Echo = False
            If Command = "&E5" Then Echo = True
            Send(vbCrLf)
        ElseIf Command <> "" AndAlso Models.ContainsKey(Command(0)) Then
            Send(Answer(Command(0), Command.Substring(1)) & vbCrLf)
        End If
    End Sub

    ''' <summary>SIN-8 and SIN-9: a polled axis answers its name and echoes its command, ended by LF.</summary>
    Private Sub OnPolledLine(ByVal C As Char)
        If C = vbLf Then
            Dim Command As String = TakeLine()
            If Polled And Command.Length > 1 Then Send(Answer(Command(0), Command.Substring(1)) & vbCrLf)
            Polled = False
        ElseIf C = ChrW(27) Then
            Line.Clear()
            Polled = False
        ElseIf AscW(C) >= 32 And AscW(C) < 127 Or C = vbBack Then
            If Line.Length = 0 Then Polled = Models.ContainsKey(C)
            If Polled Then Send(C)
            Edit(C)
        End If
    End Sub

    ''' <summary>What an axis answers to a command: its model for X0, a cell for "[ n", "ok." else.</summary>
    Private Function Answer(ByVal Axis As Char, ByVal Command As String) As String
        Command = Command.Trim()
        If Command.ToUpperInvariant() = "X0" Then Return Models(Axis)
        If Command.StartsWith("[") Or Command.StartsWith("\") Then
            Dim Parts As String() = Command.Substring(1).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim Cell As Integer = CInt(Val(If(Parts.Length > 0, Parts(0), "")))
            If Cell < 0 Or Cell > 2047 Then Return "?"
            If Command.StartsWith("[") Then Return CStr(Cells(Axis)(Cell))
            Cells(Axis)(Cell) = CInt(Val(If(Parts.Length > 1, Parts(1), "")))
        End If
        Return "ok."
    End Function

    Private Sub Edit(ByVal C As Char)
        If C = vbBack Then
            If Line.Length > 0 Then Line.Length -= 1
        ElseIf C <> vbLf Then
            Line.Append(C)
        End If
    End Sub

    Private Function TakeLine() As String
        Dim Command As String = Line.ToString()
        Line.Clear()
        If Command <> "" Then Log(Command)
        Return Command
    End Function

    ''' <summary>True when nothing follows the character just read within 50 ms.</summary>
    Private Function IsLone() As Boolean
        Pending = NextByte(50)
        Return Pending = -2
    End Function

    ''' <summary>The next byte, -1 at the end of the input, -2 when none came in time.</summary>
    Private Function NextByte(ByVal Wait As Integer) As Integer
        Dim B As Integer = Pending
        Pending = -2
        If B <> -2 Then Return B
        If Incoming.TryTake(B, Wait) Then Return B
        Return -2
    End Function

    Private Sub Send(ByVal Text As String)
        Dim Bytes As Byte() = Encoding.GetEncoding(28591).GetBytes(Text)
        Output.Write(Bytes, 0, Bytes.Length)
        Output.Flush()
    End Sub

    Private Sub Log(ByVal Command As String)
        Console.Error.WriteLine(Command)
    End Sub

End Module
