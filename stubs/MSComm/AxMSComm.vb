' Stand-in for the MSComm ActiveX control (AxMSCommLib.AxMSComm) and its constants (MSCommLib);
' there is no COM here. CommPort n is the file COMn in the working directory: a link to a serial
' device, or to the pseudo-terminal of the device stand-in. Mono's SerialPort cannot open a
' pseudo-terminal, so the file is read (on a background thread) and written here, each byte one
' character.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms

Namespace MSCommLib

    Public Enum OnCommConstants As Short
        comEvReceive = 2
    End Enum

    Public Enum HandshakeConstants
        comNone = 0
    End Enum

End Namespace

Namespace AxMSCommLib

    Public Class AxMSComm
        Inherits Control
        Implements ISupportInitialize

        Private Structure PollFd
            Public Fd As Integer
            Public Events As Short
            Public REvents As Short
        End Structure

        Private Const O_RDWR As Integer = 2
        Private Const O_NOCTTY As Integer = &H100
        Private Const POLLIN As Short = 1

        Private Declare Function PosixOpen Lib "libc" Alias "open" (ByVal Path As String, ByVal Flags As Integer) As Integer
        Private Declare Function PosixClose Lib "libc" Alias "close" (ByVal Fd As Integer) As Integer
        Private Declare Function PosixRead Lib "libc" Alias "read" (ByVal Fd As Integer, ByVal Buffer As Byte(), ByVal Count As IntPtr) As IntPtr
        Private Declare Function PosixWrite Lib "libc" Alias "write" (ByVal Fd As Integer, ByVal Buffer As Byte(), ByVal Count As IntPtr) As IntPtr
        Private Declare Function Poll Lib "libc" Alias "poll" (ByRef Fds As PollFd, ByVal NFds As UInteger, ByVal Timeout As Integer) As Integer

        ''' <summary>Each byte is one character, as the control has it.</summary>
        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

        Private Fd As Integer = -1
        Private Reader As Thread
        Private Received As New StringBuilder
        Private FormContext As SynchronizationContext

        Public Event OnComm As EventHandler

        Public Sub New()
            Visible = False
        End Sub

        Public Property CommPort As Short = 1
        ''' <summary>
        ''' Settings and Handshaking are stored but never applied to the port here, whereas the real
        ''' control sets the baud rate, parity and flow control from them.
        ''' </summary>
        Public Property Settings As String = "9600,n,8,1"
        Public Property Handshaking As MSCommLib.HandshakeConstants
        Public Property OcxState As AxHost.State
        ''' <summary>
        ''' Fixed at comEvReceive in this stub, unlike the real control, which reports whichever
        ''' event or error last raised OnComm.
        ''' </summary>
        Public ReadOnly Property CommEvent As Short = MSCommLib.OnCommConstants.comEvReceive

        ''' <summary>
        ''' Always 0 in this stub, because Output writes every byte before it returns, whereas the
        ''' real control counts the characters still waiting in its transmit buffer.
        ''' </summary>
        Public ReadOnly Property OutBufferCount As Short
            Get
                Return 0
            End Get
        End Property

        Public Property PortOpen As Boolean
            Get
                Return Fd >= 0
            End Get
            Set(ByVal Value As Boolean)
                If Value = PortOpen Then
                    If Value Then Err.Raise(8005, , "Port already open")
                    Return
                End If
                If Value Then
                    Dim NewFd As Integer = PosixOpen("COM" & CommPort, O_RDWR Or O_NOCTTY)
                    If NewFd < 0 Then Err.Raise(8002, , "Invalid port number")
                    FormContext = If(SynchronizationContext.Current, New WindowsFormsSynchronizationContext())
                    Fd = NewFd
                    Reader = New Thread(AddressOf ReadPort) With {.IsBackground = True}
                    Reader.Start(NewFd)
                Else
                    Dim OldFd As Integer = Fd
                    Fd = -1
                    Reader.Join()
                    PosixClose(OldFd)
                End If
            End Set
        End Property

        Public WriteOnly Property Output As Object
            Set(ByVal Value As Object)
                If Not PortOpen Then Err.Raise(8018, , "Operation valid only when the port is open")
                Dim Bytes As Byte() = Latin1.GetBytes(CStr(Value))
                Dim Done As Integer = 0
                Do While Done < Bytes.Length
                    Dim Rest As Byte() = New Byte(Bytes.Length - Done - 1) {}
                    Array.Copy(Bytes, Done, Rest, 0, Rest.Length)
                    Dim Written As Integer = PosixWrite(Fd, Rest, New IntPtr(Rest.Length)).ToInt32()
                    If Written < 0 Then Err.Raise(8020, , "Error writing comm device")
                    Done += Written
                Loop
            End Set
        End Property

        ''' <summary>All that has arrived since the last read.</summary>
        Public ReadOnly Property Input As Object
            Get
                ' Hands back everything received so far, with no InputLen limit such as the real
                ' control has.
                SyncLock Received
                    Dim Text As String = Received.ToString()
                    Received.Clear()
                    Return Text
                End SyncLock
            End Get
        End Property

        ''' <summary>Reads the port until it is closed, raising OnComm on the form's thread.</summary>
        Private Sub ReadPort(ByVal State As Object)
            Dim MyFd As Integer = CInt(State)
            Dim Buffer(4095) As Byte
            Dim Wanted As New PollFd With {.Fd = MyFd, .Events = POLLIN}
            Do While Fd = MyFd
                If Poll(Wanted, 1, 50) <= 0 Then Continue Do
                Dim Count As Integer = PosixRead(MyFd, Buffer, New IntPtr(Buffer.Length)).ToInt32()
                If Count <= 0 Then Thread.Sleep(50) : Continue Do
                SyncLock Received
                    Received.Append(Latin1.GetString(Buffer, 0, Count))
                End SyncLock
                FormContext.Post(AddressOf RaiseOnComm, Nothing)
            Loop
        End Sub

        Private Sub RaiseOnComm(ByVal State As Object)
            SyncLock Received
                If Received.Length = 0 Then Return
            End SyncLock
            RaiseEvent OnComm(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
