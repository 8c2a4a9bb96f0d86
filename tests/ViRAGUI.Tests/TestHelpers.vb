Imports System.Reflection
Imports System.Threading

' The program's forms run on one thread at a time under Mono.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program's private members the way the program itself uses them, starts the ViRA
''' module stand-in (stubs/vira_module.py) and answers the program's message boxes.
''' </summary>
Public Module TestHelpers

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function GetField(obj As Object, name As String) As Object
        Return obj.GetType().GetField(name, Flags).GetValue(obj)
    End Function

    Public Sub SetField(obj As Object, name As String, value As Object)
        obj.GetType().GetField(name, Flags).SetValue(obj, value)
    End Sub

    Public Function Invoke(obj As Object, name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = obj.GetType().GetMethods(Flags).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(obj, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>The control named name on the form (a WithEvents field of the designer).</summary>
    Public Function Ctl(Of T)(frm As Object, name As String) As T
        Return CType(frm.GetType().GetProperty(name, Flags).GetValue(frm), T)
    End Function

    ''' <summary>The repository's root, found upwards from the test assembly.</summary>
    Public Function RepoRoot() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        Return dir
    End Function

    ''' <summary>FormMain as the program shows it, with the first-start question already answered.</summary>
    Public Function NewMainForm() As ViRAGUI.FormMain
        ViRAGUI.My.MySettings.Default.bolFirstStart = False
        ViRAGUI.My.MySettings.Default.bolAutoCheckUpateOnStart = False
        Dim frm As New ViRAGUI.FormMain()
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Pumps messages until done() holds or the time is up.</summary>
    Public Function WaitFor(done As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim dtEnd As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not done() And DateTime.Now < dtEnd
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return done()
    End Function

End Module

''' <summary>
''' The ViRA module stand-in on a pseudo-terminal reachable under LinkPath; the test process needs
''' LD_PRELOAD=stubs/bin/libptyioctl.so, as the README's test command sets it.
''' </summary>
Public Class ViRAModule
    Implements IDisposable

    Public ReadOnly LinkPath As String
    Private ReadOnly proc As Process

    Public Sub New(Optional linkPath As String = Nothing)
        Me.LinkPath = If(linkPath, Path.Combine(Path.GetTempPath(), "vira-" & Guid.NewGuid().ToString("N"), "ttyUSB0"))
        proc = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(RepoRoot(), "stubs", "vira_module.py") & """ """ & Me.LinkPath & """") With {.UseShellExecute = False})
        Dim dtEnd As DateTime = DateTime.Now.AddSeconds(10)
        While Not File.Exists(Me.LinkPath) And DateTime.Now < dtEnd
            Thread.Sleep(50)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then
            Process.Start("kill", proc.Id.ToString()).WaitForExit()
            proc.WaitForExit(5000)
        End If
    End Sub

End Class

''' <summary>
''' Answers the program's modal dialogs while it lives: each answer is the text of the button to
''' press in a message box, or a file path that is typed into a file dialog before "Open" or
''' "Save" is pressed. Without an answer left, a message box gets "OK", else "No". Messages
''' holds each message box's caption and text.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As Queue(Of String)
    Private ReadOnly seen As New HashSet(Of Form)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents tmr As New Windows.Forms.Timer With {.Interval = 100}

    Public Sub New(ParamArray answers() As String)
        Me.answers = New Queue(Of String)(answers)
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal And Not answered.Contains(f)).ToList()
            ' answered on the tick after it appears, so the test's other timers see the state it shows
            If seen.Add(frm) Then Continue For
            answered.Add(frm)
            Dim buttons = frm.Controls.OfType(Of Button)().ToList()
            If frm.GetType().Name = "MessageBoxForm" Then
                Messages.Add(frm.Text & ": " & CStr(GetField(frm, "msgbox_text")))
                Dim answer As String = If(answers.Count > 0, answers.Dequeue(), If(buttons.Any(Function(b) b.Text = "OK"), "OK", "No"))
                buttons.First(Function(b) b.Text = answer).PerformClick()
            ElseIf frm.GetType().Name = "DialogForm" Then
                frm.Controls.OfType(Of ComboBox)().ElementAt(1).Text = answers.Dequeue() ' the file name box
                buttons.First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub

End Class

''' <summary>
''' A session with the ViRA module as the user runs it: the start button connects and the program's
''' display loop runs inside this thread's message pumping.
''' </summary>
Public Module SessionHelpers

    ''' <summary>
    ''' Selects port, connects with btnStart, runs the steps one after another from a timer inside
    ''' the display loop (a step is done when it returns True; it must not wait itself), then
    ''' disconnects with btnStart. True when every step was done before the time was up.
    ''' </summary>
    Public Function RunSession(frm As ViRAGUI.FormMain, port As String, seconds As Double, ParamArray steps() As Func(Of Boolean)) As Boolean
        Dim cb = Ctl(Of ComboBox)(frm, "cbCOMPorts")
        If Not cb.Items.Contains(port) Then cb.Items.Add(port)
        cb.Text = port
        ViRAGUI.My.MyProject.Forms.ViRATerminal.lbTerminal.Items.Clear()
        Dim state = Ctl(Of ToolStripStatusLabel)(frm, "tslblConnectionState")
        Dim i As Integer = 0, busy As Boolean = False, ended As Boolean = False
        Dim failure As Exception = Nothing
        Dim dtEnd As DateTime = DateTime.Now.AddSeconds(seconds)
        Dim tmr As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                ' the steps begin once the display loop runs (it shows the connection state)
                If busy Or (i = 0 And Not state.Text.StartsWith("Verbunden mit ViRA") And frm.IsViRAConnected And DateTime.Now < dtEnd) Then Return
                busy = True
                Try
                    While i < steps.Length AndAlso frm.IsViRAConnected AndAlso steps(i)()
                        i += 1
                    End While
                Catch ex As Exception
                    failure = ex
                End Try
                If i = steps.Length Or failure IsNot Nothing Or DateTime.Now > dtEnd Or Not frm.IsViRAConnected Then
                    ' should the start button ignore the click (it does until the display loop runs), the next tick clicks again
                    If frm.IsViRAConnected Then Press(frm, "btnStart")
                    If Not frm.IsViRAConnected Then tmr.Stop()
                End If
                busy = False
            End Sub
        frm.BeginInvoke(New Action(
            Sub()
                tmr.Start()
                Try
                    Press(frm, "btnStart")
                Finally
                    ended = True
                End Try
            End Sub))
        WaitFor(Function() ended, seconds + 15)
        tmr.Dispose()
        If failure IsNot Nothing Then Throw New Exception("A session step failed", failure)
        Return i = steps.Length
    End Function

    ''' <summary>Clicks the button named name as the user does, also where its tab is not shown.</summary>
    Public Sub Press(frm As Object, name As String)
        Invoke(Ctl(Of Button)(frm, name), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>The commands the program has sent in this session, as its terminal lists them ("[KEY=VALUE]").</summary>
    Public Function SentSettings() As List(Of String)
        Return ViRAGUI.My.MyProject.Forms.ViRATerminal.lbTerminal.Items.Cast(Of Object)().Select(Function(x) CStr(x)).Where(Function(x) x.StartsWith("[") And x.EndsWith("]") And x.Contains("=")).ToList()
    End Function

End Module
