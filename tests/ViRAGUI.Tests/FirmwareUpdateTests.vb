''' <summary>
''' Drives the firmware update from start to finish and checks what the user is shown. Flash
''' connects a fresh form to a module and presses the update button once the module's model name has
''' been read. While that runs, RecordSteps collects each line the progress window lists.
''' FlasherTools puts the flasher programs from stubs/bin first on PATH and tracks "teensy"
''' processes, so a test can tell whether a loader was started. Each test compares the recorded
''' steps, the messages DialogAnswerer caught and the loaders still running against one case:
''' success, a firmware file the tool refuses, a port that never returns, a missing file, or no
''' module at all.
''' </summary>
Public Class FirmwareUpdateTests

    Private Const Caption As String = "ViRA Firmware Update: "
    ''' <summary>
    ''' ReadOnly rather than Const because Environment.NewLine is not a compile-time constant; the
    ''' success message is expected to end with a line break, the failure message not.
    ''' </summary>
    Private ReadOnly Success As String = Caption & "Firmware Update wurde erfolgreich durchgeführt!" & Environment.NewLine
    Private Const Failure As String = Caption & "ViRA Update Vorgang konnte nicht durchgeführt werden!"
    Private ReadOnly Firmware As String = Path.Combine(RepoRoot(), "stubs", "update-server", "ViRA_Firmware_1.6.0.hex")

    <Fact>
    Public Sub UpdateDisconnectsFlashesTheModuleAndReportsSuccess()
        Using m As New ViRAModule("/dev/ttyACM9"), tools As New FlasherTools(), answerer As New DialogAnswerer()
            Assert.Equal({"Starte ViRA Update", "Beende laufende Verbindung", "Prüfe Kommunikation", "Flashvorgang intialisiert", "Flashvorgang wird gestartet",
                          "ViRA COM Port abgemeldet", "Flashvorgang läuft", "ViRA COM Port angemeldet", "ViRA Bootvorgang"}, Flash(m, Firmware))
            Assert.Equal({Success}, answerer.Messages)
            ' Every loader started during the update must be gone again; FlasherTools only counts
            ' "teensy" processes that did not exist when it was created.
            Assert.Empty(tools.StartedLoaders()) ' the loader is ended
            Assert.True(File.Exists(m.LinkPath)) ' the module is back
        End Using
    End Sub

    <Fact>
    Public Sub AFirmwareFileThePostCompileToolRefusesIsNotFlashed()
        Dim hex As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".hex")
        ' A file that is not Intel HEX, so the post-compile tool rejects it and flashing must not
        ' begin.
        File.WriteAllText(hex, "kein Intel HEX")
        Using m As New ViRAModule("/dev/ttyACM9"), tools As New FlasherTools(), answerer As New DialogAnswerer()
            Assert.DoesNotContain("Flashvorgang wird gestartet", Flash(m, hex))
            Assert.Equal({Failure}, answerer.Messages)
        End Using
        File.Delete(hex)
    End Sub

    <Fact>
    Public Sub AModuleWhosePortDoesNotComeBackIsReportedAsFailed()
        Using m As New ViRAModule("/dev/ttyACM9"), tools As New FlasherTools(), answerer As New DialogAnswerer()
            ' the module is ended while its port is gone for the reboot, so the port stays gone
            Using tmr As New Windows.Forms.Timer With {.Interval = 20}
                ' Once the module's link disappears for the reboot, the module is disposed, so the
                ' port cannot come back and the program has to report a failure.
                AddHandler tmr.Tick, Sub() If Not File.Exists(m.LinkPath) Then m.Dispose()
                tmr.Start()
                Dim steps = Flash(m, Firmware)
                Assert.Contains("Flashvorgang läuft", steps)
                Assert.DoesNotContain("ViRA COM Port angemeldet", steps)
            End Using
            Assert.Equal({Failure}, answerer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AMissingFirmwareFileIsReportedAndNothingIsStarted()
        Using tools As New FlasherTools(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                Ctl(Of TextBox)(frm, "txbFirmwareFile").Text = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".hex")
                Press(frm, "btnFirmwareUpdate")
                Assert.Single(answerer.Messages)
                ' Only the message's ending is fixed; the part before it, presumably holding the
                ' path, is not checked.
                Assert.Contains("Datei nicht gefunden.", answerer.Messages(0))
                Assert.Empty(tools.StartedLoaders())
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WithoutAnsweringModuleNothingIsFlashed()
        Using tools As New FlasherTools(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                Ctl(Of TextBox)(frm, "txbFirmwareFile").Text = Firmware
                Press(frm, "btnFirmwareUpdate")
                ' Without any module to connect to, the search for the module must fail before a
                ' loader starts.
                Assert.Equal({Caption & "ViRA Modul wurde nicht gefunden!"}, answerer.Messages)
                Assert.Empty(tools.StartedLoaders())
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    ''' <summary>Connects to the module, then starts the update with the firmware file; the steps the progress window listed.</summary>
    Private Function Flash(m As ViRAModule, firmwareFile As String) As List(Of String)
        Dim frm = NewMainForm()
        Try
            Ctl(Of TextBox)(frm, "txbFirmwareFile").Text = firmwareFile
            Dim steps As New List(Of String)
            ' The timer returned by RecordSteps is disposed at the end of the Using block, so
            ' recording stops when the session ends.
            Using RecordSteps(steps)
                Assert.True(RunSession(frm, m.LinkPath, 30,
                    Function() frm.modelName = "Modell 0",
                    Function()
                        ' The update is started only after the model name shows, so the "Beende
                        ' laufende Verbindung" step has a live connection to end.
                        Press(frm, "btnFirmwareUpdate")
                        Return True
                    End Function))
            End Using
            Return steps
        Finally
            frm.Close()
        End Try
    End Function

    ''' <summary>Records each step the progress window lists while it is open.</summary>
    Private Function RecordSteps(steps As List(Of String)) As IDisposable
        ' A Windows Forms timer ticks on the UI thread, so it can read lbInfo without cross-thread
        ' access; it polls every 20 ms, and a step listed and removed within one interval could be
        ' missed.
        Dim tmr As New Windows.Forms.Timer With {.Interval = 20}
        AddHandler tmr.Tick,
            Sub()
                For Each wnd In Application.OpenForms.OfType(Of ViRAGUI.firmwareUpdate)()
                    For Each item As String In wnd.lbInfo.Items
                        ' Contains keeps each step once, even if the window lists it again or
                        ' several update windows are open.
                        If Not steps.Contains(item) Then steps.Add(item)
                    Next
                Next
            End Sub
        tmr.Start()
        ' The timer itself serves as the IDisposable, so disposing it is what ends the polling.
        Return tmr
    End Function

    ''' <summary>
    ''' The flasher stand-ins (stubs/bin) on PATH, as the program finds them by bare name; ends the
    ''' loaders ("teensy") started meanwhile that the program left running.
    ''' </summary>
    Private Class FlasherTools
        Implements IDisposable

        Private ReadOnly oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Private ReadOnly oldDir As String = Environment.CurrentDirectory
        ''' <summary>
        ''' The loaders already running when the object is built are recorded; field initialisers
        ''' run before the constructor body, so this happens before PATH changes.
        ''' </summary>
        Private ReadOnly before As HashSet(Of Integer) = Loaders()

        Public Sub New()
            ' The ":" separator is the Unix PATH separator; prepending makes the stubs win over
            ' any installed tool of the same name.
            Environment.SetEnvironmentVariable("PATH", Path.Combine(RepoRoot(), "stubs", "bin") & ":" & oldPath)
        End Sub

        Private Shared Function Loaders() As HashSet(Of Integer)
            Return New HashSet(Of Integer)(Process.GetProcessesByName("teensy").Select(Function(p) p.Id))
        End Function

        Public Function StartedLoaders() As List(Of Integer)
            ' Process IDs present now but not at creation; a reused ID of an older process would
            ' not be told apart.
            Return Loaders().Except(before).ToList()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each id In StartedLoaders()
                ' Loaders the program left running are ended so they do not leak into later tests.
                Process.GetProcessById(id).Kill()
            Next
            Environment.SetEnvironmentVariable("PATH", oldPath)
            ' The current directory is restored too, since the update run may change it.
            Environment.CurrentDirectory = oldDir
        End Sub

    End Class

End Class
