Imports ViRA_Serializer
Imports System.Net

Imports System.Threading
Imports System.Globalization
Imports System.ComponentModel


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form


#Region "Definitions"

#Region "Public Variables"

    '' Define the standard title prefix
    Public AppTitle As String = "ViRAGUI Industry"

    '' Define software version
    Public AppVersion As String = "1.5.1"

    '' Use this variable if you want to share something with a function that can not be transported by using parameters 
    Public sState As String

    '' Used to indicate if download / formware upgrade got cancelled by user
    Public IsDownloadCanceled As Boolean = False

    '' Indicates if the exit button was pressed or if the form got closed otherwise
    Public IsRegularAppClose As Boolean = False

    '' Define if the integrator feature has to be turned on (like an average over time)
    Public UseIntegrator As Boolean = False

    '' Might be possible that the unlock code for the ViRA module has expired and / or the module got locked
    Public IsInvalidViRALicense As Boolean = False

    '' Indicates if diagram is currently focused by mouse pointer
    Public IsDiagramFocused As Boolean = False

    '' Fired when all downloads has been completed
    Public Event DownloadFileCompleted As AsyncCompletedEventHandler

    '' Indicate that there is something new to draw (diagram)
    Public HasSomethingChanged As Boolean = False

    Dim CmdSerial As List(Of String())
    Dim webClientTargetFileNameGUI As String = ""
    Dim webClientTargetFileNameFirmware As String = ""

    '' Keeps track if download was complete
    Public IsGUIDownloadComplete As Boolean = False
    Public IsFirmwareDownloadComplete As Boolean = False


    Public WithEvents WebClientGUI As New WebClient
    Public WithEvents WebClientFirmware As New WebClient

    ''' <summary>
    ''' SerialHandler sets this back to True whenever a session ends.
    ''' </summary>
    Public bolStartMode As Boolean = True
    Public MAC As String = String.Empty
    Public ACCBias As String = String.Empty

    ''' <summary>
    ''' SerialHandler's main loop runs only while this is True and clears it when the session ends.
    ''' </summary>
    Public IsViRAConnected As Boolean = False

    '' Indicates if snapshotmode is active
    Public IsSnapshotMode As Boolean = False

    '' Indicates if it's the first connect
    Public IsViRAFirstConnect As Boolean = True

    '' Indexed from 0 to 4, 0=scope, 1...4 snapshots
    Public snapshotInfo(4) As ViRASnapshot

    '' Number of Horizontal Grid Lines (FDiagram)
    Public NUM_GRID_X As Integer = 30

    '' Number of Vertical Grid Lines (FDiagram)
    Public NUM_GRID_Y As Integer = 5

    '' The live fft frequencies from ViRA
    Public FFTFreqs(2048) As Double

    '' The live fft magnitudes from ViRA
    Public FFTMagnitudes(2048) As Integer

    '' List containing the serial data currently being read from ViRA
    Public SerialDataList As New List(Of String)

    '' Contains the magnitudes for each channel, band and bit (sample index) 
    '' Important for snapshots
    Public ChannelMagnitudes(5, 2048) As Integer
    '' same as above, but for the frequencies  
    Public ChannelFreqs(5, 2048) As Double

    '' The maximum number of fft shots we want to hold in the integrator
    Public MaxIntegratorDepth As Integer = 40

    '' Current integrator index
    Public IntegratorCount As Integer = 0

    '' The array holding the FFT magnitudes of each integration phase (sample index)
    Public IntegratorFFTMagnitudes(MaxIntegratorDepth, 2048) As Double
    '' The array holding the FFT frequencies of each integration phase (sample index)
    Public IntegratorFFTFrequencies(MaxIntegratorDepth, 2048) As Double
    '' Indicated if integrator while filled right at the beginning
    Public IsIntegratorFilled As Boolean = False

    '' Define the new line char
    Public CR As String = Environment.NewLine

    '' Define EOL char used by the ViRA module
    Public EOL As Char = Convert.ToChar(10)

    '' Holds the reference frequency for harmonic peak detection
    Public HarmonicReferenceFreq As Integer = 0

    '' The current sampled integrated RMS value 
    Public RMS As Double = 0

    ''' <summary>
    ''' AverageRMS is updated only while the system is running, and 0 counts as unset. MaxRMS keeps
    ''' the highest RMS seen.
    ''' </summary>
    Public AverageRMS As Double = 0
    Public MaxRMS As Double = 0

#End Region


#Region "Private Variables"

    '' Is set to true when thread is about to shut down
    Private ShouldThreadStop As Boolean = False

    '' Indicates if Test Mode of ViRA is active
    Private IsTestModeActive As Boolean = False

    '' Indicates if hold mode of ViRA is active
    Private IsHoldModeActive As Boolean = False

    '' Indciates if live mode of ViRA is active
    Private IsLiveModeActive As Boolean = False

    '' Indicates wether harmonic masking should be used
    Private UseHarmonicMasking As Boolean = False

    '' Defines if delayed init of GUI (form load) should be performed
    Dim UseDelayedInit As Boolean = False

    '' Indicates if the ViRA unit is a ViRA Industrial Version (re-writing ?)
    Public IsOptionUSBSet As Boolean = True
    Public IsOptionTelemetrySet As Boolean = True
    Public IsOptionBluetoothSet As Boolean = True
    Public IsOptionIndustrialSet As Boolean = True

    '' Indicates if analyzed unit is idle or moving (vibrating)
    Private IsAnalyzedSystemIdle As Boolean = True

    '' Indicated of model changed (by user or by ViRA)
    Private IsViRAModelChanged As Boolean = False

    '' True, wenn ViRA ein Kommando erfolgreich verarbeitet hat
    Private HasViRAProcessedCommands As Boolean = False

    '' The serial port connected to the ViRA module

    '' Holds the name of the COM-Port the ViRA module is connected to
    Private ViRACOMPort As String = ""

    '' Holds the analogue sensor temperature of ViRA in degree celcius
    Private unitTemperature As Double = 0

#Region "Config (configurable)"

    Private VERSION As String = ""
    Private SAMPLE_RATE As Integer = 0
    ''' <summary>
    ''' Bounds the bin search in getAppropriateSampleIndex.
    ''' </summary>
    Private FFT_SIZE As Integer = 1024
    Private APPLY_WINDOW As Boolean = False
    Private PEAK_SMOOTHING As Boolean = False
    Private strAlarmTones As String = ""
    Private intScopeMin As Integer = 0
    Private intScopeMax As Integer = 0
    Private intScopeMinFreq As Integer = 0
    Private intScopeMaxFreq As Integer = 0
    Private intScopeMinRPM As Integer = 0
    Private intScopeMaxRPM As Integer = 0

    Private dblmainLevelMax As Double = 0
    Private dblHeadLevelMax As Double = 0
    Private dblEngineLevelMax As Double = 0
    Private dblMiscLevelMax As Double = 0

    Private dblmainLevelAvg As Double = 0
    Private dblHeadLevelAvg As Double = 0
    Private dblEngineLevelAvg As Double = 0
    Private dblMiscLevelAvg As Double = 0


#End Region


#Region "Config (Constants)"

    Private intpbLevelWidth As Integer = 265

    ''' <summary>
    ''' Overwritten by each "LEV:" line in a frame.
    ''' </summary>
    Private dblmainLevel As Double = 0
    Private dblHeadLevel As Double = 0
    Private dblEngineLevel As Double = 0
    Private dblMiscLevel As Double = 0

#End Region


#End Region

#Region "Public Properties"

    '' Indicates if the value of max peak should be shown 
    Public bolShowAverage As Boolean = True
    Public bolShowPeak As Boolean = True
    Public bolShowHz As Boolean = True
    Public bolShowRpm As Boolean = True
    Public bolShowPercent As Boolean = True
    Public bolShowVir As Boolean = True
    Public bolUseHz As Boolean = True
    Public bolShowLive As Boolean = True
    Public bolSnapshotAutomatic As Boolean = False

#End Region


#Region "Private Properties"

    ''' <summary>
    ''' Filled from the same values as FFTFreqs, and used for the frequency-to-index lookup.
    ''' </summary>
    Private FFTFrequencies(2048) As Double

    ''' <summary>
    ''' Bin index within the current frame, reset at each "[FFT_START]".
    ''' </summary>
    Private intBin As Integer = 0


    ''' <summary>
    ''' Index 0 is the running peak of the current frame, and index 1 is the peak of the last
    ''' complete frame.
    ''' </summary>
    Private PeakMagnitude(2) As Integer
    Private PeakFrequency(2) As Double


    Private strConnectionState As String = ""
    Private strConnectionInfo As String = ""


    Private XAxisLabels As New List(Of Label)
    Private YAxisLabels As New List(Of Label)

    Dim lstTerminal As New List(Of String)

    ''' <summary>
    ''' Guards SerialDataList while setbaud replies are added.
    ''' </summary>
    Dim mtx As New Mutex


#End Region


#Region "ViRA Related Properties (Values) and Events"

    '' Commands waiting to be sent to ViRA
    Public SerialCommandsToSend As New List(Of String)

    Public modelId As Integer = 0
    Public modelName As String = ""
    Public mainRatio As Double = 0
    Public tailRatio As Double = 0
    Public rmsAlarm As Long = 0
    Public minHeadRPM As Long = 0
    Public minHeadRPMlast As Long = 0
    Public minHeadRPMGUI As Long = 0
    Public maxHeadRPM As Long = 0
    Public maxHeadRPMlast As Long = 0
    Public minTailRPM As Long = 0
    Public maxTailRPM As Long = 0
    Public minEngineRPM As Long = 0
    Public maxEngineRPM As Long = 0

    Public strACCScale As String = ""
    Public strGYScale As String = ""
    Public strSense As String = ""
    Public strAxis As String = ""
    Public strRPMMax As String = ""

    Public strgForceXMax As String = ""
    Public strgForceXMin As String = ""
    Public strgForceYMax As String = ""
    Public strgForceYMin As String = ""
    Public strgForceZMax As String = ""
    Public strgForceZMin As String = ""

    Public strVibHead As String = ""
    Public strVibTail As String = ""
    Public strVibEngine As String = ""
    Public strVibMisc As String = ""
    Public strVibIdle As String = ""

    Public strVibLiveHead As String = ""
    Public strVibLiveTail As String = ""
    Public strVibLiveEngine As String = ""
    Public strVibLiveMisc As String = ""

    Public strVibAvgHead As String = ""
    Public strVibAvgTail As String = ""
    Public strVibAvgEngine As String = ""
    Public strVibAvgMisc As String = ""

    Public strVibMaxHead As String = ""
    Public strVibMaxTail As String = ""
    Public strVibMaxEngine As String = ""
    Public strVibMaxMisc As String = ""

    Public strHeadRPM As String = ""
    Public strTailRPM As String = ""
    Public strMiscRPM As String = ""
    Public strEngineRPM As String = ""

    Public strRMSAlarm As String = "0"
    Public bolRMSAlert As Boolean = False
    Public strMeanValCount As String = "10"
    Public strEmulationType As String = ""
    Public strUseReload As String = ""

    Public IsHullDefineModeActive As Boolean = False
    Public IsFFTComplete As Boolean = False
    Public HasReceivedViRAResponse As Boolean = False
    Public HasToUpdateXAxisLegend As Boolean = True
    Public HasToUpdateYAxisLegend As Boolean = True

    '' Indicates if received new config from ViRA
    Public IsNewConfigFromViRA As Boolean = False

    Public MouseY As Integer = 0
    Public MouseX As Integer = 0

    Public IsShowMaxMagnitudeModeActive As Boolean = False
    Public IsAutoZoomModeActive As Boolean = True
    Public IsDiagramInterpolationActive As Boolean = True
    Public IsInitialConfigRead As Boolean = False

    Public intPeakChannel As Integer = -1

    Public IsGUILoaded As Boolean = False

    Public LastSnapshotFileName As String = ""

#End Region


#Region "Delegate"


#End Region


#End Region


#Region "Delegated Methods"


#End Region


#Region "Public Methods"

    Public Sub New()
        Dim bolInit As Boolean = True

        ' The culture is set before InitializeComponent so the form and all later number parsing
        ' on this thread use en-US formats.
        Try
            '' We keep the following lines 
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")

            ' Init the values of the form
            InitializeComponent()


        Catch ex As Exception
            MessageBox.Show("Fehler bei der Initialisierung (Culture)", "Init", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    '' Serial Wait (serial data collection program)
    Public Function serialWait(strWaitFor As String) As Boolean
        Try
            Dim strData As String = ""
            ' One 2000 ms window covers the whole wait, not each line.
            Dim dtEnd As DateTime = DateTime.Now.AddMilliseconds(2000)

            ' Only a line exactly equal to strWaitFor ends the wait. Every other line is read and
            ' dropped, so callers never see lines that came before the marker.
            While strData <> strWaitFor And DateTime.Now < dtEnd And Not ShouldThreadStop
                If SerialPortViRA.BytesToRead > 0 Then
                    ' ReadTo can block for up to ReadTimeout on a partial line. The resulting
                    ' TimeoutException is caught below and returns False.
                    strData = SerialPortViRA.ReadTo(EOL)
                End If
                System.Threading.Thread.Sleep(10)
            End While


            ' True means the loop ended before the 2000 ms deadline, whether by a matching line or
            ' by ShouldThreadStop being set.
            Return (DateTime.Now < dtEnd)
        Catch ex As Exception
            ' Any exception, including a null SerialPortViRA or a closed port, yields False.
            Return False
        End Try
    End Function


    Private Sub DelegateTestProc()
        MessageBox.Show("TEST")
    End Sub

    ''' <summary>
    ''' Runs one session: opens the port, reads the configuration, then loops sending queued
    ''' commands and reading one FFT frame per poll. It ends when IsViRAConnected is cleared,
    ''' ShouldThreadStop is set or an exception occurs.
    ''' </summary>
    Private Sub SerialHandler()

        '' Keep the current culture while processing serial port data
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        '' Store the data that was read from serial port
        Dim cmd As String = ""

        Try
            '' Open serial connection to ViRA
            SerialPortViRA = New IO.Ports.SerialPort(ViRACOMPort)

            '' Using serialport Object for secure transactioning with serial port
            Using SerialPortViRA

                strConnectionState = "Verbunden mit ViRA: " & ViRACOMPort
                SAMPLE_RATE = 0

                SerialPortViRA.Open()

                SerialPortViRA.BaudRate = 115200

                ' Every ReadTo below is bounded by these timeouts. A silent module raises
                ' TimeoutException, which ends the session through the TimeoutException handler.
                SerialPortViRA.ReadTimeout = 2000
                SerialPortViRA.WriteTimeout = 2000

                '' Clear remaining data in the serial ports (Out- and Inbuffer)
                SerialPortViRA.DiscardInBuffer()
                ' Stale bytes are discarded so they cannot be taken as the reply to "conf".
                SerialPortViRA.DiscardOutBuffer()

                ' Write sends no line terminator.
                SerialPortViRA.Write("conf")

                '' Wait till "[OK]" was received
                serialWait("[OK]")

                '' Read in the config package and transmit it to readModuleConfiguration
                While cmd <> "[CONF_END]" And (Not ShouldThreadStop)
                    ' The "[CONF_END]" line itself is also passed to readModuleConfiguration.
                    cmd = SerialPortViRA.ReadTo(EOL).Trim
                    readModuleConfiguration(cmd)
                End While

                IsNewConfigFromViRA = True
                IsInitialConfigRead = True


                ' Declare the querying variable
                Dim SerialCommandsToCheck As String = ""

                While IsViRAConnected And Not ShouldThreadStop

                    Dim FrequencyStep As Double = 0

                    ' Commands are sent and a frame is polled only when no unsolicited bytes are
                    ' waiting. Otherwise the Else branch drains and logs them first.
                    If SerialPortViRA.BytesToRead = 0 Then

                        '' Check if we have something in the buffer to send (configs)
                        While SerialCommandsToSend.Count > 0

                            ' Always the head of the queue. Each branch removes it only after its
                            ' reply has ended, so the loop never moves past a command whose
                            ' response is still arriving.
                            SerialCommandsToCheck = SerialCommandsToSend(0)

                            SerialPortViRA.Write(SerialCommandsToCheck)
                            ' The reply of the previous command must not end this command's wait.
                            cmd = ""

                            ' A "conf" command is not removed in this branch. It falls through to
                            ' the final Else below, where cmd already holds "[DONE]", so that wait
                            ' is skipped, IsNewConfigFromViRA is set again and the command is
                            ' removed there.
                            If SerialCommandsToCheck = "conf" Then


                                '' Wait till "[DONE]" was received
                                cmd = ""
                                While cmd <> "[DONE]"
                                    cmd = SerialPortViRA.ReadTo(EOL).Trim
                                    addTerminalListLine(cmd)

                                    readModuleConfiguration(cmd)
                                End While

                                IsNewConfigFromViRA = True

                            End If

                            If SerialCommandsToCheck.StartsWith("model=") Then

                                ' Keeps reading past "[DONE]" while bytes remain, so trailing
                                ' output is consumed before "conf" is sent.
                                While cmd <> "[DONE]" Or SerialPortViRA.BytesToRead > 0
                                    cmd = SerialPortViRA.ReadTo(EOL).Trim
                                    addTerminalListLine(cmd)
                                End While


                                '' Request the config
                                SerialPortViRA.Write("conf")

                                ' Removed here already, so the later Remove in the final Else
                                ' branch finds nothing and returns False.
                                SerialCommandsToSend.Remove(SerialCommandsToCheck)

                                ' Reset so the next wait does not end at once on the "[DONE]" just
                                ' read.
                                cmd = ""

                                '' Wait till "[DONE]" was received
                                While cmd <> "[DONE]"
                                    cmd = SerialPortViRA.ReadTo(EOL).Trim
                                    addTerminalListLine(cmd)

                                    readModuleConfiguration(cmd)
                                End While

                                HasViRAProcessedCommands = True
                                IsNewConfigFromViRA = True

                            End If

                            ' This If starts a separate chain from the two above, so "conf" and
                            ' "model=" commands, already handled, also reach its final Else
                            ' branch.
                            If SerialCommandsToCheck.StartsWith("getoptions") Then

                                '' Wait till [DONE] was received
                                While cmd <> "[DONE]"
                                    cmd = SerialPortViRA.ReadTo(EOL).Trim
                                    addTerminalListLine(cmd)
                                End While

                                cmd = ""
                                SerialCommandsToSend.Remove(SerialCommandsToCheck)
                                HasReceivedViRAResponse = False

                            Else
                                If SerialCommandsToCheck.StartsWith("modstat") Then

                                    ' EndsWith, so a line that has text before the "[DONE]" marker
                                    ' also ends the wait.
                                    While Not cmd.EndsWith("[DONE]")

                                        cmd = SerialPortViRA.ReadTo(EOL).Trim
                                        addTerminalListLine(cmd)
                                    End While

                                    SerialCommandsToSend.Remove(SerialCommandsToCheck)
                                    cmd = ""
                                Else
                                    If SerialCommandsToCheck.StartsWith("options") Then

                                        '' Wait till [DONE] was received

                                        While Not cmd.EndsWith("[DONE]")

                                            cmd = SerialPortViRA.ReadTo(EOL).Trim
                                            addTerminalListLine(cmd)
                                        End While

                                        SerialCommandsToSend.Remove(SerialCommandsToCheck)
                                        cmd = ""
                                        HasReceivedViRAResponse = False


                                    Else
                                        ' The setbaud reply goes to SerialDataList rather than the
                                        ' terminal and is not parsed as configuration. ReadTo is
                                        ' called without a BytesToRead check, so the 2000 ms
                                        ' ReadTimeout applies to each line.
                                        If SerialCommandsToCheck.StartsWith("setbaud") Then

                                            cmd = ""

                                            '' Wait till "[DONE]" was received
                                            While cmd <> "[DONE]"
                                                cmd = SerialPortViRA.ReadTo(EOL).Trim
                                                Try
                                                    ' mtx is held only for the Add and is released in
                                                    ' Finally.
                                                    mtx.WaitOne()
                                                    SerialDataList.Add(cmd)
                                                Catch ex As Exception

                                                Finally
                                                    mtx.ReleaseMutex()
                                                End Try
                                            End While

                                            SerialCommandsToSend.Remove(SerialCommandsToCheck)
                                            HasViRAProcessedCommands = True

                                        Else

                                            '' Wait till [DONE] was received
                                            While cmd <> "[DONE]"
                                                cmd = SerialPortViRA.ReadTo(EOL).Trim
                                                addTerminalListLine(cmd)

                                                readModuleConfiguration(cmd)

                                                ' An empty line, after Trim, ends the wait as well
                                                ' as "[DONE]".
                                                If cmd = "" Then
                                                    Exit While

                                                End If


                                            End While

                                            If SerialCommandsToCheck = "conf" Then
                                                IsNewConfigFromViRA = True
                                            End If

                                            HasViRAProcessedCommands = True
                                            SerialCommandsToSend.Remove(SerialCommandsToCheck)
                                        End If
                                    End If
                                End If
                            End If

                        End While

                        '' Before querying the state, check if one of the above commands is O.K. / fail (not found)

                        SerialPortViRA.Write("@")

                        '' Wait till [OK] was received
                        If serialWait("[OK]") = False Then

                            '' No ok was received
                            addTerminalListLine("Continue @")
                            ' Skips the 200 ms sleep at the end of the loop and starts the next
                            ' cycle at once.
                            Continue While
                        End If

                        ' cmd here is the last line read while handling queued commands, not part
                        ' of the "@" reply, because serialWait reads into its own local variable.
                        If cmd = "[Invalid License]" Then
                            IsInvalidViRALicense = True
                        End If

                        '' Now spin up the wait queue "[FFT_START]" was received (FFT start header) 
                        If serialWait("[FFT_START]") = False Then

                            '' No [FFT_START] was received - try again
                            SerialPortViRA.DiscardInBuffer()
                            ' Drops whatever part of the reply has arrived, so the next cycle
                            ' starts from an empty input buffer.
                            Continue While
                        End If

                        '' Read the first two lines (frequency step and unit temperature)
                        Try
                            ' The first value is the frequency step per bin. Bin intBin gets
                            ' (intBin + 1) * step, so a step of 12.5 gives 12.5 Hz for bin 0 and
                            ' 50 Hz for bin 3.
                            cmd = SerialPortViRA.ReadTo(EOL).Trim
                            ' CDbl parses with the thread culture set to en-US above, so the
                            ' decimal separator is a point.
                            FrequencyStep = CDbl(cmd)

                            cmd = SerialPortViRA.ReadTo(EOL).Trim
                            unitTemperature = CDbl(cmd)

                        Catch ex As Exception
                            ' Rethrown as a plain Exception, so a timeout on these two lines is
                            ' reported by the general handler, not the TimeoutException one.
                            Throw (New Exception(ex.Message))
                        End Try


                        ' The peak and bin index restart for every frame.
                        PeakFrequency(0) = 0
                        PeakMagnitude(0) = 0
                        intBin = 0

                        Dim iCounter As Integer = 0
                        ' Captured once per frame, so changing hold mode during a frame cannot
                        ' split it. In hold mode the frame is still read up to "[FFT_END]" but
                        ' nothing is stored.
                        Dim holdModeActive = IsHoldModeActive


                        '' Wait for next header packet - for FFT_DATAs
                        While cmd <> "[FFT_END]"
                            cmd = SerialPortViRA.ReadTo(EOL).Trim


                            If cmd.StartsWith("=") Then
                            Else
                                If holdModeActive = True Then
                                    Continue While
                                Else
                                    If Not cmd.Contains(":") Or cmd.StartsWith(":") Then
                                        If cmd.StartsWith("F:") Then
                                            cmd = cmd.Replace("F:", "F")
                                        End If

                                        If cmd.StartsWith(":") Then

                                            ' Replace removes every colon in the line, not only
                                            ' the leading one.
                                            cmd = cmd.Replace(":", "")
                                        End If

                                        ' "[FFT_END]" has no colon, so it arrives in this branch
                                        ' too. The loop condition is only tested after it has been
                                        ' handled here.
                                        If cmd <> "[FFT_END]" Then
                                            '' FFT Data was found - read and populate it

                                            ' the position in the array always corresponds to the bit 
                                            ' so we don't need to read it from the received data
                                            FFTFrequencies(intBin) = (intBin + 1) * FrequencyStep

                                            '' Write into our freq array 
                                            FFTFreqs(intBin) = (intBin + 1) * FrequencyStep
                                            '' Write into the magnitude array
                                            FFTMagnitudes(intBin) = Convert.ToInt32(cmd)

                                            '' Write into the integrator
                                            IntegratorFFTMagnitudes(IntegratorCount, intBin) = FFTMagnitudes(intBin)
                                            IntegratorFFTFrequencies(IntegratorCount, intBin) = FFTFreqs(intBin)

                                            '' Let's check if integrator should be used or not
                                            If UseIntegrator = False Then
                                                ' With UseIntegrator False, the peak comes from the
                                                ' current frame alone. Otherwise it is the largest
                                                ' value for this bin across integrator rows 0 to
                                                ' IntegratorCount. Rows above IntegratorCount are
                                                ' not checked, even once the integrator has wrapped.
                                                If PeakMagnitude(0) < FFTMagnitudes(intBin) Then
                                                    PeakMagnitude(0) = FFTMagnitudes(intBin)
                                                    PeakFrequency(0) = FFTFrequencies(intBin)
                                                End If


                                            Else
                                                '' Get the max peak from the local integration
                                                For i As Integer = 0 To IntegratorCount
                                                    If PeakMagnitude(0) < IntegratorFFTMagnitudes(i, intBin) Then
                                                        PeakMagnitude(0) = CInt(IntegratorFFTMagnitudes(i, intBin))
                                                        PeakFrequency(0) = IntegratorFFTFrequencies(i, intBin)
                                                    End If

                                                Next

                                            End If

                                            '' Write into the magnitude array for snapshot reasons
                                            ChannelMagnitudes(0, intBin) = FFTMagnitudes(intBin)

                                            intBin += 1

                                        End If

                                    Else

                                        If cmd.StartsWith("LEV:") Then

                                            cmd = cmd.Substring(cmd.IndexOf(":") + 1)
                                            ' The string is converted to Double implicitly, using
                                            ' the en-US culture. A payload with fewer than four
                                            ' "/" fields throws IndexOutOfRangeException, which
                                            ' ends the session through the general handler.
                                            dblmainLevel = cmd.Split("/")(0)
                                            dblHeadLevel = cmd.Split("/")(1)
                                            dblEngineLevel = cmd.Split("/")(2)
                                            dblMiscLevel = cmd.Split("/")(3)

                                        End If

                                        ' "VIBAVG:" and "VIBMAX:" do not match "VIB:" because
                                        ' their fourth character differs. Each matching block cuts
                                        ' cmd down to its payload, so the later StartsWith tests
                                        ' no longer match it.
                                        If cmd.StartsWith("VIB:") Then
                                            cmd = cmd.Substring(cmd.IndexOf(":") + 1)
                                            strVibLiveHead = cmd.Split("/")(0)
                                            strVibLiveTail = cmd.Split("/")(1)
                                            strVibLiveEngine = cmd.Split("/")(2)
                                            strVibLiveMisc = cmd.Split("/")(3)
                                        End If
                                        If cmd.StartsWith("VIBAVG:") Then
                                            cmd = cmd.Substring(cmd.IndexOf(":") + 1)
                                            strVibAvgHead = cmd.Split("/")(0)
                                            strVibAvgTail = cmd.Split("/")(1)
                                            strVibAvgEngine = cmd.Split("/")(2)
                                            strVibAvgMisc = cmd.Split("/")(3)
                                        End If
                                        If cmd.StartsWith("VIBMAX:") Then
                                            cmd = cmd.Substring(cmd.IndexOf(":") + 1)
                                            strVibMaxHead = cmd.Split("/")(0)
                                            strVibMaxTail = cmd.Split("/")(1)
                                            strVibMaxEngine = cmd.Split("/")(2)
                                            strVibMaxMisc = cmd.Split("/")(3)
                                        End If

                                        ' The prefix includes the space, so "RPM:" without a space
                                        ' is ignored.
                                        If cmd.StartsWith("RPM: ") Then
                                            ' The Substring keeps the space after the colon, so
                                            ' strHeadRPM starts with it.
                                            cmd = cmd.Substring(cmd.IndexOf(":") + 1)
                                            strHeadRPM = cmd.Split("/")(0)
                                            strTailRPM = cmd.Split("/")(1)
                                            strEngineRPM = cmd.Split("/")(2)
                                            strMiscRPM = cmd.Split("/")(3)
                                        End If

                                        If cmd.StartsWith("RUN:") Then
                                            ' Idle whenever the line contains "NO" in any case.
                                            IsAnalyzedSystemIdle = cmd.ToUpper.Contains("NO")
                                        End If

                                        ' The payload is X/Y/Z. The "[mg]" suffix follows Z, so it
                                        ' is stripped only from the Z values.
                                        If cmd.StartsWith("MAX_GFORCE_LST:") Then
                                            strgForceXMax = cmd.Split(":")(1).Split("/")(0)
                                        End If

                                        If cmd.StartsWith("MIN_GFORCE_LST:") Then
                                            strgForceXMin = cmd.Split(":")(1).Split("/")(0)
                                        End If

                                        If cmd.StartsWith("MAX_GFORCE_LST:") Then
                                            strgForceYMax = cmd.Split(":")(1).Split("/")(1)
                                        End If

                                        If cmd.StartsWith("MIN_GFORCE_LST:") Then
                                            strgForceYMin = cmd.Split(":")(1).Split("/")(1)
                                        End If

                                        If cmd.StartsWith("MAX_GFORCE_LST:") Then
                                            strgForceZMax = cmd.Split(":")(1).Split("/")(2).Replace("[mg]", "")
                                        End If

                                        If cmd.StartsWith("MIN_GFORCE_LST:") Then
                                            strgForceZMin = cmd.Split(":")(1).Split("/")(2).Replace("[mg]", "")
                                        End If

                                        If cmd.StartsWith("RMSALERT:") Then
                                            ' Implicit string-to-Boolean conversion accepts
                                            ' "True", "False" or a numeric string. Any other text
                                            ' throws InvalidCastException and ends the session.
                                            bolRMSAlert = cmd.Split(":")(1)
                                        End If

                                        If cmd.StartsWith("RMS:") Then
                                            ' The module sends hundredths, so "1234" gives 12.34.
                                            RMS = CDbl(cmd.Split(":")(1)) / 100

                                            ' The average only moves while the analyzed system is
                                            ' running. MaxRMS below is updated whether idle or
                                            ' not.
                                            If Not IsAnalyzedSystemIdle Then

                                                If Not AverageRMS = 0 Then
                                                    ' Running pairwise mean that weights the newest
                                                    ' value by one half: an average of 10 and a new
                                                    ' value of 20 give 15. Zero is taken to mean not yet
                                                    ' set.
                                                    AverageRMS = (AverageRMS + RMS) / 2
                                                Else
                                                    AverageRMS = RMS
                                                End If

                                            End If

                                            If RMS > MaxRMS Then
                                                MaxRMS = RMS
                                            End If
                                        End If


                                    End If
                                End If
                            End If

                        End While

                        HasSomethingChanged = True
                        ' Wraps at MaxIntegratorDepth, so with 40 the rows used are 0 to 39.
                        ' IsIntegratorFilled becomes True on the first wrap and stays True.
                        IntegratorCount += 1

                        If IntegratorCount = MaxIntegratorDepth Then
                            IntegratorCount = 0
                            IsIntegratorFilled = True
                        End If

                        IsFFTComplete = True

                        cmd = ""

                        ' Index 1 holds the peak of the last complete frame. Index 0 is the
                        ' working value and is reset when the next frame starts.
                        PeakFrequency(1) = PeakFrequency(0)
                        PeakMagnitude(1) = PeakMagnitude(0)

                        System.Threading.Thread.Sleep(5)
                    Else

                        '' Something went wrong - let's clean up first 

                        While SerialPortViRA.BytesToRead > 0

                            ' The drained lines go to the terminal, then any partial line left in
                            ' the buffer is dropped.
                            Try
                                cmd = SerialPortViRA.ReadTo(EOL).Trim
                            Catch ex As TimeoutException
                                Exit While
                            End Try
                            addTerminalListLine(cmd)

                        End While

                        SerialPortViRA.DiscardInBuffer()
                    End If

                    System.Threading.Thread.Sleep(200)

                End While

            End Using


        Catch ex As UnauthorizedAccessException
            ' Raised when the port cannot be opened, for example because another process already
            ' holds it.
            Dim sb As New Text.StringBuilder
            With sb
                .AppendLine("Die Verbindung ViRA konnte nicht hergestellt werden.")
                .AppendLine("")
                .AppendLine("1. Prüfen Sie den Anschluss von ViRA an den Computer")
                .AppendLine("2. Prüfen Sie die Stromversorgung von ViRA")
                .AppendLine("3. Prüfen Sie ob eine weitere Instanz von ViRA GUI bereits mit dem Modul verbunden ist")
                .AppendLine("4. Verbinden Sie ViRA erneut mit dem Computer und starten Sie die Verbindung erneut")
                .AppendLine("Fehlermeldung:")
                .AppendLine(ex.Message)
            End With

            MessageBox.Show(sb.ToString, "Verbindungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As TimeoutException
            Dim sb As New Text.StringBuilder
            With sb
                .AppendLine("Keine Antwort vom ViRA Modul")
                .AppendLine("")
                .AppendLine("1. Prüfen Sie den Anschluss von ViRA an den Computer (Automatische COM-Port Suche")
                .AppendLine("2. Prüfen Sie die Stromversorgung von ViRA")
                .AppendLine("3. Verbinden Sie ViRA erneut mit dem Computer und starten Sie die Verbindung erneut")
                .AppendLine("")
                .AppendLine("Fehlermeldung:")
                .AppendLine(ex.Message)
            End With

            MessageBox.Show(sb.ToString, "Verbindungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception
            Dim sb As New Text.StringBuilder
            With sb
                .AppendLine("Die Verbindung zu ViRA wurde unterbrochen.")
                .AppendLine("")
                .AppendLine("1. Prüfen Sie den Anschluss von ViRA an den Computer (Automatische COM-Port Suche")
                .AppendLine("2. Prüfen Sie die Stromversorgung von ViRA")
                .AppendLine("3. Verbinden Sie ViRA erneut mit dem Computer und starten Sie die Verbindung erneut")
                .AppendLine("")
                .AppendLine("Fehlermeldung:")
                .AppendLine(ex.Message)
            End With

            MessageBox.Show(sb.ToString, "Verbindungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)


        Finally
            ' The inner Try keeps a failing Close or a null SerialPortViRA from escaping Finally,
            ' so the state flags below are always reset.
            Try
                If SerialPortViRA.IsOpen Then
                    SerialPortViRA.Close()
                End If
            Catch ex As Exception

            End Try

            '' Set state
            IsViRAConnected = False
            bolStartMode = True

        End Try

    End Sub


    '' Input = desired frequency in Hz -> Output = best approximate index for array
    Public Function getAppropriateSampleIndex(intFrequency As Integer) As Integer

        ' Guards against a zero FFT_SIZE, since FFT_SIZE - 1 is indexed below.
        If FFT_SIZE = 0 Then Return 0

        ' Only the first FFT_SIZE bins are searched. Before the first frame every frequency is 0,
        ' so no bin exceeds the request and the loop falls through.
        For i As Integer = 0 To FFT_SIZE - 1
            If FFTFrequencies(i) > intFrequency Then
                ' The nearer of this bin and the one below it. With a step of 10 and a request
                ' of 26, the first bin above 26 is index 2 (30 Hz), which is returned; a request
                ' of 24 returns index 1 (20 Hz). A tie gives the lower bin.
                If i = 0 OrElse Math.Abs(FFTFrequencies(i) - intFrequency) < Math.Abs(FFTFrequencies(i - 1) - intFrequency) Then
                    Return i
                Else
                    Return i - 1
                End If
            End If
        Next
        Return FFT_SIZE - 1
    End Function



#End Region

End Class
