Imports System.IO

''' <summary>
''' The device stand-in on the pseudo-terminal COM1 of a folder of its own, which becomes the
''' working directory, where the program looks for its ports.
''' </summary>
Friend Class DeviceLine
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "syvotra-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Socat As Process
    Private ReadOnly Received As New Text.StringBuilder

    Public Sub New(ByVal ParamArray Args As String())
        Directory.CreateDirectory(Folder)
        Dim Device As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device.exe")
        Socat = New Process With {.StartInfo = New ProcessStartInfo("socat", "pty,link=COM1,rawer ""EXEC:mono " & Device & " " & String.Join(" ", Args) & """") With {
            .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardError = True}}
        AddHandler Socat.ErrorDataReceived, Sub(S, E)
                                                SyncLock Received
                                                    Received.AppendLine(E.Data)
                                                End SyncLock
                                            End Sub
        Socat.Start()
        Socat.BeginErrorReadLine()
        Dim Until As Date = Now.AddSeconds(10)
        Do Until File.Exists(Path.Combine(Folder, "COM1")) Or Now > Until
            Threading.Thread.Sleep(20)
        Loop
        Directory.SetCurrentDirectory(Folder)
    End Sub

    ''' <summary>The command lines that reached the device, one a line.</summary>
    Public ReadOnly Property Commands As String
        Get
            SyncLock Received
                Return Received.ToString()
            End SyncLock
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Socat.Kill()
        Socat.WaitForExit()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(Folder, True)
    End Sub
End Class
