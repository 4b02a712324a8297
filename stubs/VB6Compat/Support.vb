' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is
' not to be had here: only the members that the program calls, doing their real work.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ''' <summary>The screen's resolution in pixels per inch; an inch is 1440 twips.</summary>
        Private ReadOnly ScreenDpi As SizeF = ReadScreenDpi()

        Private Function ReadScreenDpi() As SizeF
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return New SizeF(g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X * ScreenDpi.Width / 1440
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y * ScreenDpi.Height / 1440
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * 1440 / ScreenDpi.Width
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * 1440 / ScreenDpi.Height
        End Function

        Public Function FontChangeName(ByVal CurrentFont As Font, ByVal Name As String) As Font
            Return New Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit)
        End Function

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            Dim Style As FontStyle = If(Bold, CurrentFont.Style Or FontStyle.Bold, CurrentFont.Style And Not FontStyle.Bold)
            Return New Font(CurrentFont, Style)
        End Function

        Public Function FontChangeSize(ByVal CurrentFont As Font, ByVal Size As Single) As Font
            Return New Font(CurrentFont.FontFamily, Size, CurrentFont.Style, CurrentFont.Unit)
        End Function

        Public Function GetItemString(ByVal LB As ListBox, ByVal Index As Integer) As String
            Return LB.GetItemText(LB.Items(Index))
        End Function

        ''' <summary>
        ''' Format as VB6 had it. Numbers keep Visual Basic's Format; dates take VB6's letters,
        ''' case-blind: h hour, n minute, m month (minute right after an hour), mmm and mmmm the
        ''' month's name, d day, ddd and dddd the weekday's name, yy and yyyy year, s second.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Not TypeOf Expression Is Date Then Return Strings.Format(Expression, Style)
            Dim D As Date = CDate(Expression)
            Dim Result As New System.Text.StringBuilder
            Dim AfterHour As Boolean = False
            Dim I As Integer = 0
            Do While I < Style.Length
                Dim C As Char = Char.ToLowerInvariant(Style(I))
                Dim N As Integer = 1
                Do While I + N < Style.Length AndAlso Char.ToLowerInvariant(Style(I + N)) = C
                    N += 1
                Loop
                Dim Part As String
                Select Case C
                    Case "h"c : Part = D.ToString(If(N = 1, "%H", "HH"))
                    Case "n"c : Part = D.ToString(If(N = 1, "%m", "mm"))
                    Case "m"c
                        If AfterHour AndAlso N <= 2 Then
                            Part = D.ToString(If(N = 1, "%m", "mm"))
                        Else
                            Part = D.ToString(If(N = 1, "%M", New String("M"c, Math.Min(N, 4))))
                        End If
                    Case "d"c : Part = D.ToString(If(N = 1, "%d", New String("d"c, Math.Min(N, 4))))
                    Case "y"c : Part = If(N = 1, CStr(D.DayOfYear), D.ToString(If(N <= 2, "yy", "yyyy")))
                    Case "s"c : Part = D.ToString(If(N = 1, "%s", "ss"))
                    Case Else : Part = Style.Substring(I, N)
                End Select
                If Char.IsLetter(C) Then AfterHour = (C = "h"c)
                Result.Append(Part)
                I += N
            Loop
            Return Result.ToString()
        End Function

    End Module

End Namespace
