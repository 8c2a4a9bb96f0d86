' Handles the module's startup configuration, the firmware flashing flow, snapshot files,
' automatic snapshots and the software update download for the main form. readModuleConfiguration
' is fed one serial line at a time and fills form-level fields that the snapshot writer and the
' rest of the form read later. A firmware update runs in a fixed order: check that the file is
' readable, drop the live connection, find the module's port, start the loader, run the
' post-compile step, reboot the module, then wait for its port to vanish and come back. The
' software update downloads two files in parallel and raises DownloadFileCompleted only after both
' have arrived.
Imports System.Threading
Imports System.Text
Imports System.IO
Imports System.Globalization
Imports System.Media


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'if ViRA is connected to COM Port.

    'ViRA Module Settings from EEPROM

    'Model Configuration Settings

    ''' <summary>
    ''' Reads the ViRA modules configuration (settings) at startup.
    ''' Only called once after successful connection via COM Port
    ''' </summary>
    ''' <param name="serialData"> A single line read from ViRA module</param>
    ''' <remarks></remarks>
    Private Sub readModuleConfiguration(ByVal serialData As String)

        ' Every prefix check below runs on its own, so one line can set several fields. A short or
        ' malformed value throws IndexOutOfRange, and the empty Catch swallows it. Fields already
        ' set earlier in the same call keep their new values.
        Try

            ' The value holds four "/"-separated flags, and an option counts as set only when its
            ' flag is exactly "0". For example, "LIC=0/1/0/0" sets USB, Bluetooth and Industrial,
            ' but not Telemetry. With only two parts, USB and Telemetry are set and the third
            ' index throws.
            If serialData.StartsWith("LIC=") Then
                ' Split("=")(1) takes only the text between the first and second "=". A value that
                ' itself contains "=" is therefore cut short here and in every branch below.
                IsOptionUSBSet = (serialData.Split("=")(1).Split("/")(0) = "0")
                IsOptionTelemetrySet = (serialData.Split("=")(1).Split("/")(1) = "0")
                IsOptionBluetoothSet = (serialData.Split("=")(1).Split("/")(2) = "0")
                IsOptionIndustrialSet = (serialData.Split("=")(1).Split("/")(3) = "0")
            End If

            'Preferences
            If serialData.StartsWith("ViRA_VERSION") Then
                ' The ViRA_VERSION, SAMPLE_RATE_HZ, TEST_MODE, APPLY_WINDOW, PEAK_SMOOTHING and
                ' HOLD_MODE checks have no "=" in their prefix, so longer keys that start with the
                ' same text also match.
                VERSION = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("SAMPLE_RATE_HZ") Then
                SAMPLE_RATE = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("TEST_MODE") Then
                IsTestModeActive = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("APPLY_WINDOW") Then
                APPLY_WINDOW = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("PEAK_SMOOTHING") Then
                PEAK_SMOOTHING = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("HOLD_MODE") Then
                IsHoldModeActive = serialData.Split("=")(1)
            End If

            'Model Configuration
            If serialData.StartsWith("MODEL=") Then
                ' The "=" in "MODEL=" keeps "MODEL_NAME=" lines out of this branch, because the
                ' character after MODEL is "_" there.
                modelId = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("MODEL_NAME=") Then
                modelName = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("MAIN_RATIO=") Then
                mainRatio = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("TAIL_RATIO=") Then
                tailRatio = serialData.Split("=")(1)
            End If


            ' The range value is "min-max". For example, "HEAD_RANGE=1000-2500" gives minHeadRPM
            ' "1000" and maxHeadRPM "2500". Without a "-", the min is still set and the max lookup
            ' throws.
            If serialData.StartsWith("HEAD_RANGE=") Then
                minHeadRPM = serialData.Split("=")(1).Split("-")(0)
            End If
            ' The max is read in a separate check, so a missing "-" leaves the min from the
            ' previous check in place.
            If serialData.StartsWith("HEAD_RANGE=") Then
                maxHeadRPM = serialData.Split("=")(1).Split("-")(1)
            End If

            If serialData.StartsWith("TAIL_RANGE=") Then
                minTailRPM = serialData.Split("=")(1).Split("-")(0)
            End If
            If serialData.StartsWith("TAIL_RANGE=") Then
                maxTailRPM = serialData.Split("=")(1).Split("-")(1)
            End If

            If serialData.StartsWith("ENGINE_RANGE=") Then
                minEngineRPM = serialData.Split("=")(1).Split("-")(0)
            End If
            If serialData.StartsWith("ENGINE_RANGE=") Then
                maxEngineRPM = serialData.Split("=")(1).Split("-")(1)
            End If

            'Sensor Settings
            If serialData.StartsWith("ACC_SCALE=") Then
                ' The sensor scales, RPM_MAX, ALARM, SENS and USE_AXIS values are kept as raw
                ' strings here, with no conversion.
                strACCScale = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("GY_SCALE=") Then
                strGYScale = serialData.Split("=")(1)
            End If
            'Alarm configuration
            If serialData.StartsWith("RPM_MAX=") Then
                strRPMMax = serialData.Split("=")(1)
            End If

            If serialData.StartsWith("ALARM=") Then
                strAlarmTones = serialData.Split("=")(1)
            End If

            If serialData.StartsWith("SENS=") Then
                strSense = serialData.Split("=")(1)
            End If
            If serialData.StartsWith("USE_AXIS=") Then
                strAxis = serialData.Split("=")(1)
            End If

            ' The vibration level keys split on ">" rather than "=", so the level is everything
            ' after the first ">".
            If serialData.StartsWith("HEADLEV>") Then
                strVibHead = serialData.Split(">")(1)
            End If
            If serialData.StartsWith("TAILLEV>") Then
                strVibTail = serialData.Split(">")(1)
            End If
            If serialData.StartsWith("ENGINELEV>") Then
                strVibEngine = serialData.Split(">")(1)
            End If

            ' MISCLEV also splits on ">", but its prefix has no ">", so any key starting with
            ' MISCLEV matches.
            If serialData.StartsWith("MISCLEV") Then
                strVibMisc = serialData.Split(">")(1)
            End If
            ' IDLELEV splits on "<", unlike the other level keys, so its value is the text after
            ' the first "<".
            If serialData.StartsWith("IDLELEV") Then
                strVibIdle = serialData.Split("<")(1)
            End If

            ' The prefix "MEAN" has no "=", so any key that begins with MEAN lands here.
            If serialData.StartsWith("MEAN") Then
                strMeanValCount = serialData.Split("=")(1)
            End If
            ' "rmsALARM" is compared case-sensitively, because String.StartsWith with no
            ' comparison argument uses the current culture and is case-sensitive.
            If serialData.StartsWith("rmsALARM") Then
                strRMSAlarm = serialData.Split("=")(1)
            End If

            ' The EMU and USE_RELOAD values are kept as raw text in string fields.
            If serialData.StartsWith("EMU=") Then
                strEmulationType = serialData.Split("=")(1)
            End If

            If serialData.StartsWith("USE_RELOAD=") Then
                strUseReload = serialData.Split("=")(1)
            End If

            ' UseDelayedInit receives the raw text after "=" directly.
            If serialData.StartsWith("USE_DI=") Then
                UseDelayedInit = serialData.Split("=")(1)
            End If

            'MAX/MIN GForce Values
            If serialData.StartsWith("MAX_GFORCE_LST=") Then
                ' MAX_GFORCE_LST and MIN_GFORCE_LST hold X/Y/Z separated by "/". For example,
                ' "MAX_GFORCE_LST=12/-3/1010[mg]" gives X "12", Y "-3" and Z "1010".
                strgForceXMax = serialData.Split("=")(1).Split("/")(0)
            End If
            If serialData.StartsWith("MIN_GFORCE_LST=") Then
                strgForceXMin = serialData.Split("=")(1).Split("/")(0)
            End If

            ' The Y values come from index 1 of the same "/" split. With only one part, this
            ' throws after X has already been set.
            If serialData.StartsWith("MAX_GFORCE_LST=") Then
                strgForceYMax = serialData.Split("=")(1).Split("/")(1)
            End If
            If serialData.StartsWith("MIN_GFORCE_LST=") Then
                strgForceYMin = serialData.Split("=")(1).Split("/")(1)
            End If

            ' Only the Z part carries the "[mg]" unit suffix, so it alone is stripped before
            ' storing.
            If serialData.StartsWith("MAX_GFORCE_LST=") Then
                strgForceZMax = serialData.Split("=")(1).Split("/")(2).Replace("[mg]", "")
            End If
            If serialData.StartsWith("MIN_GFORCE_LST=") Then
                strgForceZMin = serialData.Split("=")(1).Split("/")(2).Replace("[mg]", "")
            End If


        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The chosen path goes into the text box even when the read test below fails. Its TextChanged
    ''' handler then enables the update button.
    ''' </summary>
    Private Sub btnFirmwareFileBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnFirmwareFileBrowse.Click

        Dim FileBrowserDialog As New OpenFileDialog

        ' The filter offers only *.hex files under the firmware label.
        FileBrowserDialog.Filter = "ViRA Firmware File|*.hex"

        If FileBrowserDialog.ShowDialog = DialogResult.OK Then

            txbFirmwareFile.Text = FileBrowserDialog.FileName

            Try
                ' The read result is discarded; the call only tests that the file can be opened
                ' and read.
                File.ReadAllLines(FileBrowserDialog.FileName)
            Catch ex As Exception
                MessageBox.Show("Auf die Datei '" & CR & FileBrowserDialog.FileName & "' kann nicht zugegriffen werden." &
                                "Bitte kopieren Sie die Datei für das Update an einen anderen Speicherort (z.B. Desktop)!", "Firmware Auswahl",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' When Firmware Update button is clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFirmwareUpdate_Click(sender As Object, e As EventArgs) Handles btnFirmwareUpdate.Click


        ' newPort gets no other value in this method. The port checks after the reboot compare
        ' against whatever probeCOMPorts leaves in it.
        Dim newPort As String
        Dim strCaption As String = "ViRA Firmware Update"

        Try

            'Disconnect if connected
            Dim IsViRAModuleFound As Boolean

            Dim FlasherProcess As Diagnostics.Process

            Dim FlashTimeout As Date

            Dim niceFlashMessages As StringBuilder

            'Exception checks
            Dim strFirmwareFileLine = ""
            ' Each Exit Sub inside this Try still runs the outer Finally. That Finally closes and
            ' clears the progress form even though it has not been shown yet.
            Try
                ' This is an access check only. strFirmwareFileLine ends up holding just the
                ' last line.
                For Each Line As String In File.ReadAllLines(txbFirmwareFile.Text)
                    strFirmwareFileLine = Line
                Next
            Catch loAccessDeniedException As UnauthorizedAccessException
                MessageBox.Show("Fehler beim Zugriff auf Firmware Update Datei: " & CR &
                                "Zugriff verweigert." & CR &
                                "Bitte kopieren Sie die Datei an einen anderen Speicherort",
                                strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Catch ioFileNoFoundException As FileNotFoundException
                MessageBox.Show("Fehler beim Zugriff auf Firmware Update Datei: " & CR &
                                "Datei nicht gefunden." & CR &
                                "Bitte wählen Sie die Firmware Update Datei aus!",
                                strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Catch ex As Exception
                MessageBox.Show("Fehler beim Zugriff auf Firmware Update Datei: " & CR &
                                "Fehlermeldung:" & ex.Message,
                                strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            ' The progress form is a shared instance. Each step adds a line to its list, and
            ' DoEvents lets the list repaint while this handler keeps the UI thread.
            firmwareUpdate.Show()
            firmwareUpdate.Text = "Firmware Update"
            firmwareUpdate.lbInfo.Items.Add("Starte ViRA Update")
            Application.DoEvents()
            'now try to disconnect
            If IsViRAConnected Then
                firmwareUpdate.lbInfo.Items.Add("Beende laufende Verbindung")
                Application.DoEvents()
                ' Disconnecting reuses the start button's handler, which acts as a toggle while
                ' connected. The 500 ms pause gives the port time to be released before probing.
                btnStart_Click(Me, Nothing) 'disconnect
                Thread.Sleep(500)
            End If

            'Now check for COM Ports for attached ViRA modules

            IsViRAModuleFound = False

            firmwareUpdate.lbInfo.Items.Add("Prüfe Kommunikation")
            Application.DoEvents()
            ' Probing runs after the disconnect, so the port just released can be found again.
            IsViRAModuleFound = probeCOMPorts(newPort)


            If Not IsViRAModuleFound Then
                'MessageBox
                MessageBox.Show("ViRA Modul wurde nicht gefunden!", strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Start Firmware Update

            My.Computer.FileSystem.CurrentDirectory = Application.StartupPath

            'umbedingt nach dem Start bewegen
            FlasherProcess = New Diagnostics.Process
            ' The loader is started by bare name after the current directory is set to the program
            ' folder. This process is not tracked further, and a process named "teensy" is killed
            ' by name later.
            With FlasherProcess
                .StartInfo.UseShellExecute = False
                .StartInfo.FileName = "teensy"
                .StartInfo.CreateNoWindow = True
                .Start()
            End With

            'Check if previous compile was done and is correct
            sendViRAcommand("checkft")

            ' The post-compile step receives the firmware file name without its extension, its
            ' folder and the program folder as quoted arguments.
            Dim FlasherCompileProcess As Diagnostics.Process
            FlasherCompileProcess = New Diagnostics.Process
            With FlasherCompileProcess
                .StartInfo.UseShellExecute = False
                .StartInfo.FileName = "teensy_post_compile"
                .StartInfo.CreateNoWindow = True
                .StartInfo.Arguments = "-file=""" & Path.GetFileNameWithoutExtension(txbFirmwareFile.Text) & """ -path=""" & Path.GetDirectoryName(txbFirmwareFile.Text) & """ -tools=""" & Application.StartupPath & """"
                .Start()

            End With
            'Wait  for now (until finished aso)
            Do Until FlasherCompileProcess.HasExited
                ' The 25 ms poll with DoEvents keeps the window responsive while waiting. There is
                ' no timeout, so a hung post-compile step blocks here.
                Application.DoEvents()
                Thread.Sleep(25)
            Loop

            ' A nonzero exit code, such as for an invalid firmware file, ends the update.
            If FlasherCompileProcess.ExitCode = 0 Then
                firmwareUpdate.lbInfo.Items.Add("Flashvorgang intialisiert")
                Application.DoEvents()
            Else
                MessageBox.Show("ViRA Update Vorgang konnte nicht durchgeführt werden!", strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            'Now do the reboot
            Dim ViRAReboot As New Diagnostics.Process
            ' The reboot tool is not waited for until after the port checks. Its exit is awaited
            ' only at the end of a successful update.
            With ViRAReboot
                .StartInfo.UseShellExecute = False
                .StartInfo.FileName = "teensy_reboot"
                .StartInfo.CreateNoWindow = True
                .Start()
                firmwareUpdate.lbInfo.Items.Add("Flashvorgang wird gestartet")
                Application.DoEvents()
            End With

            ' Focusing the main form and then raising the progress form keeps the progress window
            ' in front after the helper processes start.
            Me.Focus()
            firmwareUpdate.BringToFront()


            Thread.Sleep(250)

            ' The first 10 s window waits for the module's port to disappear. During this phase,
            ' found = True means the port is no longer listed.
            FlashTimeout = Date.Now.AddMilliseconds(10000)
            Dim found As Boolean = False

            ' This loop has no sleep, so it polls the port list as fast as DoEvents allows until
            ' the port vanishes or 10 s pass.
            Do While Date.Compare(Date.Now, FlashTimeout) < 0 And Not found 'We have Timeout value of ms
                'Dont close the ViRA Firmware Uploader in here
                found = True

                ' found is assumed True and reset to False if newPort is still in the list. For
                ' example, a list {"COM3", "COM7"} with newPort "COM7" keeps the loop going.
                For Each newViRAPortName As String In getPortNamesSafe()
                    If newViRAPortName = newPort Then
                        found = False 'No Success at all
                    End If
                Next

                ' A vanished port means the module has left normal mode for flashing.
                If found Then
                    firmwareUpdate.lbInfo.Items.Add("ViRA COM Port abgemeldet")
                    Application.DoEvents()
                    Exit Do
                End If

                Application.DoEvents()
            Loop



            ' If the port never vanished within 10 s, the else branch reports failure and the
            ' reboot tool is not awaited.
            If found Then
                firmwareUpdate.lbInfo.Items.Add("Flashvorgang läuft")
                Application.DoEvents()
                'wait for success
                FlashTimeout = Date.Now.AddMilliseconds(10000)
                ' In the second 10 s window the meaning flips: found stays True while the port is
                ' absent and is set False when it reappears.
                Do While Date.Compare(Date.Now, FlashTimeout) < 0 And found
                    'Now wait for ViRA 
                    'Dont close the ViRA Firmware Uploader in here
                    For Each newViRAPortName As String In getPortNamesSafe()
                        ' A reappeared port means the module has rebooted. GoTo leaves both the
                        ' For Each and the Do loop at once.
                        If newViRAPortName = newPort Then
                            found = False 'No Success at all
                            firmwareUpdate.lbInfo.Items.Add("ViRA COM Port angemeldet")
                            Application.DoEvents()
                            GoTo RebootOK
                        End If
                    Next

                    Thread.Sleep(20)
                    Application.DoEvents()
                Loop
' This label is also reached when the Do loop simply times out. In that case found is still True.
RebootOK:
                ' If the 10 s run out, found stays True and the update ends as failed.
                If Not found Then
                    firmwareUpdate.lbInfo.Items.Add("ViRA Bootvorgang")
                    Application.DoEvents()
                    'We have booted, continue with teensy_reboot pocess
                    'And close
                    Dim FlasherProcess2 As Diagnostics.Process = Nothing

                    ' boolStillRunning keeps FlasherProcess2 from being used when no loader
                    ' process was found.
                    Dim boolStillRunning = False

                    ' The name match is case-insensitive and takes the loader alone, not
                    ' teensy_reboot or teensy_post_compile. Exit For leaves the first match in
                    ' FlasherProcess2, and only that one is killed.
                    For Each FlasherProcess2 In Diagnostics.Process.GetProcesses()
                        If FlasherProcess2.ProcessName.ToLower = "teensy" Then
                            boolStillRunning = True
                            Exit For
                        End If
                    Next

                    ' Only a process found by the name loop is killed. Without a match, nothing is
                    ' ended.
                    If boolStillRunning Then
                        FlasherProcess2.Kill() ' Flasher Process 2 beenden
                    End If

                Else
                    MessageBox.Show("ViRA Update Vorgang konnte nicht durchgeführt werden!", strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

            Else
                MessageBox.Show("ViRA Update Vorgang konnte nicht durchgeführt werden!", strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The 200 ms sleep has no DoEvents and no timeout, so the window stays frozen until
            ' the reboot tool exits.
            Do While Not ViRAReboot.HasExited
                Thread.Sleep(200)
            Loop
            'Assume we have a ViRA on "newPort" now

            Me.Focus()
            firmwareUpdate.BringToFront()

            ' The success message is built in a StringBuilder and holds one line.
            niceFlashMessages = New StringBuilder
            With niceFlashMessages
                .AppendLine("Firmware Update wurde erfolgreich durchgeführt!")
            End With

            Me.BringToFront()
            MessageBox.Show(niceFlashMessages.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' TopMost is cleared before the error box so the box is not hidden behind the main
            ' form. Finally clears it again on every path.
            Me.TopMost = False
            MessageBox.Show("Firmware Update fehlgeschlagen: " & Environment.NewLine & ex.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every exit, including early Exit Sub. It always closes the progress
            ' form, empties its list and re-enables the main form with the default cursor.
            firmwareUpdate.Close()
            firmwareUpdate.lbInfo.Items.Clear()
            Me.Cursor = Cursors.Default
            Me.Enabled = True
            Me.TopMost = False
        End Try

    End Sub

    Private Sub btnBrowseSnapshotDirectory_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowseSnapshotDirectory.Click

        SelectSnapShotDirectory()

    End Sub

    ''' <summary>
    ''' The pixel position is scaled linearly against the diagram width. For example, x = 150,
    ''' intScopeMaxFreq = 500 and width 300 give 250.
    ''' </summary>
    Public Function DiagXValueToFrequency(ByVal x As Integer) As Double
        'Get (maximum) frequency value of a x pixel position in Graph

        Return (x * intScopeMaxFreq) / pbDiagram.Width

    End Function

    ''' <summary>
    ''' This is the inverse of DiagXValueToFrequency. For example, freq 250, width 300 and
    ''' intScopeMaxFreq 500 give 150.
    ''' </summary>
    Public Function Frequency2DiagXValue(ByVal freq As Double) As Integer
        'Get x-pixel value of a frequency
        If intScopeMaxFreq <> 0 Then
            ' CInt rounds half values to the nearest even integer.
            Return CInt(freq * pbDiagram.Width / intScopeMaxFreq)
        Else
            Return 0
        End If

    End Function


    ''' <summary>
    ''' The dialog opens at the current snapshot directory when it exists, and otherwise at the
    ''' user's Documents folder.
    ''' </summary>
    Private Sub SelectSnapShotDirectory()
        Dim FolderBrowseDialog As New FolderBrowserDialog
        If Directory.Exists(txbSnapshotDirectory.Text) Then
            FolderBrowseDialog.SelectedPath = txbSnapshotDirectory.Text
        Else
            FolderBrowseDialog.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If

        If FolderBrowseDialog.ShowDialog = DialogResult.OK Then
            txbSnapshotDirectory.Text = FolderBrowseDialog.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Each cancel path sets boolEnableAutomatic, so Finally switches automatic snapshots off.
    ''' Declining the overwrite question exits without setting it and leaves automatic mode
    ''' unchanged.
    ''' </summary>
    Private Sub btnSnapshotSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSnapshotSave.Click

        Dim boolEnableAutomatic As Boolean = False
        Dim strMessageCaption As String = "Snapshot Erstellung"

        Try
            Dim strFFTDataLines As Collections.ArrayList
            Dim i As Integer

            'input checking
            Dim strFileName As String
            Dim intIterator As Integer
            strFFTDataLines = New Collections.ArrayList

            'Fetch FFT Data from Device
            For i = 0 To FFT_SIZE - 1 Step 1
                ' Each line is "0;frequency;magnitude", with the RAW column always 0. Numbers use
                ' the current culture's ToString.
                strFFTDataLines.Add("0;" & FFTFrequencies(i).ToString & ";" & FFTMagnitudes(i).ToString)
            Next

            ' A loaded snapshot that is not showing live data must not be saved again, so saving
            ' stops here.
            If IsSnapshotMode And Not bolShowLive Then
                'We can not change the loaded file! -> Cancel
                MessageBox.Show("Es sind aussschließlich bereits gespeicherte Analyse geladen!", strMessageCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                boolEnableAutomatic = True 'Automatic enabling in any case
                Exit Sub
            End If

            'Input validation
            If txbSnapshotDirectory.Text = "" Then
                ' Answering Yes stores a path with the %ModelName% placeholder. A directory is
                ' then created per model name when the snapshot is saved.
                If MessageBox.Show("Es wurde kein Snapshot-Verzeichnis angegeben." &
                                   "Soll der aktuelle Modellname '" &
                                   My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & modelName & "' als Verzeichnisname verwendet werden?",
                                   strMessageCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' The placeholder stays in the text box and is replaced by the model name
                    ' where the directory is checked and the file name is built.
                    txbSnapshotDirectory.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & "%ModelName%"
                Else
                    boolEnableAutomatic = True 'Automatic enabling in any case
                    Exit Sub
                End If
            End If

            ' Choosing the model name stores the placeholder, not the name itself. The name is
            ' resolved when the file name and the SESSION header are built.
            If txbSnapshotSession.Text = "" Then
                If MessageBox.Show("Es wurde keine Snapshot-Bezeichnung angegeben." &
                                   "Soll der aktuelle Modellname '" & modelName & "' als Bezeichnung übernommen werden?",
                                   strMessageCaption,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    txbSnapshotSession.Text = "%ModelName%"
                Else
                    boolEnableAutomatic = True 'Automatic enabling in any case
                    Exit Sub
                End If
            End If

            ' "%id%" is replaced below by the first free four-digit index.
            If txbSnapshotVariant.Text = "" Then
                If MessageBox.Show("Es wurde keine Zusatz-Information angegeben." &
                                   "Möchten Sie stattdessen einen fortlaufenden Index verwenden?",
                                   strMessageCaption,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    txbSnapshotVariant.Text = "%id%"
                Else
                    boolEnableAutomatic = True 'Automatic enabling in any case
                    Exit Sub
                End If
            End If

            'If not existing create directory
            If Not Directory.Exists(Replace(txbSnapshotDirectory.Text, "%ModelName%", modelName, Compare:=CompareMethod.Text)) Then
                ' The directory is checked and created with %ModelName% resolved, using a
                ' case-insensitive match.
                If MessageBox.Show("Das angegebene Snapshot Verzeichnis existiert nicht. Soll es angelegt werden?",
                                   "Snapshot Verzeichnis erstellen",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Directory.CreateDirectory(Replace(txbSnapshotDirectory.Text, "%ModelName%", modelName, Compare:=CompareMethod.Text))
                Else
                    boolEnableAutomatic = True 'Automatic enabling in any case
                    Exit Sub
                End If
            End If

            'Replace file name placeholders
            strFileName = IO.Path.Combine(txbSnapshotDirectory.Text, txbSnapshotSession.Text & "_" &
                                          txbSnapshotVariant.Text & ".vir")
            ' The placeholders match in any case; the rest of the path keeps its case.
            strFileName = Replace(Replace(strFileName, "%ModelName%", modelName, Compare:=CompareMethod.Text), "%id%", "%id%", Compare:=CompareMethod.Text)

            ' Replace with CompareMethod.Text turns any "%ID%" spelling into "%id%" just before
            ' this line. That lets the case-sensitive Contains and String.Replace here find it.
            If strFileName.Contains("%id%") Then 'increment if number
                ' The search tries indexes 0 to 999. For example, if _0000.vir and _0001.vir
                ' exist, the name gets _0002.
                intIterator = 0
                Do
                    ' leadingZero is called with width 4, and the first index whose file does not
                    ' exist is used.
                    If Not IO.File.Exists(strFileName.Replace("%id%", leadingZero(intIterator, 4))) Then
                        strFileName = strFileName.Replace("%id%", leadingZero(intIterator, 4))
                        Exit Do
                    End If
                    intIterator = intIterator + 1

                Loop Until intIterator > 999
                ' If all 1000 indexes are taken, the placeholder is still in the name and the save
                ' aborts with an exception.
                If strFileName.Contains("%id%") Then
                    Throw New Exception("Die maximal mögliche Anzahl Snapshots im Verzeichnis wurde erreicht!")
                End If
            End If
            Try

                ' Automatic snapshots overwrite without asking. Manual saves ask first.
                If IO.File.Exists(strFileName) And Not bolSnapshotAutomatic Then
                    If MessageBox.Show("Soll die Datei '" & strFileName & "' überschrieben werden?", "Snapshot Sicherung", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    End If
                End If

                ' The file starts with ";KEY=value" header lines, then a ";RAW;FREQ;MAGNITUDE"
                ' column line, the data rows and a ";CHECK=[-]" end line.
                Dim objStringBuilder As New StringBuilder
                Dim cultureDE = New CultureInfo("de-DE")

                'strings are entered into a strbuilder which is immediately saved as a file...

                With objStringBuilder
                    ' MODEL is written from modelName, while SESSION is resolved from the text box
                    ' with its placeholder replaced.
                    .AppendLine(";MODEL=" & modelName)
                    .AppendLine(";SESSION=" & Replace(txbSnapshotSession.Text, "%ModelName%", modelName, Compare:=CompareMethod.Text))
                    ' intIterator still holds the chosen index here. When the variant has no %id%,
                    ' intIterator stays 0 and nothing is replaced.
                    Dim strVariant = txbSnapshotVariant.Text
                    strVariant = Replace(strVariant, "%id%", leadingZero(intIterator, 4), Compare:=CompareMethod.Text)
                    .AppendLine(";VARIANT=" & strVariant)

                    ' The timestamp uses German formatting and has "h" appended.
                    .AppendLine(";TIMESTAMP=" & DateTime.Now.ToString("dd.MM.yyy HH:mm", cultureDE) & "h")
                    .AppendLine(";VERSION=" & VERSION)
                    .AppendLine(";SENSOR=" & strSense)
                    .AppendLine(";AXIS=" & cbAxis.Text)
                    ' "#.#" uses the current culture. For example, 23.46 becomes "23.5", while 0
                    ' becomes an empty value. RMS below uses "0.##", so 0 is written as "0" and
                    ' the file can be loaded again.
                    .AppendLine(";TEMPERATURE=" & unitTemperature.ToString("#.#"))
                    ' SAMPLERATE and VERSION are written as read from the module by
                    ' readModuleConfiguration, not from the form controls.
                    .AppendLine(";SAMPLERATE=" & SAMPLE_RATE)
                    .AppendLine(";MAINRATIO=" & nudMainRatio.Value.ToString("#.##"))
                    .AppendLine(";TAILRATIO=" & nudTailRatio.Value.ToString("#.##"))
                    ' The RPM range comes from the two numeric controls as "min-max", the same
                    ' shape as the module's range values.
                    .AppendLine(";RPMRANGE=" & nudminRPM.Value.ToString & "-" & nudMaxRPM.Value.ToString)
                    .AppendLine(";RMS=" & RMS.ToString("0.##"))
                End With
                'And add data

                objStringBuilder.AppendLine(";RAW;FREQ;MAGNITUDE")
                ' Data rows are written in FFT order, one per bin from 0 to FFT_SIZE - 1.
                For Each line As String In strFFTDataLines
                    objStringBuilder.AppendLine(line)
                Next
                objStringBuilder.AppendLine(";CHECK=[-]")

                ' Encoding.Default writes with the system's default code page.
                File.WriteAllText(strFileName, objStringBuilder.ToString, System.Text.Encoding.Default)
                ' LastSnapshotFileName is updated only after the write succeeds.
                LastSnapshotFileName = strFileName
                'Take a screenshot if necessary
                If cbTakeScreenshot.Checked Then
                    ' The PNG goes beside the .vir file with the extension swapped.
                    Dim objScreenshotBitmap As Bitmap = Nothing
                    ' The bitmap is disposed here only on success. generateSnapshotBitmap returns
                    ' False after its own error message, and nothing is saved then.
                    If generateSnapshotBitmap(objScreenshotBitmap) Then
                        objScreenshotBitmap.Save(strFileName.Replace(".vir", ".png"), Imaging.ImageFormat.Png)
                        objScreenshotBitmap.Dispose()
                    End If

                End If
                'Once writing completed, confirm to user (in case of manual snapshot)
                If Not bolSnapshotAutomatic Then
                    MessageBox.Show("Snapshot wurde gespeichert '" & strFileName & "'", "Snapshot Sicherung", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                End If

            Catch ex As Exception
                MessageBox.Show("Fehler bei Erstellung des Snapshots: " & Environment.NewLine & ex.ToString, "Snapshot Sicherung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            MessageBox.Show("Beim erstellen des Snapshot ist ein Fehler aufgetreten: " & CR & ex.ToString, strMessageCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Wenn Snapshot manuell über Bedien Gui nicht gespeichert wird deaktivieren
            If boolEnableAutomatic Then
                ' Automatic mode is switched off only through the cancel paths that set
                ' boolEnableAutomatic. Errors and successful saves leave it as it was.
                Me.ActivateSnapShotAutomatic(False)
            End If

        End Try

    End Sub

#Region "Snapshot Picture and Automatic"

    '' The diagram as shown (header, grid and curves) as a new Bitmap
    Private Function generateSnapshotBitmap(ByRef bmp As Bitmap) As Boolean
        Try
            ' The image stacks the header strip above the diagram, so its height is the sum of
            ' both control heights.
            bmp = New Bitmap(pbDiagram.Width, pbDiagramHeader.Height + pbDiagram.Height)
            Using g As Graphics = Graphics.FromImage(bmp), brText As New SolidBrush(Color.White)
                g.Clear(pbDiagramHeader.BackColor)
                ' Only visible labels are drawn, in white. Their positions are taken relative to
                ' the header, so they land where they sit on screen.
                For Each lbl As Label In New Label() {lblPeakInfo, lblCursorInfo, lblRMS, lblTemperature}
                    If lbl.Visible Then g.DrawString(lbl.Text, lbl.Font, brText, lbl.Left - pbDiagramHeader.Left, lbl.Top - pbDiagramHeader.Top)
                Next
                ' The diagram image is drawn below the header strip.
                g.DrawImage(FFTDiagram.Image(), 0, pbDiagramHeader.Height)
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("Fehler bei der Erstellung des Diagrammbildes: " & CR & ex.Message, "Screenshot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '' Automatic snapshots every nudSnapshotInterval seconds while on (see DiagramLoopProc)
    Public Sub ActivateSnapShotAutomatic(ByVal bolActive As Boolean)
        ' The next due time is reset even when the mode is switched off, so turning it on again
        ' starts a fresh interval.
        bolSnapshotAutomatic = bolActive
        dtNextAutomaticSnapshot = DateTime.Now.AddSeconds(nudSnapshotInterval.Value)
        ' The record button turns red while automatic snapshots are active.
        btnRecord.BackColor = If(bolActive, Color.Red, SystemColors.Control)
    End Sub

#End Region

#Region "Firmware and Driver"

    Private Sub txbFirmwareFile_TextChanged(sender As Object, e As EventArgs) Handles txbFirmwareFile.TextChanged
        ' An empty path keeps the update button disabled. Any text, including a download target
        ' set elsewhere, enables it.
        btnFirmwareUpdate.Enabled = txbFirmwareFile.Text <> ""
    End Sub

    '' Starts the serial driver installer shipped beside the program
    Private Sub btnInstallDriver_Click(sender As Object, e As EventArgs) Handles btnInstallDriver.Click
        Try
            ' The current directory is set to the program folder before the installer is started
            ' by bare name.
            My.Computer.FileSystem.CurrentDirectory = Application.StartupPath
            Dim DriverProcess As New Diagnostics.Process
            DriverProcess.StartInfo.UseShellExecute = False
            DriverProcess.StartInfo.FileName = "serial_install"
            DriverProcess.Start()
        Catch ex As Exception
            MessageBox.Show("Die Treiberinstallation konnte nicht gestartet werden: " & CR & ex.Message, "Treiberinstallation", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Software Update"

    ''' <summary>
    ''' Reads the newest version from the update server (version.txt: version, setup file,
    ''' firmware file) and offers to download both files when it is newer than AppVersion.
    ''' </summary>
    Private Sub checkUpdateAvailableWeb(ByVal silent As Boolean)
        ' The base URL from settings is used both for version.txt and as the prefix of both
        ' download names, so it must end with a separator.
        Dim strServer As String = My.Settings.UpdateServerURL
        Dim astrVersion() As String
        Using wc As New Net.WebClient
            astrVersion = wc.DownloadString(strServer & "version.txt").Split(New Char() {ChrW(10), ChrW(13)}, StringSplitOptions.RemoveEmptyEntries)
        End Using
        ' Version compares the parts numerically. For example, "2.10.0" is newer than "2.9.5".
        If New Version(astrVersion(0).Trim) > New Version(AppVersion) Then
            If MessageBox.Show("Eine neue Version der Analyse Software ist verfügbar: V" & astrVersion(0).Trim & CR & CR & "Soll sie mit der neuen Modul Firmware heruntergeladen werden?",
                               "ViRA Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Both files go to an Update folder under the user's local application data.
                ' CreateDirectory does nothing if the folder already exists.
                Dim strFolder As String = Path.Combine(Application.LocalUserAppDataPath, "Update")
                Directory.CreateDirectory(strFolder)
                webClientTargetFileNameGUI = Path.Combine(strFolder, astrVersion(1).Trim)
                webClientTargetFileNameFirmware = Path.Combine(strFolder, astrVersion(2).Trim)
                ' Both completion flags are cleared before the downloads start, so an earlier run
                ' cannot count as done.
                IsGUIDownloadComplete = False
                IsFirmwareDownloadComplete = False
                ' IsRegularAppClose is False while the download form is open and is set True just
                ' before this code closes that form.
                IsRegularAppClose = False
                FormDownload.Show()
                FormDownload.lblDownloadSource.Text = "Download von: " & strServer
                ' Both downloads run at the same time. Their completion events arrive separately
                ' at WebClient_DownloadFileCompleted.
                WebClientGUI.DownloadFileAsync(New Uri(strServer & astrVersion(1).Trim), webClientTargetFileNameGUI)
                WebClientFirmware.DownloadFileAsync(New Uri(strServer & astrVersion(2).Trim), webClientTargetFileNameFirmware)
            End If
        ElseIf Not silent Then
            MessageBox.Show("Die Analyse Software ist auf dem neuesten Stand (V" & AppVersion & ").", "ViRA Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub WebClient_DownloadProgressChanged(sender As Object, e As Net.DownloadProgressChangedEventArgs) Handles WebClientGUI.DownloadProgressChanged, WebClientFirmware.DownloadProgressChanged
        ' Either client's progress event cancels both clients once IsDownloadCanceled is set.
        If IsDownloadCanceled Then
            WebClientGUI.CancelAsync()
            WebClientFirmware.CancelAsync()
        End If
        ' Progress is shown for whichever client raised the event. Integer division gives kB; for
        ' example, 1,536,000 bytes shows as 1500, and an unknown total of -1 shows as 0.
        FormDownload.lblInfo.Text = e.ProgressPercentage & "% (" & e.BytesReceived \ 1024 & " von " & e.TotalBytesToReceive \ 1024 & " kB)"
    End Sub

    Private Sub WebClient_DownloadFileCompleted(sender As Object, e As ComponentModel.AsyncCompletedEventArgs) Handles WebClientGUI.DownloadFileCompleted, WebClientFirmware.DownloadFileCompleted
        ' After a cancel or an error, later events from the other client return here without
        ' touching the flags.
        If e.Cancelled Or IsDownloadCanceled Then Exit Sub
        ' A failure in either download marks the whole update as cancelled. The other client's
        ' next progress event then cancels it too.
        If e.Error IsNot Nothing Then
            IsDownloadCanceled = True
            IsRegularAppClose = True
            FormDownload.Close()
            MessageBox.Show("Fehler beim Download: " & CR & e.Error.Message, "ViRA Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The sender tells which of the two flags to set.
        If sender Is WebClientGUI Then IsGUIDownloadComplete = True Else IsFirmwareDownloadComplete = True
        ' The event is raised once, by whichever download finishes second.
        If IsGUIDownloadComplete And IsFirmwareDownloadComplete Then RaiseEvent DownloadFileCompleted(Me, e)
    End Sub

    Private Sub FormMain_DownloadFileCompleted(sender As Object, e As ComponentModel.AsyncCompletedEventArgs) Handles Me.DownloadFileCompleted
        ' IsRegularAppClose is set before FormDownload closes.
        IsRegularAppClose = True
        FormDownload.Close()
        ' Putting the downloaded firmware path in the text box enables the update button through
        ' its TextChanged handler.
        txbFirmwareFile.Text = webClientTargetFileNameFirmware
        MessageBox.Show("Der Download ist abgeschlossen:" & CR & webClientTargetFileNameGUI & CR & webClientTargetFileNameFirmware & CR & CR &
                        "Die Firmware kann im Reiter 'Setup' in das Modul übertragen werden.", "ViRA Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnCheckUpdateGUI_Click(sender As Object, e As EventArgs) Handles btnCheckUpdateGUI.Click
        Try
            ' Called with silent = False, so an "up to date" message is also shown.
            checkUpdateAvailableWeb(False)
        Catch ex As Exception
            MessageBox.Show("Fehler bei der Überprüfung auf Software-Update:" & CR & CR & ex.Message, "ViRA Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnWebsite_Click(sender As Object, e As EventArgs) Handles btnWebsite.Click, btnWebsite2.Click
        Try
            ' Passing the URL to Process.Start opens it with the system's default handler.
            Process.Start(My.Settings.WebsiteURL)
        Catch ex As Exception
            MessageBox.Show("Die Website kann nicht geöffnet werden: " & CR & ex.Message, "Website", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDOCViRA_Click(sender As Object, e As EventArgs) Handles btnDOCViRA.Click
        FormDocViRA.Show()
    End Sub

#End Region

End Class
