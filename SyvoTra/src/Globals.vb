Option Strict Off
Option Explicit On
Module Globals
    Public Variables As Object
	Public time As Integer
	Public RslTimer As Integer
	Public Echo As String
	Public Changed As Boolean
	Public SecurityActive As String
	' Misc Constants  (Settings for form colors)
	Public Const WHITE As Integer = &HFFFFFF
	''' <summary>
	''' Colours are stored as &amp;HBBGGRR, so RED is &amp;HFF in the low byte and YELLOW is
	''' &amp;HFFFF, red plus green.
	''' </summary>
	Public Const GREEN As Integer = &HFF00
	Public Const LTGREEN As Integer = &H80FF00
	Public Const RED As Integer = &HFF
	Public Const LTRED As Integer = &H8080FF
	Public Const GREY As Integer = &HC0C0C0
	''' <summary>
	''' The high bit set marks a Windows system colour index, not an RGB value, so BLACK and BLUE
	''' follow the user's colour scheme.
	''' </summary>
	Public Const BLACK As Integer = &H80000007
	Public Const BLUE As Integer = &H80000002
	Public Const LTBLUE As Integer = &HFFC080
	Public Const YELLOW As Integer = &HFFFF
	Public Const LTYELLOW As Integer = &HC0FFFF

    'ASCII Characters with special values in script language
    Public Const CR As Short = 13
    Public Const LF As Short = 10
    Public Const ESC As Short = 27
    Public Const BS As Short = 8
    Public Const ctrlC As Short = 3
    ''' <summary>
    ''' &amp;H10 is 16, the ASCII code of Ctrl+P; the s suffix keeps it Short like the others.
    ''' </summary>
    Public Const ctrlP As Short = &H10s

    'constants to represent the SMC model number and card used.
    Public Const SMC25 As Short = 25
    Public Const SMC26 As Short = 26
    Public Const SMC27 As Short = 27
    Public Const EAD As Short = 28
    Public Const MAX As Short = 32
    Public Const MAXD As Short = 33
    Public Const SMC40 As Short = 40
    Public Const IBC400 As Short = 41
    Public Const IBC400E As Short = 42
    ''' <summary>
    ''' Model codes are not contiguous and this one is far above the rest, so they cannot be treated
    ''' as a range.
    ''' </summary>
    Public Const SMC25X2 As Short = 125
    Public Const MSTEP7 As Short = 43
    Public Const MSTEP3 As Short = 44

    '********* STANDARD MOUSE CURSOR CONSTANTS ************

    ' THESE TRANSLATE INTO THE FOLLOWING NUMERICAL CONSTANTS

    '   DEFAULT = 0    ' Standard arrow
    '   ARROW = 1    ' Standard arrow
    '   CROSSHAIR = 2    ' Crosshair
    '   IBEAM = 3    ' I-beam
    '   ICON_POINTER = 4    ' Icon pointer
    '   SIZE_POINTER = 5    ' 4-pointed arrow
    '   SIZE_NE_SW = 6    ' Double pointed arrow pointing northeast and southwest
    '   SIZE_N_S = 7    ' Double pointed arrow pointing north and south
    '   SIZE_NW_SE = 8    ' Double pointed arrow pointing northwest and southeast
    '   SIZE_W_E = 9    ' Double pointed arrow pointing west and east
    '   UP_ARROW = 10    ' Up arrow
    '   HOURGLASS = 11    ' Hourglass
    '   NO_DROP = 12    ' Slashed circle

    Public Const mcs0 As String = "DEFAULT"
    ''' <summary>
    ''' The number in each name equals the numeric cursor value listed above, so each name must keep
    ''' its number.
    ''' </summary>
    Public Const mcs1 As String = "ARROW"
    Public Const mcs2 As String = "CROSSHAIR"
    Public Const mcs3 As String = "IBEAM"
    Public Const mcs4 As String = "ICON_POINTER"
    Public Const mcs5 As String = "SIZE_POINTER"
    Public Const mcs6 As String = "SIZE_NE_SW"
    Public Const mcs7 As String = "SIZE_N_S"
    Public Const mcs8 As String = "SIZE_NW_SE"
    Public Const mcs9 As String = "SIZE_W_E"
    Public Const mcs10 As String = "UP_ARROW"
    Public Const mcs11 As String = "HOURGLASS"
    Public Const mcs12 As String = "NO_DROP"


End Module
