Imports System.Threading

''' <summary>
''' End-to-end tests drive the real form against a module on a pseudo-terminal. The remaining tests
''' feed configuration lines or frames straight into the form's own methods and serial handler.
''' </summary>
Public Class ConnectionTests

    <Fact>
    Public Sub ConnectingReadsTheModulesConfigurationAndItsFrames()
        Using m As New ViRAModule()
            Dim frm = NewMainForm()
            Try
                ' The session must return True; here the condition is met once a head-rotor peak
                ' frequency and an RMS above zero are both read, which needs the configuration and
                ' at least one frame.
                Assert.True(RunSession(frm, m.LinkPath, 15, Function() GetField(frm, "PeakFrequency")(1) > 0 And frm.RMS > 0))
                Assert.Equal("Verbunden mit ViRA: " & m.LinkPath, GetField(frm, "strConnectionState"))
                Assert.Equal("Modell 0", frm.modelName)
                Assert.Equal(9.0, frm.mainRatio)
                Assert.Equal({1500L, 2100L}, {frm.minHeadRPM, frm.maxHeadRPM})
                Assert.Equal("1/2/3/4", GetField(frm, "strAlarmTones"))
                ' The first bin's frequency must equal 1000 / 1024 exactly, while its magnitude
                ' only needs to lie in a broad band.
                Assert.Equal(1000 / 1024, frm.FFTFreqs(0))
                Assert.InRange(frm.FFTMagnitudes(0), 150, 20000)
                ' the head rotor turns at the middle of HEAD_RANGE: 1800 UpM, 30 Hz
                Assert.InRange(CDbl(GetField(frm, "PeakFrequency")(1)), 29, 31)
                ' The RPM text must parse as an integer near 1800, the 29–31 Hz peak times 60.
                Assert.InRange(CInt(frm.strHeadRPM), 1700, 1900)
                Assert.Matches("^[A-Z]\d{3}$", frm.strVibLiveHead)
                ' After the session the form must be disconnected and back in start mode.
                Assert.False(frm.IsViRAConnected)
                Assert.True(frm.bolStartMode)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub APortWhereNothingAnswersGivesNoAnswerMessageAndTheProgramCanConnectAgain()
        ' The form is made outside both modules so that one form goes through both sessions.
        Dim frm = NewMainForm()
        Try
            Using silent As New ScriptedModule({}), answerer As New DialogAnswerer()
                ' The silent module has no configuration and answers nothing, and the condition
                ' never holds, so the program itself has to give up, as the message shows.
                RunSession(frm, silent.LinkPath, 15, Function() False)
                Assert.Contains(answerer.Messages, Function(x) x.StartsWith("Verbindungsfehler: Keine Antwort vom ViRA Modul"))
            End Using
            Assert.False(frm.IsViRAConnected)
            Assert.True(frm.bolStartMode)
            ' A second session on the same form against a working module must succeed, so the
            ' failed attempt left nothing that blocks reconnecting.
            Using m As New ViRAModule()
                Assert.True(RunSession(frm, m.LinkPath, 15, Function() frm.modelName = "Modell 0"))
            End Using
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AQueuedCommandWhoseReplyNeverEndsGivesNoAnswerMessage()
        Dim frm = NewMainForm()
        Try
            ' the reply to a queued "conf" lacks its "[DONE]"
            Using m As New ScriptedModule({"[OK]", "MODEL=0", "[CONF_END]"}, {"1.0", "20", "100"}), answerer As New DialogAnswerer()
                ' The first function queues a "conf" command and counts as met at once; the second
                ' never returns True, so the session goes on until the program gives up on the
                ' reply.
                RunSession(frm, m.LinkPath, 15,
                    Function()
                        frm.sendViRAcommand("conf")
                        Return True
                    End Function,
                    Function() False)
                Assert.Contains(answerer.Messages, Function(x) x.StartsWith("Verbindungsfehler: Keine Antwort vom ViRA Modul"))
            End Using
            ' The unfinished reply must also end the connection, not only show the message.
            Assert.False(frm.IsViRAConnected)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LicenceLineSetsExactlyTheOptionsWhoseFieldIsZero()
        Using frm As New ViRAGUI.FormMain()
            ' The LIC fields map in order to USB, telemetry, Bluetooth and industrial; with
            ' 0/1/0/1 only the first and third are set, so a field of zero turns an option on.
            Invoke(frm, "readModuleConfiguration", "LIC=0/1/0/1")
            Assert.Equal({True, False, True, False}, {frm.IsOptionUSBSet, frm.IsOptionTelemetrySet, frm.IsOptionBluetoothSet, frm.IsOptionIndustrialSet})
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationLinesAreSplitAtTheirOwnSeparators()
        Using frm As New ViRAGUI.FormMain()
            ' HEAD_RANGE splits at the dash, the LEV lines after their > or <, MAX_GFORCE_LST at
            ' slashes with the [mg] dropped, and MODEL_NAME keeps the rest of the line.
            For Each line In {"HEAD_RANGE=1400-2250", "HEADLEV>C150", "MISCLEV>B100", "IDLELEV<B050", "MAX_GFORCE_LST=120/-80/950[mg]", "MODEL_NAME=Heli"}
                Invoke(frm, "readModuleConfiguration", line)
            Next
            Assert.Equal({1400L, 2250L}, {frm.minHeadRPM, frm.maxHeadRPM})
            Assert.Equal({"C150", "B100", "B050"}, {frm.strVibHead, frm.strVibMisc, frm.strVibIdle})
            Assert.Equal({"120", "-80", "950"}, {frm.strgForceXMax, frm.strgForceYMax, frm.strgForceZMax})
            Assert.Equal("Heli", frm.modelName)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreadableValueKeepsThePreviousOne()
        Using frm As New ViRAGUI.FormMain()
            Invoke(frm, "readModuleConfiguration", "MAIN_RATIO=9.5")
            ' A value that does not parse as a number leaves mainRatio at the 9.5 read before.
            Invoke(frm, "readModuleConfiguration", "MAIN_RATIO=neun")
            Assert.Equal(9.5, frm.mainRatio)
        End Using
    End Sub

    <Fact>
    Public Sub PlainAndColonDataLinesFillSuccessiveBinsAndAnFLineNone()
        ' "1.0" puts the bins at 1, 2, 3 Hz and 21.5 is the temperature. The bins then fill in
        ' order: 100, 300 from the colon line, then 200. The F: line fills no bin, so bin 3 stays
        ' 0 and the peak is 300 at 2.0 Hz.
        Dim frm = ReadFrames({"1.0", "21.5", "100", ":300", "F:999", "200"})
        Assert.Equal({100, 300, 200, 0}, frm.FFTMagnitudes.Take(4))
        Assert.Equal({1.0, 2.0, 3.0}, frm.FFTFreqs.Take(3))
        Assert.Equal(300, GetField(frm, "PeakMagnitude")(1))
        Assert.Equal(2.0, GetField(frm, "PeakFrequency")(1))
        Assert.Equal(21.5, GetField(frm, "unitTemperature"))
    End Sub

    <Fact>
    Public Sub PeakIsTheFramesOwnWithoutIntegratorAndTheHeldFramesHighestWithIt()
        ' Frame one peaks at 500 in bin 1, frame two at 300 in bin 2.
        Dim frames = {New String() {"1.0", "20", "500", "100"}, New String() {"1.0", "20", "100", "300"}}
        Dim frm = ReadFrames(frames)
        Assert.Equal(300, GetField(frm, "PeakMagnitude")(1))
        Assert.Equal(2.0, GetField(frm, "PeakFrequency")(1))
        ' The integrator is switched on before the serial thread starts, so the peak is the
        ' highest value over both frames: 500 at 1.0 Hz, not the last frame's 300.
        frm = ReadFrames(Sub(f) Invoke(f, "btnIntegrator_Click", Nothing, EventArgs.Empty), frames)
        Assert.Equal(500, GetField(frm, "PeakMagnitude")(1))
        Assert.Equal(1.0, GetField(frm, "PeakFrequency")(1))
    End Sub

    <Fact>
    Public Sub InHoldModeAFrameIsReadButNothingIsStored()
        ' Pause is pressed before reading starts. The frame still counts in IntegratorCount, which
        ' ReadFrames waits on, but magnitudes, live level and RMS keep their initial values.
        Dim frm = ReadFrames(Sub(f) Invoke(f, "btnPause_Click", Nothing, EventArgs.Empty), {"1.0", "21.5", "100", "200", "VIB:B120/A050/C001/A000", "RMS:1234"})
        Assert.Equal(1, frm.IntegratorCount)
        Assert.Equal({0, 0}, frm.FFTMagnitudes.Take(2))
        Assert.Equal("", frm.strVibLiveHead)
        Assert.Equal(0.0, frm.RMS)
    End Sub

    <Fact>
    Public Sub StatusLinesFillLevelsRPMRunStateGForceAndRMS()
        Dim frm = ReadFrames({"1.0", "21.5", "100", "LEV:0.5/0.25/0.125/1.0", "VIB:B120/A050/C001/A000", "VIBAVG:B100/A040/C001/A000",
                              "VIBMAX:B150/A060/C002/A001", "RPM: 1800/8100/16200/600", "RUN:YES", "MAX_GFORCE_LST:12/-3/1050[mg]",
                              "MIN_GFORCE_LST:-10/-20/950[mg]", "RMSALERT:True", "RMS:1234"})
        ' LEV fills the main level from its first field and the misc level from its fourth.
        Assert.Equal({0.5, 1.0}, {GetField(frm, "dblmainLevel"), GetField(frm, "dblMiscLevel")})
        Assert.Equal({"B120", "A000", "B100", "B150", "A001"}, {frm.strVibLiveHead, frm.strVibLiveMisc, frm.strVibAvgHead, frm.strVibMaxHead, frm.strVibMaxMisc})
        ' The head RPM comes from the first RPM field and the misc RPM from the fourth; the head
        ' text may keep the space after the colon, so it is trimmed.
        Assert.Equal({"1800", "600"}, {frm.strHeadRPM.Trim, frm.strMiscRPM})
        Assert.False(GetField(frm, "IsAnalyzedSystemIdle"))
        Assert.Equal({"12", "1050", "-10", "950"}, {frm.strgForceXMax, frm.strgForceZMax, frm.strgForceXMin, frm.strgForceZMin})
        Assert.True(frm.bolRMSAlert)
        ' RMS:1234 reads as 12.34, and with the only frame running it is also the average and the
        ' maximum.
        Assert.Equal({12.34, 12.34, 12.34}, {frm.RMS, frm.AverageRMS, frm.MaxRMS})
    End Sub

    <Fact>
    Public Sub AverageRMSMovesOnlyWhileRunningAndMaxRMSKeepsTheHighest()
        ' The RMS values read as 10, 20, 10 and 30. Only the two RUN:YES frames feed the average,
        ' (20 + 10) / 2 = 15. The maximum also takes the non-running 30.
        Dim frm = ReadFrames({"1.0", "20", "1", "RUN:NO", "RMS:1000"}, {"1.0", "20", "1", "RUN:YES", "RMS:2000"},
                             {"1.0", "20", "1", "RUN:YES", "RMS:1000"}, {"1.0", "20", "1", "RUN:NO", "RMS:3000"})
        Assert.Equal(4, frm.IntegratorCount)
        Assert.Equal(15.0, frm.AverageRMS)
        Assert.Equal(30.0, frm.MaxRMS)
    End Sub

    <Fact>
    Public Sub PortSearchKeepsAStillListedSelectionElseSelectsTheFirstPort()
        ' Symlinks to /dev/null under ttyACM names appear as extra ports; creating them needs
        ' write access to /dev.
        Dim links() As String = {"/dev/ttyACM97", "/dev/ttyACM98"}
        Dim frm = NewMainForm()
        Try
            For Each l In links
                ' Deleting first removes links left by an earlier run, since ln -s fails when the
                ' name exists; deleting a missing file does not throw.
                File.Delete(l)
                Process.Start("ln", "-s /dev/null " & l).WaitForExit()
            Next
            Dim cb = Ctl(Of ComboBox)(frm, "cbCOMPorts")
            Press(frm, "btnSearchCOMPorts")
            cb.Text = links(1)
            Press(frm, "btnSearchCOMPorts")
            ' A selection still listed after a new search is kept.
            Assert.Equal(links(1), cb.Text)
            File.Delete(links(1))
            Press(frm, "btnSearchCOMPorts")
            ' Once the selected port is gone, the list must equal the system's port names in
            ' ordinal order, with the first of them selected.
            Dim listed = IO.Ports.SerialPort.GetPortNames().OrderBy(Function(x) x, StringComparer.Ordinal).ToList()
            Assert.Equal(listed, cb.Items.Cast(Of String)())
            Assert.Equal(listed(0), cb.Text)
        Finally
            frm.Close()
            For Each l In links
                File.Delete(l)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub AutoSearchSelectsThePortWhereTheModuleAnswers()
        ' The module's link gets a ttyACM name so it is among the listed ports the auto search can
        ' try.
        Using m As New ViRAModule("/dev/ttyACM9")
            Dim frm = NewMainForm()
            Try
                Press(frm, "btnAutoSearch")
                Assert.Equal("/dev/ttyACM9", Ctl(Of ComboBox)(frm, "cbCOMPorts").Text)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    ''' <summary>The program's serial thread run against a module that sends these frames.</summary>
    Private Function ReadFrames(ParamArray frames As String()()) As ViRAGUI.FormMain
        Return ReadFrames(Sub(f)
                          End Sub, frames)
    End Function

    Private Function ReadFrames(prepare As Action(Of ViRAGUI.FormMain), ParamArray frames As String()()) As ViRAGUI.FormMain
        Dim frm As New ViRAGUI.FormMain()
        ' prepare runs before the serial thread starts, so a button it presses applies to every
        ' frame.
        prepare(frm)
        ' The conf reply ends with [DONE], so configuration completes and the frames follow.
        Using m As New ScriptedModule({"[OK]", "MODEL=0", "[CONF_END]", "[DONE]"}, frames)
            SetField(frm, "ViRACOMPort", m.LinkPath)
            ' The connect button is skipped: the port field and connected flag are set by hand,
            ' and SerialHandler runs on a thread of its own.
            frm.IsViRAConnected = True
            Dim serial As New Thread(Sub() Invoke(frm, "SerialHandler"))
            serial.Start()
            Dim dtEnd = DateTime.Now.AddSeconds(10)
            ' The wait ends once each frame has been counted or after 10 s; a frame never counted
            ' only ends the wait, and the caller's assertions then fail.
            While frm.IntegratorCount < frames.Length And DateTime.Now < dtEnd
                Thread.Sleep(10)
            End While
            frm.IsViRAConnected = False
            ' Clearing the connected flag and setting ShouldThreadStop ends the serial loop; Join
            ' waits for it at most 5 s.
            SetField(frm, "ShouldThreadStop", True)
            serial.Join(5000)
        End Using
        ' Callers read only fields and properties of the disposed form.
        frm.Dispose()
        Return frm
    End Function

End Class

''' <summary>
''' A module on a pseudo-terminal that answers "conf" with the given lines and each "@" with "[OK]"
''' and the next of the given frames between [FFT_START] and [FFT_END]; nothing else.
''' </summary>
Public Class ScriptedModule
    Implements IDisposable

    ''' <summary>
    ''' The script opens a pseudo-terminal in raw mode and links its slave name to argv[1]. It then
    ''' reads the spec file: lines after #conf form the conf reply, and each #frame starts a new
    ''' frame. Input that stays quiet for 50 ms counts as one whole command. "conf" gets the conf
    ''' lines, "@" gets the next frame wrapped in [OK]/[FFT_START]/[FFT_END] while frames remain,
    ''' and anything else gets no reply. The write loop resends whatever os.write left unwritten.
    ''' </summary>
    Private Const Script As String =
"import os,sys,tty,time,select
m,s=os.openpty();tty.setraw(s);os.symlink(os.ttyname(s),sys.argv[1])
conf,frames,cur=[],[],None
for l in open(sys.argv[2]).read().splitlines():
    if l=='#conf':cur=conf
    elif l=='#frame':cur=[];frames.append(cur)
    else:cur.append(l)
buf,last=b'',0
while True:
    if select.select([m],[],[],0.01)[0]:buf+=os.read(m,4096);last=time.monotonic()
    elif buf and time.monotonic()-last>0.05:
        cmd,buf=buf.decode().strip(),b''
        out=conf if cmd=='conf' else ['[OK]','[FFT_START]']+frames.pop(0)+['[FFT_END]'] if cmd=='@' and frames else []
        data=''.join(x+'\n' for x in out).encode()
        while data:data=data[os.write(m,data):]
"

    Public ReadOnly LinkPath As String
    Private ReadOnly proc As Process

    Public Sub New(conf As String(), ParamArray frames As String()())
        ' A fresh directory per module keeps the link, spec and script of parallel modules apart.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "vira-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        LinkPath = Path.Combine(dir, "ttyUSB0")
        Dim spec As New List(Of String) From {"#conf"}
        spec.AddRange(conf)
        For Each frame In frames
            spec.Add("#frame")
            spec.AddRange(frame)
        Next
        File.WriteAllLines(Path.Combine(dir, "spec"), spec)
        File.WriteAllText(Path.Combine(dir, "module.py"), Script)
        ' Each argument is quoted, as the temporary path may contain spaces.
        proc = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(dir, "module.py") & """ """ & LinkPath & """ """ & Path.Combine(dir, "spec") & """") With {.UseShellExecute = False})
        Dim dtEnd As DateTime = DateTime.Now.AddSeconds(10)
        ' The constructor waits up to 10 s for the script to create the link; if it never appears,
        ' the constructor returns anyway and the test fails later.
        While Not File.Exists(LinkPath) And DateTime.Now < dtEnd
            Thread.Sleep(20)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit(5000)
        ' Deleting the directory also removes the link, so the port disappears from the system.
        Directory.Delete(Path.GetDirectoryName(LinkPath), True)
    End Sub

End Class
