Imports System.Net
Imports System.Net.Sockets
Imports ViRAGUI

''' <summary>
''' The software update check and download against the update-server stand-in, served by
''' python3 -m http.server; run through the default FormMain, which FormDownload talks to.
''' </summary>
Public Class SoftwareUpdateTests
    Implements IDisposable

    ''' <summary>
    ''' The setting is saved here so that Dispose can restore it after a test points it at a local
    ''' port.
    ''' </summary>
    Private ReadOnly oldUrl As String = ViRAGUI.My.MySettings.Default.UpdateServerURL
    ''' <summary>
    ''' Downloads arrive in this folder, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly updateDir As String = Path.Combine(Application.LocalUserAppDataPath, "Update")
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "vira-upd-" & Guid.NewGuid().ToString("N"))
    Private server As Process
    ''' <summary>
    ''' Python's http.server logs each request on standard error, and the lines are queued from the
    ''' reader's callback, hence a concurrent queue.
    ''' </summary>
    Private ReadOnly requests As New Concurrent.ConcurrentQueue(Of String) ' the server's request log
    Private frm As FormMain

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the operating system choose a free port; the listener is stopped at once so
        ' the server can bind that port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Points UpdateServerURL at a free port, serving folder (the stand-in by default) there if
    ''' serve, and shows the default FormMain (with appVersion; checking at start if autoCheck) on
    ''' its Setup tab.
    ''' </summary>
    Private Sub Start(Optional folder As String = Nothing, Optional serve As Boolean = True, Optional appVersion As String = Nothing, Optional autoCheck As Boolean = False)
        If folder Is Nothing Then folder = Path.Combine(RepoRoot(), "stubs", "update-server")
        Dim port As Integer = FreePort()
        If serve Then
            ' Standard error is redirected so the request log can be read, and the server binds to
            ' loopback only.
            server = Process.Start(New ProcessStartInfo("python3", $"-m http.server {port} --bind 127.0.0.1 --directory ""{folder}""") With {.UseShellExecute = False, .RedirectStandardError = True})
            AddHandler server.ErrorDataReceived, Sub(o, e) If e.Data IsNot Nothing Then requests.Enqueue(e.Data)
            server.BeginErrorReadLine()
            ' This polls for up to 10 s until a TCP connection succeeds, so the form never starts
            ' before the server is listening.
            Assert.True(WaitFor(Function()
                                    Try
                                        Using c As New TcpClient("127.0.0.1", port)
                                            Return True
                                        End Using
                                    Catch ex As SocketException
                                        Return False
                                    End Try
                                End Function, 10))
        End If
        ViRAGUI.My.MySettings.Default("UpdateServerURL") = $"http://127.0.0.1:{port}/"
        ' These flags are set before the default FormMain instance is first used below.
        ViRAGUI.My.MySettings.Default.bolFirstStart = False
        ViRAGUI.My.MySettings.Default.bolAutoCheckUpateOnStart = autoCheck
        frm = ViRAGUI.My.MyProject.Forms.FormMain
        If appVersion IsNot Nothing Then frm.AppVersion = appVersion
        frm.Show()
        Dim tabs = CType(frm.Controls("tabCont"), TabControl)
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = "Setup")
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Download windows are closed first, then the main form, then the server is killed and
        ' given up to 5 s to exit.
        For Each f As Form In Application.OpenForms.OfType(Of FormDownload)().ToList()
            f.Close()
        Next
        If frm IsNot Nothing Then frm.Close()
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill() : server.WaitForExit(5000)
        ViRAGUI.My.MySettings.Default("UpdateServerURL") = oldUrl
        If Directory.Exists(updateDir) Then Directory.Delete(updateDir, True)
        If Directory.Exists(tempDir) Then Directory.Delete(tempDir, True)
    End Sub

    ''' <summary>
    ''' The answerer is created by the caller before the click, so it is already in place for the
    ''' dialogs the click raises.
    ''' </summary>
    Private Function ClickCheck(dlg As DialogAnswerer) As DialogAnswerer
        Ctl(Of Button)(frm, "btnCheckUpdateGUI").PerformClick()
        Return dlg
    End Function

    Private Function DownloadsIdle() As Boolean
        ' This is true only when neither the GUI download nor the firmware download is busy.
        Return Not frm.WebClientGUI.IsBusy And Not frm.WebClientFirmware.IsBusy
    End Function

    <Fact>
    Public Sub NewerVersionIsOfferedAndBothFilesArriveInTheUpdateFolder()
        Start()
        Using dlg = ClickCheck(New DialogAnswerer("Yes"))
            Assert.Contains(dlg.Messages, Function(m) m.Contains("Eine neue Version") And m.Contains("V1.6.0"))
            Assert.True(WaitFor(Function() dlg.Messages.Any(Function(m) m.Contains("Der Download ist abgeschlossen"))))
        End Using
        Dim stubDir As String = Path.Combine(RepoRoot(), "stubs", "update-server")
        For Each name As String In {"ViRAGUI_Setup_1.6.0.exe", "ViRA_Firmware_1.6.0.hex"}
            ' Both files must match the served files byte for byte.
            Assert.Equal(File.ReadAllBytes(Path.Combine(stubDir, name)), File.ReadAllBytes(Path.Combine(updateDir, name)))
        Next
        ' The downloaded firmware's path is filled into the firmware field.
        Assert.Equal(Path.Combine(updateDir, "ViRA_Firmware_1.6.0.hex"), Ctl(Of TextBox)(frm, "txbFirmwareFile").Text)
        Assert.Empty(Application.OpenForms.OfType(Of FormDownload)())
    End Sub

    <Fact>
    Public Sub SameOrNewerLocalVersionIsNotOfferedAndOnlyTheButtonSaysUpToDate()
        Using dlg As New DialogAnswerer()
            Start(appVersion:="1.10.0", autoCheck:=True) ' silent check at start; 1.10 > 1.6 by number
            Assert.True(WaitFor(Function() requests.Any(Function(r) r.Contains("GET /version.txt"))))
            ' A condition that is never true makes this a 0.3 s pause, giving a late message time
            ' to appear.
            WaitFor(Function() False, 0.3)
            Assert.Empty(dlg.Messages)
        End Using
        ' An equal version must be reported as up to date when the check is started by the button.
        frm.AppVersion = "1.6.0"
        Using dlg = ClickCheck(New DialogAnswerer())
            Assert.Equal(New String() {"ViRA Update: Die Analyse Software ist auf dem neuesten Stand (V1.6.0)."}, dlg.Messages.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheDownloadWindowCancelsTheDownload()
        Start()
        Using dlg = ClickCheck(New DialogAnswerer("Yes"))
            ViRAGUI.My.MyProject.Forms.FormDownload.Close()
            ' Closing the window sets the cancel flag at once; the test then waits for both
            ' downloads to stop.
            Assert.True(frm.IsDownloadCanceled)
            Assert.True(WaitFor(AddressOf DownloadsIdle))
            WaitFor(Function() False, 0.3)
            Assert.DoesNotContain(dlg.Messages, Function(m) m.Contains("Der Download ist abgeschlossen"))
        End Using
        ' A cancelled download leaves the firmware field empty.
        Assert.Equal("", Ctl(Of TextBox)(frm, "txbFirmwareFile").Text)
    End Sub

    <Fact>
    Public Sub FileMissingOnTheServerEndsTheDownloadWithOneError()
        Directory.CreateDirectory(tempDir)
        ' Version 9.0.0 is newer, but neither listed file exists in the served folder, so both
        ' downloads fail.
        File.WriteAllText(Path.Combine(tempDir, "version.txt"), "9.0.0" & vbLf & "missing_setup.exe" & vbLf & "missing_firmware.hex" & vbLf)
        Start(tempDir)
        Using dlg = ClickCheck(New DialogAnswerer("Yes"))
            Assert.True(WaitFor(Function() DownloadsIdle() And dlg.Messages.Count >= 2))
            WaitFor(Function() False, 0.3)
            ' Although both files are missing, exactly one download error message may appear.
            Assert.Single(dlg.Messages, Function(m) m.StartsWith("ViRA Update: Fehler beim Download"))
        End Using
        Assert.Empty(Application.OpenForms.OfType(Of FormDownload)())
        Assert.Equal("", Ctl(Of TextBox)(frm, "txbFirmwareFile").Text)
    End Sub

    <Fact>
    Public Sub ServerDownShowsAnErrorAndTheProgramGoesOn()
        ' Nothing listens on the chosen port, so the check fails to connect.
        Start(serve:=False)
        Using dlg = ClickCheck(New DialogAnswerer())
            Assert.Single(dlg.Messages, Function(m) m.StartsWith("ViRA Update: Fehler bei der Überprüfung auf Software-Update"))
        End Using
        ' The form stays open and no download window appears after the error.
        Assert.True(frm.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of FormDownload)())
    End Sub

End Class
