Imports System.IO
Imports System.Threading
Imports BELDATIX

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as a user does, on a UI thread of its own and in a fresh working folder, and
''' acts on its windows there. The program's modules reach the main window through the default
''' instance of that thread, so every call into the program is made on it.
''' </summary>
Friend Class Session
    Public ReadOnly Folder As String
    Public Main As frmMain
    Public Radio As RadioStub.Radio

    ''' <summary>
    ''' A new start in the folder of an earlier session keeps that session's rcps.ini.
    ''' </summary>
    Public Sub New(Optional ByVal earlier As Session = Nothing)
        ' A session that a failed test left running is ended first: its program shares the modules.
        If running IsNot Nothing Then
            Try
                running.Finish()
            Catch ex As Exception
            End Try
        End If
        Folder = If(earlier Is Nothing, Path.Combine(Path.GetTempPath(), "beldatix-" & Guid.NewGuid().ToString("N").Substring(0, 8)), earlier.Folder)
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        ' rcps.ini lives under the user's application data: each session gets its own.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
    End Sub

    ''' <summary>
    ''' Puts the stand-in radio on COM1 of the working folder, its image from a shipped default file.
    ''' </summary>
    Public Function Plug(ByVal typeCode As Byte, ByVal modelCode As Byte, ByVal firmware As String, ByVal rdf As String) As RadioStub.Radio
        Radio = New RadioStub.Radio(typeCode, modelCode, firmware)
        If rdf <> "" Then Radio.LoadRdf(Path.Combine(Path.GetDirectoryName(GetType(Session).Assembly.Location), rdf))
        Radio.Start(Folder, 1)
        Return Radio
    End Function

    Private Shared running As Session

    Private others As New List(Of Form)

    Public Sub Start()
        running = Me
        others = Application.OpenForms.Cast(Of Form)().ToList()
        Dim ui As New Thread(Sub()
                                 Main = BELDATIX.My.MyProject.Forms.frmMain
                                 Dim pump As New System.Windows.Forms.Timer With {.Interval = 20}
                                 AddHandler pump.Tick, Sub()
                                                           Dim a As Action = Nothing
                                                           If Not work.TryDequeue(a) Then Return
                                                           ' A timer of its own: a modal window that the
                                                           ' work opens does not stop the pump.
                                                           Dim once As New System.Windows.Forms.Timer With {.Interval = 1}
                                                           AddHandler once.Tick, Sub()
                                                                                     once.Stop()
                                                                                     a()
                                                                                     once.Dispose()
                                                                                 End Sub
                                                           once.Start()
                                                       End Sub
                                 pump.Start()
                                 Application.Run(Main)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        WaitFor(Function() Main IsNot Nothing AndAlso Main.IsHandleCreated)
    End Sub

    ''' <summary>
    ''' Work for the UI thread. It is run from a timer of that thread's own message loop, not through
    ''' Invoke: Mono runs an invoked delegate in the caller's call context, where the program's
    ''' default instances (frmMain) would be new ones.
    ''' </summary>
    Private ReadOnly work As New Concurrent.ConcurrentQueue(Of Action)

    ''' <summary>
    ''' Runs f on the UI thread and returns what it gives.
    ''' </summary>
    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Dim result As T, failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Enqueue(Sub()
                         Try
                             result = f()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
        If Not done.Wait(120000) Then Throw New TimeoutException("the UI thread did not answer")
        If failure IsNot Nothing Then Throw New Exception("on the UI thread: " & failure.Message, failure)
        Return result
    End Function

    Public Sub Ui(ByVal a As Action)
        Ui(Function()
               a()
               Return True
           End Function)
    End Sub

    ''' <summary>
    ''' Starts a user action that may open a modal window and does not wait for it to end.
    ''' </summary>
    Public Sub Click(ByVal a As Action)
        work.Enqueue(a)
    End Sub

    ''' <summary>
    ''' Waits for a modal window of the UI thread whose caption is title, and clicks its button.
    ''' </summary>
    Public Sub Answer(ByVal title As String, ByVal button As String, Optional ByVal timeout As Integer = 120000)
        WaitFor(Function() Ui(Function() PressOn(title, button)), timeout)
    End Sub

    Private Function PressOn(ByVal title As String, ByVal button As String) As Boolean
        For Each f As Form In Windows()
            If f IsNot Main AndAlso f.Visible AndAlso f.Text = title Then
                Dim b As Button = FindButton(f, button)
                If b IsNot Nothing Then
                    b.PerformClick()
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Types a file name into the File name box (the editable one) of the file dialog whose caption
    ''' is title and presses its button.
    ''' </summary>
    Public Sub PickFile(ByVal title As String, ByVal file As String, ByVal button As String)
        WaitFor(Function() Ui(Function()
                                  For Each f As Form In Windows()
                                      If f IsNot Main AndAlso f.Visible AndAlso f.Text = title Then
                                          f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                          Return PressOn(title, button)
                                      End If
                                  Next
                                  Return False
                              End Function))
    End Sub

    ''' <summary>
    ''' The shown windows of this session: Application.OpenForms holds those of every session of
    ''' the run.
    ''' </summary>
    Public Function Windows() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not others.Contains(f)).ToList()
    End Function

    Public Shared Function FindButton(ByVal c As Control, ByVal text As String) As Button
        For Each child As Control In c.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return DirectCast(child, Button)
            Dim inner As Button = FindButton(child, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Raises the key events a key stroke raises on c, a control or menu item (the X server of
    ''' the tests has no window manager to give the window the keyboard): KeyDown with the
    ''' modifiers, or KeyPress per character.
    ''' </summary>
    Public Sub Press(ByVal c As Object, ByVal keyData As Keys)
        Ui(Sub() Raise(c, "OnKeyDown", New KeyEventArgs(keyData)))
    End Sub

    Public Sub Type(ByVal c As Object, ByVal text As String)
        For Each ch As Char In text
            Ui(Sub() Raise(c, "OnKeyPress", New KeyPressEventArgs(ch)))
        Next
    End Sub

    Public Shared Sub Raise(ByVal c As Object, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    Public Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal timeout As Integer = 120000)
        Dim limit As Date = Now.AddMilliseconds(timeout)
        Do Until cond()
            If Now > limit Then Throw New TimeoutException("condition not met in " & timeout & " ms")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Frees the port and the radio, and parks the UI thread for good: closing the main window
    ''' would end the process, and a window still waiting for a model would keep a core busy.
    ''' </summary>
    Public Sub Finish()
        running = Nothing
        If Main IsNot Nothing Then
            Ui(Sub()
                   Main.Timer1.Stop()
                   Main.SerialPort1.Close()
               End Sub)
            Click(Sub() Thread.Sleep(Timeout.Infinite))
        End If
        If Radio IsNot Nothing Then Radio.Stop()
    End Sub
End Class
