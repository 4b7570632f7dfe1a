Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every form on one thread, as Windows Forms under Mono wants, and reaches the form's
''' private members the way the program's own handlers do.
''' </summary>
Public Module Harness

    Public ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
    Public Const Port As String = "/dev/ttyUSB9"

    Private ReadOnly Jobs As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                Dim ticker As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler ticker.Tick, Sub() CloseDialogs()
                                ticker.Start()
                                For Each job As Action In Jobs.GetConsumingEnumerable()
                                    job()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Runs Body on the form thread; an assertion that fails there fails the test.
    ''' </summary>
    Public Sub OnUi(ByVal body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            Jobs.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            Assert.True(done.Wait(TimeSpan.FromMinutes(2)), "the form thread did not finish")
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Lets the form's timers and received lines run until Condition holds.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 15) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While Now < until
        Return False
    End Function

    Public Sub Pump(ByVal seconds As Double)
        WaitFor(Function() False, seconds)
    End Sub

    Public Function GetMember(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim f As FieldInfo = target.GetType().GetField(name, flags)
        If f IsNot Nothing Then Return f.GetValue(target)
        Return target.GetType().GetProperty(name, flags).GetValue(target, Nothing)
    End Function

    Public Function Ctl(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(GetMember(target, name), T)
    End Function

    Public Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Raises a control's event through its protected On... method, as the user's action would.
    ''' </summary>
    Public Sub Raise(ByVal control As Object, ByVal onMethod As String, ByVal args As EventArgs)
        control.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, New Object() {args})
    End Sub

    ''' <summary>
    ''' Shows a tab as a click on it does: the focus leaves the old page and enters the new one.
    ''' </summary>
    Public Sub SelectTab(ByVal form As Object, ByVal name As String)
        Dim tabs As TabControl = Ctl(Of TabControl)(form, "TabControl")
        Dim old As TabPage = tabs.SelectedTab
        tabs.SelectedTab = Ctl(Of TabPage)(form, name)
        Raise(old, "OnLeave", EventArgs.Empty)
        Raise(tabs.SelectedTab, "OnEnter", EventArgs.Empty)
    End Sub

    Public Sub Click(ByVal form As Object, ByVal name As String)
        Raise(GetMember(form, name), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' While one lives, each dialog the form opens (message box, file dialog, confirmation) is
    ''' closed with its answer, and its text kept in Seen. Outside one, dialogs are cancelled, so
    ''' that no test waits on a dialog.
    ''' </summary>
    Public Class DialogAnswerer
        Implements IDisposable
        Public ReadOnly Seen As New List(Of String)

        Public Sub New(ByVal answer As DialogResult)
            Current = Me
            Me.Answer = answer
        End Sub

        Public ReadOnly Answer As DialogResult

        ''' <summary>
        ''' Closed dialogs are released here, since a dialog left to the finalizer breaks Mono's
        ''' shutdown. A file dialog's form stays with its dialog.
        ''' </summary>
        Public ReadOnly Closed As New List(Of Form)

        Public Sub Dispose() Implements IDisposable.Dispose
            Current = Nothing
            For Each f As Form In Closed
                If f.GetType().DeclaringType IsNot GetType(CommonDialog) Then f.Dispose()
            Next
        End Sub
    End Class

    Private Current As DialogAnswerer

    Private Sub CloseDialogs()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If Current Is Nothing Then
                f.DialogResult = DialogResult.Cancel
                Continue For
            End If
            Current.Seen.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
            Current.Closed.Add(f)
            If Current.Answer = DialogResult.OK AndAlso f.AcceptButton IsNot Nothing Then
                f.AcceptButton.PerformClick()
            Else
                f.DialogResult = Current.Answer
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the transponder stand-in on Port and keeps the lines it receives.
    ''' </summary>
    Public Class Unit
        Implements IDisposable
        Public ReadOnly Received As New List(Of String)
        Private ReadOnly Proc As Process

        Public Sub New(ParamArray args() As String)
            Dim exe As String = IO.Path.Combine(Root, "stubs/Transponder/bin/Debug/net48/Transponder.exe")
            Dim info As New ProcessStartInfo("mono", """" & exe & """ " & Port & " " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
                .UseShellExecute = False, .RedirectStandardOutput = True}
            info.EnvironmentVariables.Remove("LD_PRELOAD")
            Proc = Process.Start(info)
            Dim ready As New ManualResetEventSlim
            AddHandler Proc.OutputDataReceived, Sub(s, e)
                                                     If e.Data Is Nothing Then Return
                                                     If e.Data.StartsWith("Serving") Then ready.Set()
                                                     SyncLock Received
                                                         If e.Data.StartsWith("< ") Then Received.Add(e.Data.Substring(2))
                                                     End SyncLock
                                                 End Sub
            Proc.BeginOutputReadLine()
            ready.Wait(10000)
        End Sub

        ''' <summary>
        ''' Whether the unit received a line starting with Start.
        ''' </summary>
        Public Function Got(ByVal start As String) As Boolean
            SyncLock Received
                Return Received.Any(Function(l) l.StartsWith(start))
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Proc.HasExited Then Proc.Kill()
            Proc.WaitForExit()
        End Sub
    End Class

    ''' <summary>
    ''' Makes and shows the main form, as the program's start does.
    ''' </summary>
    Public Function StartForm() As proAIS.FormMain
        Dim form As New proAIS.FormMain
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Sub PressConnect(ByVal form As proAIS.FormMain)
        Ctl(Of ComboBox)(form, "ComboBoxCOMPort").SelectedItem = Port
        Click(form, "ButtonConnect")
    End Sub

    ''' <summary>
    ''' File > Open log file, with Log chosen in the file dialog.
    ''' </summary>
    Public Sub PlayLog(ByVal form As proAIS.FormMain, ByVal log As String)
        Ctl(Of OpenFileDialog)(form, "OpenFileDialogUpdate").FileName = log
        Using New DialogAnswerer(DialogResult.OK)
            Ctl(Of ToolStripMenuItem)(form, "OpenLogFileToolStripMenuItem").PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Picks the stand-in's port and presses Connect, then waits for "Connected".
    ''' </summary>
    Public Function Connect() As proAIS.FormMain
        Dim form As proAIS.FormMain = StartForm()
        PressConnect(form)
        Assert.True(WaitFor(Function() Ctl(Of ToolStripStatusLabel)(form, "ConnectionStatusLabel").Text = "Connected"), "not connected")
        Return form
    End Function

End Module
