Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test's window work on one thread with a message loop, as the program has it (the
''' forms' default instances belong to the thread that makes them), and answers modal windows
''' from a timer on that thread.
''' </summary>
Friend Module Ui
    Private Host As Control
    Private WithEvents Watcher As System.Windows.Forms.Timer
    Private ReadOnly Handlers As New List(Of Handler)
    ''' <summary>The text of every message box shown, answered by the next of Answers, else OK.</summary>
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)

    Public Sub Run(ByVal Work As Action)
        SyncLock Handlers
            If Host Is Nothing Then
                Dim Ready As New ManualResetEvent(False)
                Dim T As New Thread(Sub()
                                        ' Mono's file dialog starts in the desktop folder and refuses a choice while it is missing.
                                        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
                                        Host = New Control()
                                        Host.CreateControl()
                                        Watcher = New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                                        Ready.Set()
                                        Application.Run()
                                    End Sub) With {.IsBackground = True}
                T.SetApartmentState(ApartmentState.STA)
                T.Start()
                Ready.WaitOne()
            End If
        End SyncLock
        Dim Failure As ExceptionDispatchInfo = Nothing
        Host.Invoke(Sub()
                        Messages.Clear()
                        Answers.Clear()
                        Handlers.Clear()
                        Try
                            Work()
                        Catch Ex As Exception
                            Failure = ExceptionDispatchInfo.Capture(Ex)
                        End Try
                    End Sub)
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>Pumps the message loop until the condition holds, failing after Seconds.</summary>
    Public Sub WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Double = 20)
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Condition()
            If Now > Until Then Throw New TimeoutException("condition not met in " & Seconds & " s")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Runs Answer on the next shown modal window that Match picks.</summary>
    Public Sub OnModal(ByVal Match As Func(Of Form, Boolean), ByVal Answer As Action(Of Form))
        Handlers.Add(New Handler With {.Match = Match, .Answer = Answer})
    End Sub

    ''' <summary>Answers a common dialog's next showing: Prepare works on the dialog, then OK.</summary>
    Public Sub OnDialog(ByVal Dialog As CommonDialog, ByVal Prepare As Action)
        OnModal(Function(F) F Is Field(Dialog, "form"),
                Sub(F)
                    Prepare()
                    CType(Field(Dialog, If(TypeOf Dialog Is FileDialog, "openSaveButton", "okButton")), Button).PerformClick()
                End Sub)
    End Sub

    ''' <summary>Answers a file dialog with a path typed into its name box.</summary>
    Public Sub OnFileDialog(ByVal Dialog As FileDialog, ByVal Path As String)
        OnDialog(Dialog, Sub() CType(Field(Dialog, "fileNameComboBox"), ComboBox).Text = Path)
    End Sub

    Public Function CallPrivate(ByVal Owner As Object, ByVal Name As String, ByVal ParamArray Args As Object()) As Object
        Return Owner.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Owner, Args)
    End Function

    Public Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        Dim T As Type = Owner.GetType()
        Do
            Dim F As FieldInfo = T.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If F IsNot Nothing Then Return F.GetValue(Owner)
            T = T.BaseType
        Loop
    End Function

    ''' <summary>
    ''' Answers the message boxes first; then each handler's window, once, as soon as it is shown.
    ''' </summary>
    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        Dim Shown As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Visible).ToList()
        For Each F As Form In Shown.Where(Function(Box) Box.GetType().Name = "MessageBoxForm")
            Messages.Add(CStr(Field(F, "msgbox_text")))
            F.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            Return
        Next
        Handlers.RemoveAll(Function(H) H.Window IsNot Nothing AndAlso Not Shown.Contains(H.Window))
        For Each H As Handler In Handlers.Where(Function(Waiting) Waiting.Window Is Nothing)
            H.Window = Shown.FirstOrDefault(H.Match)
            If H.Window Is Nothing Then Continue For
            Host.BeginInvoke(H.Answer, H.Window)
            Return
        Next
    End Sub

    Private Class Handler
        Public Match As Func(Of Form, Boolean)
        Public Answer As Action(Of Form)
        Public Window As Form
    End Class

    ''' <summary>A key pressed in a control, raised as the control raises it.</summary>
    Public Sub PressKey(ByVal Target As Control, ByVal Key As Keys)
        Invoke(Target, "OnKeyDown", New KeyEventArgs(Key))
    End Sub

    Public Sub TypeText(ByVal Target As Control, ByVal Text As String)
        For Each C As Char In Text
            Invoke(Target, "OnKeyPress", New KeyPressEventArgs(C))
        Next
    End Sub

    Private Sub Invoke(ByVal Target As Control, ByVal Name As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {Args})
    End Sub

    ''' <summary>Runs Work once, as soon as the condition holds, on the window thread (a running exchange pumps it).</summary>
    Public Sub WhenTrue(ByVal Condition As Func(Of Boolean), ByVal Work As Action)
        Dim Poll As New System.Windows.Forms.Timer With {.Interval = 10}
        AddHandler Poll.Tick, Sub()
                                  If Not Condition() Then Exit Sub
                                  Poll.Dispose()
                                  Work()
                              End Sub
        Poll.Start()
    End Sub

    ''' <summary>The main window started on the device stand-in with these arguments, closed after Work.</summary>
    Public Sub WithTerminal(ByVal Device As String, ByVal Work As Action(Of DRADEREX_Term, DeviceLine))
        Using Line As New DeviceLine(Device.Split(" "c))
            Run(Sub()
                    Dim Main As DRADEREX_Term = StartMainForm()
                    Try
                        Work(Main, Line)
                    Finally
                        Main.Close()
                    End Try
                End Sub)
        End Using
    End Sub

    ''' <summary>The program's default instance of a form (My.Forms), as its own code reaches it.</summary>
    Public Function Instance(Of T As Form)() As T
        Dim MyProject As Type = GetType(DRADEREX_Term).Assembly.GetType("SyvoTra.My.MyProject")
        Dim Forms As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return Forms.GetType().GetProperty(GetType(T).Name).GetValue(Forms)
    End Function

    ''' <summary>The main form, created as the program's MyApplication creates it, and shown.</summary>
    Public Function StartMainForm(Optional ByVal Fresh As Boolean = True) As DRADEREX_Term
        If Fresh Then
            Try
                DeleteSetting("DRADEREX Terminal")
            Catch
            End Try
        End If
        Dim App As Object = Activator.CreateInstance(GetType(DRADEREX_Term).Assembly.GetType("SyvoTra.My.MyApplication"), True)
        Dim Base As Type = GetType(WindowsFormsApplicationBase)
        Base.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(App, Nothing)
        Dim Main As DRADEREX_Term = Base.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(App)
        Main.Show()
        WaitFor(Function() Main.Status.Text.EndsWith("Found") And Main.Term.Text.EndsWith("Ready" & vbCrLf))
        Return Main
    End Function
End Module
