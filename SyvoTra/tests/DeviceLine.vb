Imports System.IO

''' <summary>
''' The device stand-in on the pseudo-terminal COM1 of a folder of its own, which becomes the
''' working directory, where the program looks for its ports.
''' </summary>
Friend Class DeviceLine
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "syvotra-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Socat As Process

    Public Sub New(ByVal ParamArray Args As String())
        Directory.CreateDirectory(Folder)
        Dim Device As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device.exe")
        ' The device's standard error, the commands it received, goes to a file that it has written
        ' before it answers.
        Socat = New Process With {.StartInfo = New ProcessStartInfo("socat", "pty,link=COM1,rawer ""SYSTEM:mono " & Device & " " & String.Join(" ", Args) & " 2>commands.log""") With {
            .WorkingDirectory = Folder, .UseShellExecute = False}}
        Socat.Start()
        Dim Until As Date = Now.AddSeconds(10)
        Do Until File.Exists(Path.Combine(Folder, "COM1")) Or Now > Until
            Threading.Thread.Sleep(20)
        Loop
        Directory.SetCurrentDirectory(Folder)
    End Sub

    ''' <summary>The command lines that reached the device, one a line.</summary>
    Public ReadOnly Property Commands As String
        Get
            Dim Log As String = Path.Combine(Folder, "commands.log")
            Return If(File.Exists(Log), File.ReadAllText(Log), "")
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Socat.Kill()
        Socat.WaitForExit()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(Folder, True)
    End Sub
End Class
