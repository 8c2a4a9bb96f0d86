' Runs the live vibration display of the main window and its settings. btnStart_Click starts a
' thread on SerialHandler and then stays inside DiagramLoopProc on the UI thread until
' IsViRAConnected turns False. On each pass the loop reads the flags IsNewConfigFromViRA,
' IsFFTComplete and HasSomethingChanged, redraws FFTDiagram through drawDiagram and moves the
' terminal lines collected under a lock into the terminal window. setControls derives which
' controls are usable from IsViRAConnected and IsSnapshotMode and is rerun after each change of
' mode. Settings are read into the controls on load and written back on a close that finds no open
' connection; without a connection, a 50 ms timer redraws the loaded snapshots.
Partial Public Class FormMain
    Inherits Form

    ''' <summary>
    ''' Each control's Enabled state comes from two flags. View options work with either a live
    ''' connection or loaded snapshots, while module settings, recording and serial actions need the
    ''' connection. The method is called after every connect and disconnect, from enableGUI, and
    ''' when component names are toggled. An exception is shown in a message box rather than passed
    ''' on.
    ''' </summary>
    Private Sub setControls()
        Dim strCaption As String = "GUI Control Initialisierung"
        Try


            lblIntegratorState.Text = "0%"
            ' Without a connection the status shows the selected port, and the change marks are
            ' reset because the fields no longer show a module's values.
            If IsViRAConnected = False Then
                tsslblInformation.Text = ""
                tslblConnectionState.Text = "Keine Verbindung (" & cbCOMPorts.Text & ")"
                btnSnapshotSave.Enabled = False
                clearColorIndicator()
            Else
                tsslblInformation.Text = ""
            End If

            ' These only change how the diagram is drawn, so loaded snapshots can use them without
            ' a module.
            nudScopeMax.Enabled = IsViRAConnected Or IsSnapshotMode
            cbUnit.Enabled = IsViRAConnected Or IsSnapshotMode
            nudSnapRadius.Enabled = IsViRAConnected Or IsSnapshotMode
            cbShowHz.Enabled = IsViRAConnected Or IsSnapshotMode
            cbShowRPM.Enabled = IsViRAConnected Or IsSnapshotMode
            cbShowDiagramTitle.Enabled = IsViRAConnected Or IsSnapshotMode
            nudGridLinesX.Enabled = IsViRAConnected Or IsSnapshotMode
            nudGridLinesY.Enabled = IsViRAConnected Or IsSnapshotMode
            cbShowViRAStyleMags.Enabled = IsViRAConnected Or IsSnapshotMode

            ' These four are assigned again further down, and that later value wins, so they also
            ' depend on cbShowComponentNames being checked.
            cbShowCompEngine.Enabled = IsViRAConnected
            cbShowCompMain.Enabled = IsViRAConnected
            cbShowCompMisc.Enabled = IsViRAConnected
            cbShowComponentNames.Enabled = IsViRAConnected
            cbShowCompTail.Enabled = IsViRAConnected

            cbIntegrationTime.Enabled = IsViRAConnected
            lblIntegratorState.Enabled = IsViRAConnected
            btnIntegrator.Enabled = IsViRAConnected



            btnPause.Enabled = IsViRAConnected
            cbRPMLimit.Enabled = IsViRAConnected
            cbAxis.Enabled = IsViRAConnected
            nudMeanVal.Enabled = IsViRAConnected


            cbModuleEmulation.Enabled = IsViRAConnected
            btnLive.Enabled = IsViRAConnected
            cbUseDotLineStyle.Enabled = IsViRAConnected Or IsSnapshotMode
            cbUseSmoothing.Enabled = IsViRAConnected Or IsSnapshotMode
            cbShowMeasDots.Enabled = IsViRAConnected Or IsSnapshotMode
            btnScreenshot.Enabled = IsViRAConnected Or IsSnapshotMode
            btnSaveScreenshot.Enabled = IsViRAConnected Or IsSnapshotMode
            btnAutoConfHC06.Enabled = IsViRAConnected
            btnLog.Enabled = IsViRAConnected
            btnSnapshotSave.Enabled = IsViRAConnected
            lblXUnit.Visible = IsViRAConnected
            lblYUnit.Visible = IsViRAConnected
            btnLicense.Enabled = IsViRAConnected
            cbSnapshotDetailAsLegend.Enabled = IsViRAConnected Or IsSnapshotMode
            btnBrowseSnapshotDirectory.Enabled = IsViRAConnected
            btnSaveSensorConfig.Enabled = IsViRAConnected



            ' Overrides the plain connection test above: a component checkbox is usable only while
            ' names are shown at all and a module is connected.
            cbShowCompMain.Enabled = cbShowComponentNames.Checked And IsViRAConnected
            cbShowCompEngine.Enabled = cbShowComponentNames.Checked And IsViRAConnected
            cbShowCompTail.Enabled = cbShowComponentNames.Checked And IsViRAConnected
            cbShowCompMisc.Enabled = cbShowComponentNames.Checked And IsViRAConnected


            nudMainRatio.Enabled = IsViRAConnected
            nudTailRatio.Enabled = IsViRAConnected
            nudModelId.Enabled = IsViRAConnected
            txbModelName.Enabled = IsViRAConnected
            btnUpdateModule.Enabled = IsViRAConnected

            nudminRPM.Enabled = IsViRAConnected
            nudMaxRPM.Enabled = IsViRAConnected

            nudAlarmHead.Enabled = IsViRAConnected
            nudAlarmTail.Enabled = IsViRAConnected
            nudAlarmMisc.Enabled = IsViRAConnected
            nudAlarmEngine.Enabled = IsViRAConnected
            nudRMSAlarm.Enabled = IsViRAConnected
            ' The comparison yields the negated flag, so the port can be chosen only while no
            ' connection is open.
            cbCOMPorts.Enabled = IsViRAConnected = False
            txbVibEngine.Enabled = IsViRAConnected
            txbVibIdle.Enabled = IsViRAConnected
            txbVibMain.Enabled = IsViRAConnected
            txbVibTail.Enabled = IsViRAConnected
            txbVibMisc.Enabled = IsViRAConnected

            btnUpdateModuleConfiguration.Enabled = IsViRAConnected
            btnTestAlarmEngine.Enabled = IsViRAConnected
            btnTestAlarmMisc.Enabled = IsViRAConnected
            btnTestAlarmTail.Enabled = IsViRAConnected
            btnTestAlarmHead.Enabled = IsViRAConnected
            btnResetAvg.Enabled = IsViRAConnected
            btnResetMax.Enabled = IsViRAConnected

            nudSnapshotInterval.Enabled = IsViRAConnected
            txbSnapshotDirectory.Enabled = IsViRAConnected
            txbSnapshotVariant.Enabled = IsViRAConnected
            txbSnapshotSession.Enabled = IsViRAConnected

            cbTakeScreenshot.Enabled = IsViRAConnected
            btnRecord.Enabled = IsViRAConnected

            cbSensorMode.Enabled = IsViRAConnected

            cbACCScale.Enabled = IsViRAConnected
            cbGYScale.Enabled = IsViRAConnected
            btnZoomIn.Enabled = IsViRAConnected Or IsSnapshotMode
            btnZoomOut.Enabled = IsViRAConnected Or IsSnapshotMode
            btnMax.Enabled = IsViRAConnected Or IsSnapshotMode
            btnAutoZoom.Enabled = IsViRAConnected Or IsSnapshotMode
            btnModuleInfo.Enabled = IsViRAConnected

            ' This comes after the connection-dependent assignments above and overrides them, so
            ' both unit labels are visible in every mode.
            lblXUnit.Visible = True
            lblYUnit.Visible = True

            Cursor = Cursors.Arrow
            btnResetGForce.Enabled = IsViRAConnected
            cbUseDI.Enabled = IsViRAConnected
            btnUpdateUseDi.Enabled = IsViRAConnected
            cbSetBTPin.Enabled = IsViRAConnected
            ' The start button image follows the connection state, which also follows bolStartMode
            ' after a start or stop.
            If IsViRAConnected = True Then
                btnStart.Image = My.Resources.START_OFF
            Else
                btnStart.Image = My.Resources.START_ON
            End If

        Catch ex As Exception
            MessageBox.Show("Fehler bei der Initialisierung der GUI: " & ex.ToString, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates one Label control per axis tick below and to the right of pbDiagram, but only for an
    ''' axis whose HasToUpdate flag is set, and then clears that flag. The labels are kept in
    ''' XAxisLabels and YAxisLabels so that DrawXYAxisDiagramLegend can remove them before calling
    ''' this. Calling it without that removal would stack a second set on top. Text widths are
    ''' measured with gr, the graphics of pbDiagram created on load.
    ''' </summary>
    Private Sub DrawXYAxisLegendText()
        Dim i As Integer = 0
        Dim x2 As Integer = 0
        Dim idx As Integer
        Dim countX As Integer


        Dim countY As Integer
        Dim diffY As Integer

        Dim diff As Integer = intScopeMax - intScopeMin
        Dim marks As Integer

        ' The Double quotient is rounded to Integer on assignment, with ties to even. For a scope
        ' of 0 to 2345, the result 234.5 becomes 234.
        marks = diff / 10

        ' Rounds the tick step up to the next multiple of 10. For 234, i = 24 gives 240. For 3000,
        ' i = 300 gives 3000 unchanged. A step of 0 or less becomes 10. Above 20000 the loop runs
        ' out and the step stays as computed.
        For i = 1 To 2000
            If i * 10 < marks Then
            Else
                marks = i * 10
                Exit For
            End If

        Next i
        ' One X label every countX pixels. With a width of 800, countX is 80, giving 11 labels
        ' from 0 to 10 steps. With a width of 805, countX is still 80 after rounding, and the
        ' extra idx = Width case adds a 12th label at the edge.
        countX = pbDiagram.Width / 10

        ' l is the first row below the diagram, where the X labels are placed.
        Dim l As Integer = pbDiagram.Location.Y + pbDiagram.Height
        If HasToUpdateXAxisLegend Then
            x2 = 0
            For idx = 0 To Me.pbDiagram.Width Step 1
                If idx Mod countX = 0 Or idx = 0 Or idx = pbDiagram.Width Then

                    Dim s As New Label
                    s.AutoSize = True
                    s.TextAlign = ContentAlignment.MiddleLeft
                    s.Text = (x2 * marks).ToString()
                    s.Width = gr.MeasureString(s.Text, s.Font).Width
                    x2 = x2 + 1


                    ' Centres the label on its tick by shifting it left by half its measured
                    ' width.
                    s.Location = New Point(idx + pbDiagram.Location.X - s.Width / 2, l)
                    Me.Controls.Add(s)
                    XAxisLabels.Add(s)

                End If
            Next
            HasToUpdateXAxisLegend = False
        End If

        If HasToUpdateYAxisLegend Then

            x2 = 0
            ' With a height of 400 and maxVisibleY 20000, marks is 2000 and countY is 40. The loop
            ' stops 20 px above the bottom, so labels come at 0, 40, …, 360: ten labels showing
            ' 20, 18, … 2 in thousandths. There is none at the zero line.
            marks = FFTDiagram.Scope.maxVisibleY / 10
            countY = pbDiagram.Height / 10
            diffY = 0
            For idx = 0 To pbDiagram.Height - 20 Step 1
                If idx Mod countY = 0 Or idx = 0 Then
                    Dim s As New Label
                    s.AutoSize = True
                    s.TextAlign = ContentAlignment.TopLeft

                    ' The ViRA-style option formats the same value through genVibInfo instead of
                    ' dividing it by 1000.
                    If cbShowViRAStyleMags.Checked = True Then
                        s.Text = genVibInfo(FFTDiagram.Scope.maxVisibleY - marks * diffY)
                    Else
                        s.Text = ((FFTDiagram.Scope.maxVisibleY - marks * diffY) / 1000).ToString("#.#")
                    End If
                    s.Width = gr.MeasureString(s.Text, s.Font).Width

                    diffY = diffY + 1

                    ' Y labels sit just right of the diagram, raised 5 px so their text lines up
                    ' with the grid line.
                    s.Location = New Point(pbDiagram.Width + pbDiagram.Location.X, pbDiagram.Location.Y + idx - 5)
                    Me.Controls.Add(s)
                    YAxisLabels.Add(s)

                End If
            Next
            HasToUpdateYAxisLegend = False
        End If

        ' The X unit text follows bolUseHz, which is loaded from the stored cbUnit setting.
        If bolUseHz Then lblXUnit.Text = "[Hz]" Else lblXUnit.Text = "[UpM]"
        lblXUnit.Visible = True
    End Sub

    ''' <summary>
    ''' Toggles between connecting and disconnecting according to bolStartMode. Both paths call
    ''' DoEvents, and the start path runs DiagramLoopProc inside this handler, so the static
    ''' IsStarted guard keeps a second click from re-entering while setup is still under way. After
    ''' a start the handler does not return until a later Stop click clears IsViRAConnected. That
    ''' Stop click runs nested inside the loop's DoEvents.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Static IsStarted As Boolean = False
        ' Ignores clicks that arrive through DoEvents while this handler is still working.
        If IsStarted = True Then Exit Sub
        Focus()
        IsStarted = True
        If bolStartMode = True Then
            ' Start

            ShouldThreadStop = False
            Try
                ' Wipes earlier curves and markers and draws the empty grid before the first frame
                ' arrives.
                FFTDiagram.removeMarker(-1)
                FFTDiagram.ClearDiagram()
                FFTDiagram.UpdateDiagram()
                FFTDiagram.DrawXAxisGrid(NUM_GRID_X)
                FFTDiagram.DrawYAxisGrid(NUM_GRID_Y)

                ' Switches to stop mode before connecting, so the error path below has to restore
                ' it.
                bolStartMode = False
                btnStart.Image = My.Resources.START_OFF
                ' Resets the per-connection state, including RMS live, average and maximum, so
                ' values from an earlier session do not carry over.
                IsInitialConfigRead = False
                RMS = 0
                AverageRMS = 0
                MaxRMS = 0

                ' Open COM connection

                If cbCOMPorts.Text = String.Empty Then
                    ' Auto-select COM port

                    FindAvailableWindowsCOMPorts()
                End If

                ' The port is still empty here if the automatic selection found no ports at all.
                ViRACOMPort = cbCOMPorts.Text
                If ViRACOMPort = String.Empty Then
                    ' Error

                    Dim s As New System.Text.StringBuilder
                    With s
                        .AppendLine("Die Verbindung zu ViRA konnte nicht hergestellt werden!")
                        .AppendLine("")
                        .AppendLine("1. Prüfen Sie die Treiberinstallation")
                        .AppendLine("2. Prüfen Sie den Anschluss von ViRA an den Computer")
                        .AppendLine("3. Prüfen Sie die Stromversorgung von ViRA")
                        .AppendLine("")
                        .AppendLine("Fehlermeldung:")
                        .AppendLine("Kein COM-Port gefunden")
                    End With
                    MessageBox.Show(s.ToString(), "Verbindungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The guard and the start mode must be reset here because Exit Sub skips the
                    ' reset at the end of the handler; the Finally block still runs setControls.
                    IsStarted = False
                    bolStartMode = True
                    btnStart.Image = My.Resources.START_ON
                    Exit Sub
                End If

                ' IsNewConfigFromViRA is cleared before the thread starts, so only a configuration
                ' read on this connection reaches showModuleConfiguration.
                SerialCOMTask = New Threading.Thread(AddressOf SerialHandler)

                IsNewConfigFromViRA = False
                SerialCOMTask.Start()
                FFTDiagram.SetChannelActive(0, True)
                FFTDiagram.setChannelName(0, "Live")
                ' DiagramLoopProc runs for as long as this flag stays True. The integrator
                ' restarts from an empty state so its mean holds only this session's frames.
                IsViRAConnected = True
                IsFFTComplete = False
                IsIntegratorFilled = False
                IntegratorCount = 0
                ' Forces both axis legends to be rebuilt on the first drawing of this connection.
                HasToUpdateXAxisLegend = True
                HasToUpdateYAxisLegend = True
                setControls()
                Threading.Thread.Sleep(200)
                Application.DoEvents()
                ' Cleared before entering the loop so that the Stop click, handled through the
                ' loop's DoEvents, passes the re-entry guard.
                IsStarted = False
                ' Blocks here until IsViRAConnected turns False; the Finally block then refreshes
                ' the controls for the disconnected state.
                DiagramLoopProc()


            Catch ex As Exception
                Throw ex
            Finally

                setControls()
            End Try
        Else
            ' Stop path: the guard stays set while the port is being released.
            IsStarted = True
            ' Stop

            Try

                bolStartMode = True
                btnStart.Image = My.Resources.START_ON
                ' DiagramLoopProc, still running beneath the earlier Start click, sees this flag
                ' and leaves its loop once this handler returns.
                IsViRAConnected = False

                ViRATerminal.lbTerminal.Items.Clear()
                If IsSnapshotMode = False Then
                    ' Only waits, polling every 25 ms, for the port to report closed. It gives up
                    ' after 5 s and drops the reference either way. Nothing in this method closes
                    ' the port.
                    Dim startTime As Date = DateTime.Now.AddSeconds(5) ' extended timeout from 1 to 5 s
                    If Not SerialPortViRA Is Nothing Then

                        While SerialPortViRA.IsOpen = True And DateTime.Now < startTime
                            Threading.Thread.Sleep(25)
                            Application.DoEvents()
                        End While

                        SerialPortViRA = Nothing


                    End If

                    Dim idx As Integer
                    ' Hides all five channels: 0 is live, 1 to 4 are snapshots.
                    For idx = 0 To 4
                        FFTDiagram.SetChannelActive(idx, False)
                    Next
                    ' The timeout is raised only after the cleanup above, and the Catch below
                    ' shows it to the user.
                    If DateTime.Now > startTime Then Throw New Exception("ViRA Modul hat nicht in vorgegebener Zeit geantwortet!")


                Else
                    ' Without a connection, Stop only leaves snapshot mode.
                    IsSnapshotMode = False
                End If
                ' remove alarms in non-live ui
                Dim j As Integer
                For j = 1 To 4
                    UnloadSnapshot(j)
                Next

                setLiveInfo(-1)




            Catch ex As Exception
                Dim s As New System.Text.StringBuilder
                With s
                    .AppendLine("Fehler beim beenden der Verbindung mit ViRA!")
                    .AppendLine("")
                    .AppendLine("Fehlermeldung:")
                    .AppendLine(ex.Message)
                End With
                MessageBox.Show(s.ToString(), "Verbindungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Stays in start mode even after an error, so the next click tries to connect
                ' again.
                bolStartMode = True
            Finally
                setControls()
            End Try

        End If
        IsStarted = False

    End Sub

    ''' <summary>
    ''' Form Load
    ''' </summary>
    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Loads the stored settings into the controls, creates the SpectrumDiagram and draws an
        ' empty grid. A failure while reading settings only shows a message and continues. Any
        ' other failure ends the process with exit code 1.
        Try
            Text = AppTitle & " V" & AppVersion & " -  Vibration Reporting & Analysis © 2014-2018 Max Mustermann / Beispielfirma"
            ' The port list has to be filled first, because the stored port is restored only if it
            ' is in that list.
            FindAvailableWindowsCOMPorts()

            Try
                cbIntegrationTime.Text = "Normal"
                Dim myMySettings As My.MySettings = My.MySettings.Default
                txbSnapshotDirectory.Text = myMySettings.strSnapshotDirectory
                txbSnapshotSession.Text = myMySettings.strSnapshotSession
                txbSnapshotVariant.Text = myMySettings.strSnapshotVariant
                If myMySettings.strCOMPort <> "" Then

                    If cbCOMPorts.Items.IndexOf(myMySettings.strCOMPort) <> -1 Then cbCOMPorts.Text = myMySettings.strCOMPort
                End If

                ' Only the stored text "Hz" selects index 0; any other value selects index 1.
                If myMySettings.cbUnit = "Hz" Then cbUnit.SelectedIndex = 0 Else cbUnit.SelectedIndex = 1
                bolUseHz = myMySettings.cbUnit = "Hz"

                ' Values below 1000 are raised to 1000. The corrected value stays in the settings
                ' object and is saved with the rest on close.
                If myMySettings.maxFrequency < 1000 Then myMySettings.maxFrequency = 1000
                nudScopeMax.Value = myMySettings.maxFrequency
                nudGridLinesX.Value = myMySettings.NUM_GRID_X
                nudGridLinesY.Value = myMySettings.NUM_GRID_Y
                ' Auto zoom is on at start, and the first wheel turn or zoom button switches it
                ' off.
                IsAutoZoomModeActive = True
                cbShowHz.Checked = myMySettings.bolShowHz
                cbShowRPM.Checked = myMySettings.bolShowRPM
                cbShowViRAStyleMags.Checked = myMySettings.bolShowViRAStyleMags
                cbTakeScreenshot.Checked = myMySettings.bolTakeScreenshot
                cbSnapshotDetailAsLegend.Checked = myMySettings.bolSnapshotDetailAsLegend
                cbUseDotLineStyle.Checked = myMySettings.boluseDotLine
                cbUseSmoothing.Checked = myMySettings.bolUseHighQual
                cbShowComponentNames.Checked = myMySettings.bolShowComponentName
                cbShowCompMain.Checked = myMySettings.bolShowComponentMain
                cbShowCompTail.Checked = myMySettings.bolShowComponentTail
                cbShowMeasDots.Checked = myMySettings.bolShowMeas
                cbShowCompEngine.Checked = myMySettings.bolShowComponentEngine
                cbShowCompMisc.Checked = myMySettings.bolShowComponentMisc
                cbLanguage.Text = "DE"
                pbChannelColorLive.BackColor = myMySettings.colLive
                pbChannelColor1.BackColor = myMySettings.colChannel1
                pbChannelColor2.BackColor = myMySettings.colChannel2
                pbChannelColor3.BackColor = myMySettings.colChannel3
                pbChannelColor4.BackColor = myMySettings.colChannel4


                ' Setting SelectedIndex raises cbIntegrationTime_SelectedIndexChanged when the
                ' index changes, and that handler allocates the integrator arrays for the stored
                ' depth.
                cbIntegrationTime.SelectedIndex = My.Settings.SelectedIntegrator
                cbBaudRate.Text = "115200"
                SetComponentName()
                ' Asked only on the first start. The answer is written to disk only when the
                ' settings are saved on close.
                If myMySettings.bolFirstStart Then
                    If MessageBox.Show("Soll bei Programmstart automatisch nach Updates gesucht werden?" & CR & CR & "Die Einstellung kann jederzeit im Reiter 'Setup'-'Analyse Software' geändert werden!", "ViRA Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        myMySettings.bolAutoCheckUpateOnStart = True
                    Else
                        myMySettings.bolAutoCheckUpateOnStart = False
                    End If
                    myMySettings.bolFirstStart = False
                End If
                cbAutoCheckUpdateOnStart.Checked = myMySettings.bolAutoCheckUpateOnStart
                nudSnapRadius.Value = myMySettings.SNAP_RADIUS
                ' Drops only the local reference; the settings stay in My.MySettings.Default.
                myMySettings = Nothing
            Catch ex As Exception

                MessageBox.Show("Fehler beim Ladevorgang für gespeicherte Einstellung: " & CR & ex.Message, "Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try


            ' gr must exist before any axis legend is drawn, because DrawXYAxisLegendText measures
            ' label widths with it.
            gr = pbDiagram.CreateGraphics
            ' Runs before FFTDiagram is created, which works because setControls does not touch
            ' the diagram.
            setControls()
            nudMainRatio.BackColor = Color.White
            nudTailRatio.BackColor = Color.White
            txbModelName.BackColor = Color.White
            ' Both bitmaps take the picture box sizes as they are at load time.
            BitmapFFTDiagram = New Bitmap(pbDiagram.Width, pbDiagram.Height)
            BitmapDiagramHeader = New Bitmap(pbDiagramHeader.Width, pbDiagramHeader.Height)
            FFTDiagram = New SpectrumDiagram(pbDiagram, Font)


            ' Initial ranges: up to 20000 is visible on Y and 30000 on X.
            With FFTDiagram.Scope
                .maxY = 100000000
                .maxVisibleY = 20000
                .maxX = 30000
                .maxVisibleX = 30000
            End With
            Dim idx As Integer
            ' Every channel stays hidden until a connection starts or a snapshot is loaded.
            For idx = 0 To 4
                FFTDiagram.SetChannelActive(idx, False)
            Next
            FFTDiagram._bolShowMeas = cbShowMeasDots.Checked
            FFTDiagram.DrawXAxisGrid(NUM_GRID_X)
            FFTDiagram.DrawYAxisGrid(NUM_GRID_Y)
            FFTDiagram.DrawXAxisMarks()
            FFTDiagram.DrawYAxisMarks()
            DrawXYAxisDiagramLegend()


            pbDiagram.Image = FFTDiagram.Image()

            ' Copies the stored colours into the diagram. updateChannelColors then reapplies them
            ' from the colour boxes, which hold the same values, and also colours the channel
            ' labels.
            With My.MySettings.Default
                FFTDiagram._channelColor(0) = .colLive
                FFTDiagram._channelColor(1) = .colChannel1
                FFTDiagram._channelColor(2) = .colChannel2
                FFTDiagram._channelColor(3) = .colChannel3
                FFTDiagram._channelColor(4) = .colChannel4
                FFTDiagram.updateColors()
            End With
            updateChannelColors()

        Catch ex As Exception
            MessageBox.Show("Fehler bei der Initalisierung: " & CR & ex.ToString(), "GUI Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Environment.Exit(1)
        End Try

    End Sub

    Private Sub SetComponentName()
    End Sub


    ''' <summary>
    ''' While connected, the close is cancelled and turned into a disconnect. DiagramLoopProc then
    ''' ends and posts Close again, and that second close finds IsViRAConnected False and saves the
    ''' settings. Settings are written only on a close that reaches past that check.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A close inside the display loop's DoEvents would end the window but not the program
        If IsViRAConnected Then
            IsCloseRequested = True
            IsViRAConnected = False
            e.Cancel = True
            Exit Sub
        End If
        IsViRAConnected = False
        IsSnapshotMode = False

        Dim myMySettings As My.MySettings = My.MySettings.Default
        ' The minimum frequency is always stored as 0, whatever the scope shows.
        myMySettings.minFrequency = 0
        myMySettings.maxFrequency = CInt(nudScopeMax.Value)
        myMySettings.cbUnit = cbUnit.Text
        myMySettings.strCOMPort = cbCOMPorts.Text
        myMySettings.bolShowRPM = cbShowRPM.Checked
        myMySettings.bolShowHz = cbShowHz.Checked
        myMySettings.SNAP_RADIUS = nudSnapRadius.Value

        myMySettings.bolShowViRAStyleMags = cbShowViRAStyleMags.Checked
        myMySettings.bolUseHighQual = cbUseSmoothing.Checked
        myMySettings.bolShowComponentName = cbShowComponentNames.Checked
        myMySettings.bolShowComponentMain = cbShowCompMain.Checked
        myMySettings.bolShowComponentTail = cbShowCompTail.Checked
        myMySettings.bolShowComponentEngine = cbShowCompEngine.Checked
        myMySettings.bolShowComponentMisc = cbShowCompMisc.Checked
        myMySettings.colLive = pbChannelColorLive.BackColor
        myMySettings.colChannel1 = pbChannelColor1.BackColor
        myMySettings.colChannel2 = pbChannelColor2.BackColor
        myMySettings.colChannel3 = pbChannelColor3.BackColor
        myMySettings.colChannel4 = pbChannelColor4.BackColor

        myMySettings.strSnapshotDirectory = txbSnapshotDirectory.Text
        myMySettings.strSnapshotVariant = txbSnapshotVariant.Text
        myMySettings.strSnapshotSession = txbSnapshotSession.Text
        myMySettings.bolTakeScreenshot = cbTakeScreenshot.Checked
        myMySettings.bolSnapshotDetailAsLegend = cbSnapshotDetailAsLegend.Checked

        myMySettings.bolAutoCheckUpateOnStart = cbAutoCheckUpdateOnStart.Checked
        myMySettings.boluseDotLine = cbUseDotLineStyle.Checked
        myMySettings.bolShowMeas = cbShowMeasDots.Checked

        myMySettings.NUM_GRID_X = nudGridLinesX.Value
        myMySettings.NUM_GRID_Y = nudGridLinesY.Value

        myMySettings.SelectedIntegrator = cbIntegrationTime.SelectedIndex

        ' The only place where settings are written, including the first-start answer and the
        ' corrected maximum frequency from load.
        myMySettings.Save()
        myMySettings = Nothing
    End Sub

    ''' <summary>
    ''' Queues a command for the serial thread instead of writing to the port, with mtx serialising
    ''' access to SerialCommandsToSend. It echoes the command in upper case to the terminal and
    ''' clears the terminal input. It also clears HasViRAProcessedCommands, which
    ''' WaitUntilViRAHasProcessedCommands then waits on.
    ''' </summary>
    Public Sub sendViRAcommand(cmd As String)
        Try
            mtx.WaitOne()
            ViRATerminal.lbTerminal.Items.Add("[" & cmd.ToUpper & "]")
            ViRATerminal.lbTerminal.Items.Add("")

            SerialCommandsToSend.Add(cmd)

            ViRATerminal.txbTerminalCmd.Text = ""
            HasViRAProcessedCommands = False

        Catch ex As Exception
            ViRATerminal.lbTerminal.Items.Add("CMD send failed")
        Finally
            mtx.ReleaseMutex()
        End Try

    End Sub ' sendViRAcommand

    ''' <summary>
    ''' Polls every 25 ms for up to 4 s, keeping the window responsive through DoEvents. It flushes
    ''' the collected terminal lines whether or not the module answered, and logs a line on timeout.
    ''' </summary>
    Public Sub WaitUntilViRAHasProcessedCommands()
        Dim startTime As Date = DateTime.Now.AddSeconds(4)

        While HasViRAProcessedCommands = False And DateTime.Now < startTime
            Threading.Thread.Sleep(25)
            Application.DoEvents()
        End While

        updateTerminalBox()
        If DateTime.Now > startTime Then ViRATerminal.lbTerminal.Items.Add("Timeout waiting on ViRA command execute")

    End Sub

    ''' <summary>
    ''' Scans FFTFrequencies for the neighbouring pair of bins that encloses the input, relying on
    ''' the table rising with the index.
    ''' </summary>
    Public Function GetAppropriateFFTFrequency(ByVal dblFreq As Double) As Double
        For idx = 0 To FFT_SIZE - 2
            If FFTFrequencies(idx) <= dblFreq And FFTFrequencies(idx + 1) > dblFreq Then
                ' The nearer neighbour wins, the lower one on ties: with bins 10 and 20, an input
                ' of 15 returns 10 and 16 returns 20. Inputs outside the table fall through to
                ' the unchanged input.
                If Math.Abs(FFTFrequencies(idx + 1) - dblFreq) >= Math.Abs(FFTFrequencies(idx) - dblFreq) Then
                    Return FFTFrequencies(idx)
                Else
                    Return FFTFrequencies(idx + 1)
                End If
            End If
        Next
        Return dblFreq
    End Function

    ''' <summary>
    ''' Stores the mouse position for snapMarkerX and shows the frequency and curve value under the
    ''' cursor for the channel cursorChannel picks. HasSomethingChanged makes the display loop or
    ''' the snapshot timer redraw the marker. Taking focus lets the picture box receive the wheel
    ''' events that zoom.
    ''' </summary>
    Private Sub pbDiagram_MouseMove(sender As Object, e As MouseEventArgs) Handles pbDiagram.MouseMove

        If IsViRAConnected Or IsSnapshotMode Then
            pbDiagram.Focus()
            MouseY = e.Y
            MouseX = e.X
            Dim dblCursorFreq As Double = DiagXValueToFrequency(MouseX)

            Dim strPeakInfo As String = "+: " & generateFreqRPMMagInfo(dblCursorFreq, FFTDiagram.getDiagramValueAtX(e.X, cursorChannel()))
            lblCursorInfo.Text = strPeakInfo
            HasSomethingChanged = True
        End If
    End Sub


    Private Sub txbSerialPort_Enter(sender As Object, e As EventArgs)
        getPortNamesSafe()
    End Sub

    ''' <summary>
    ''' Returns the first value of the series 1…10, 20…100, 200…1000, 2000…10000 and so on that is
    ''' not below val. For 345 it counts 1 to 10, then 20 to 100, then 200, 300, 400, and returns
    ''' 400. For 10 it returns 10, and for 11 it returns 20. A val of 1 or less returns 1.
    ''' </summary>
    Private Function getNextDimension(val As Integer) As Integer
        Dim count As Integer = 1
        While count < val
            If count < 10 Then
                count = count + 1
            ElseIf count < 100 Then
                count = count + 10

            ElseIf count < 1000 Then
                count = count + 100

            ElseIf count < 10000 Then
                count = count + 1000
            ElseIf count < 100000 Then
                count = count + 10000

            ElseIf count < 1000000 Then
                count = count + 100000

            ElseIf count < 100000000 Then
                count = count + 100000
            End If
        End While
        Return count
    End Function

    ''' <summary>
    ''' Shrinks the visible Y range by 20 % while it is above 1000: 20000 gives 16000, then 12800.
    ''' At or below 1000 nothing changes, so 1200 goes to 960 and stops there. Zooming in and then
    ''' out does not return to the start, because out adds only 10 %: 20000 gives 16000, then 17600.
    ''' </summary>
    Public Sub zoomIn()
        With FFTDiagram.Scope
            If .maxVisibleY > 1000 Then
                .maxVisibleY = .maxVisibleY - 0.2 * .maxVisibleY
                HasToUpdateYAxisLegend = True
                HasSomethingChanged = True
            Else
                HasToUpdateYAxisLegend = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' Widens the visible Y range by 10 % while it is below 10,000,000, and flags the Y legend only
    ''' when the range actually changed.
    ''' </summary>
    Public Sub zoomOut()
        With FFTDiagram.Scope
            If .maxVisibleY < 10000000 Then
                .maxVisibleY = .maxVisibleY + 0.1 * .maxVisibleY
                HasToUpdateYAxisLegend = True
                HasSomethingChanged = True
            Else
                HasToUpdateYAxisLegend = False
            End If
        End With

    End Sub

    Private Sub pbDiagram_MouseWheel(sender As Object, e As MouseEventArgs) Handles pbDiagram.MouseWheel
        Try
            ' Auto zoom is switched off first; otherwise zoom2fit in drawDiagram would overwrite
            ' the manual range on the next drawing.
            If IsAutoZoomModeActive = True Then btnAutoZoom_Click(Me, Nothing)

            ' Only the sign counts, so a small delta of a fine wheel zooms as a notch of 120 does.
            ' Each wheel event moves one zoom step whatever its size. A system setting of 0 lines
            ' makes every turn zoom out, and page-wise scrolling (-1) reverses the direction.
            If e.Delta * SystemInformation.MouseWheelScrollLines > 0 Then zoomIn() Else zoomOut()
            HasSomethingChanged = True

        Catch ex As Exception
            MessageBox.Show("Fehler bei Diagramm-Zoom:" & ex.ToString, "Fehler bei Zoom", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearchCOMPorts_Click(sender As Object, e As EventArgs) Handles btnSearchCOMPorts.Click
        FindAvailableWindowsCOMPorts()
    End Sub

#Region "COM Ports and Terminal"

    '' The serial port names, an empty list when they cannot be read
    Public Function getPortNamesSafe() As String()
        Try
            Return IO.Ports.SerialPort.GetPortNames()
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    ''' <summary>
    ''' Fills cbCOMPorts with the ports; a selection that is still listed stays, else the first
    ''' port is selected.
    ''' </summary>
    Private Sub FindAvailableWindowsCOMPorts()
        Dim strSelected As String = cbCOMPorts.Text
        Dim astrPorts() As String = getPortNamesSafe()
        ' Sorting compares whole strings, so "COM10" comes before "COM2".
        Array.Sort(astrPorts)
        cbCOMPorts.Items.Clear()
        cbCOMPorts.Items.AddRange(astrPorts)
        ' The text is captured before the list is cleared, so a port that is still present keeps
        ' its selection.
        If cbCOMPorts.Items.Contains(strSelected) Then
            cbCOMPorts.Text = strSelected
        ElseIf cbCOMPorts.Items.Count > 0 Then
            cbCOMPorts.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Asks each port for a frame ("@") and returns True with the first port that answers "[OK]".
    ''' </summary>
    Private Function probeCOMPorts(ByRef port As String) As Boolean
        ' Each port is opened at 115200 baud with 1 s timeouts, sent "@", and read line by line
        ' for up to 1.5 s. A port that is busy, raises a timeout or sends anything else lands in
        ' the Catch and is skipped. Using closes the port on every way out, including the early
        ' Return. This runs on the UI thread, so the window waits during the scan.
        For Each strPort As String In getPortNamesSafe()
            Try
                Using probePort As New IO.Ports.SerialPort(strPort, 115200)
                    probePort.ReadTimeout = 1000
                    probePort.WriteTimeout = 1000
                    probePort.Open()
                    probePort.DiscardInBuffer()
                    probePort.Write("@")
                    Dim dtEnd As DateTime = DateTime.Now.AddMilliseconds(1500)
                    While DateTime.Now < dtEnd
                        If probePort.ReadTo(EOL).Trim = "[OK]" Then
                            port = strPort
                            Return True
                        End If
                    End While
                End Using
            Catch ex As Exception
                ' No module answers on this port
            End Try
        Next
        Return False
    End Function

    '' Called by the serial thread: only collects the line, updateTerminalBox shows it
    Private Sub addTerminalListLine(ByVal line As String)
        ' lstTerminal is both the buffer and the lock object shared with updateTerminalBox.
        SyncLock lstTerminal
            lstTerminal.Add(line)
        End SyncLock
    End Sub

    '' Moves the collected lines into the terminal window (UI thread)
    Private Sub updateTerminalBox()
        SyncLock lstTerminal
            ' Leaving early from inside SyncLock still releases the lock.
            If lstTerminal.Count = 0 Then Exit Sub
            ViRATerminal.lbTerminal.Items.AddRange(lstTerminal.ToArray())
            lstTerminal.Clear()
        End SyncLock
        ' Scrolls so that the newest line is visible.
        ViRATerminal.lbTerminal.TopIndex = ViRATerminal.lbTerminal.Items.Count - 1
    End Sub

    Private Sub btnLog_Click(sender As Object, e As EventArgs) Handles btnLog.Click
        If ViRATerminal.Visible Then
            ViRATerminal.Hide()
            btnLog.Image = My.Resources.LOG_OFF
        Else
            ViRATerminal.Show()
            btnLog.Image = My.Resources.LOG_ON
        End If
    End Sub

    ''' <summary>
    ''' The answer to "modstat" arrives through the serial thread and appears in the terminal when
    ''' the display loop next calls updateTerminalBox.
    ''' </summary>
    Private Sub btnModuleInfo_Click(sender As Object, e As EventArgs) Handles btnModuleInfo.Click
        sendViRAcommand("modstat")
        ViRATerminal.Show()
        btnLog.Image = My.Resources.LOG_ON
    End Sub

    Private Sub btnAutoSearch_Click(sender As Object, e As EventArgs) Handles btnAutoSearch.Click
        Dim strPort As String = ""
        Cursor = Cursors.WaitCursor
        If probeCOMPorts(strPort) Then
            ' The list is refreshed first so that the found port is among the items when it is
            ' selected.
            FindAvailableWindowsCOMPorts()
            cbCOMPorts.Text = strPort
        Else
            MessageBox.Show("Es wurde kein ViRA Modul gefunden!", "Automatische Erkennung", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Cursor = Cursors.Arrow
    End Sub

    Private Sub cbCOMPorts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCOMPorts.SelectedIndexChanged
        If Not IsViRAConnected Then tslblConnectionState.Text = "Keine Verbindung (" & cbCOMPorts.Text & ")"
    End Sub

#End Region

#Region "GUI State"

    '' While commands are exchanged with ViRA no other change can be started
    Private Sub disableGUI()
        ' Only the form's top-level controls are touched; their children follow their containers'
        ' state.
        For Each ctrl As Control In Controls
            ctrl.Enabled = False
        Next
        Cursor = Cursors.WaitCursor
    End Sub

    Private Sub enableGUI()
        ' Enables everything and then lets setControls disable what the current mode forbids, so
        ' the order of these two steps matters.
        For Each ctrl As Control In Controls
            ctrl.Enabled = True
        Next
        setControls()
    End Sub

    '' Resets the change marks (BurlyWood) of the module settings
    Private Sub clearColorIndicator()
        For Each ctrl As Control In New Control() {nudMaxRPM, nudminRPM, nudMainRatio, nudTailRatio, txbModelName, nudRMSAlarm,
                                                   cbACCScale, cbSensorMode, cbGYScale, cbAxis, cbRPMLimit, cbModuleEmulation, nudMeanVal,
                                                   txbVibMain, txbVibTail, txbVibMisc, txbVibEngine, txbVibIdle,
                                                   nudAlarmHead, nudAlarmTail, nudAlarmMisc, nudAlarmEngine}
            ctrl.BackColor = Color.White
        Next
    End Sub

#End Region

#Region "Live Analysis"

    '' Draws the diagram without a connection (snapshot mode)
    Private WithEvents tmrSnapshotDiagram As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

    '' When the next automatic snapshot is due
    Private dtNextAutomaticSnapshot As DateTime

    '' Set when the window is closed while connected; the display loop ends first, then closes it
    Private IsCloseRequested As Boolean = False

    '' Runs on the UI thread while connected to ViRA and shows what SerialHandler receives
    Private Sub DiagramLoopProc()
        While IsViRAConnected
            If IsNewConfigFromViRA Then showModuleConfiguration()
            If IsFFTComplete Then showLiveValues()
            If IsFFTComplete Or HasSomethingChanged Then drawDiagram()
            updateTerminalBox()
            If bolSnapshotAutomatic AndAlso DateTime.Now >= dtNextAutomaticSnapshot Then
                ' The next due time is set before saving, so the interval counts from the start of
                ' each save.
                dtNextAutomaticSnapshot = DateTime.Now.AddSeconds(nudSnapshotInterval.Value)
                btnSnapshotSave_Click(Me, Nothing)
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        If IsCloseRequested Then BeginInvoke(New Action(AddressOf Close))
        setControls()
    End Sub

    '' Shows the configuration read from ViRA; the change handlers skip while IsNewConfigFromViRA is set
    Private Sub showModuleConfiguration()
        Try
            nudModelId.Value = modelId
            txbModelName.Text = modelName
            nudMainRatio.Value = mainRatio
            nudTailRatio.Value = tailRatio
            nudminRPM.Value = minHeadRPM
            nudMaxRPM.Value = maxHeadRPM
            nudMinTailRPM.Value = minTailRPM
            nudMaxTailRPM.Value = maxTailRPM
            nudMinEngineRPM.Value = minEngineRPM
            nudMaxEngineRPM.Value = maxEngineRPM
            nudRMSAlarm.Value = strRMSAlarm
            txbVibMain.Text = strVibHead
            txbVibTail.Text = strVibTail
            txbVibEngine.Text = strVibEngine
            txbVibMisc.Text = strVibMisc
            txbVibIdle.Text = strVibIdle
            Dim astrTones() As String = strAlarmTones.Split("/"c)
            nudAlarmHead.Value = astrTones(0)
            nudAlarmTail.Value = astrTones(1)
            nudAlarmEngine.Value = astrTones(2)
            nudAlarmMisc.Value = astrTones(3)
            cbSensorMode.Text = strSense
            cbACCScale.Text = strACCScale
            cbGYScale.Text = strGYScale
            cbAxis.Text = strAxis
            cbRPMLimit.Text = strRPMMax
            cbModuleEmulation.Text = strEmulationType
            nudMeanVal.Value = strMeanValCount
            cbUseDI.Checked = UseDelayedInit
            lblFirmwareVersion.Text = VERSION
        Catch ex As Exception
            tsslblInformation.Text = "Konfiguration unvollständig: " & ex.Message
        End Try
        clearColorIndicator()
        IsNewConfigFromViRA = False
    End Sub

    '' The mean of the integrator rows filled so far
    Private Function getIntegratorMean() As Double()
        ' Uses the full depth once the integrator is filled, else the rows collected so far, with
        ' at least 1 to avoid dividing by zero. With a depth of 20 and a count of 5, rows 0 to 4
        ' are averaged. With a count of 0, row 0 is read and divided by 1.
        Dim intRows As Integer = If(IsIntegratorFilled, MaxIntegratorDepth, Math.Max(IntegratorCount, 1))
        Dim adblMean(FFT_SIZE_RESULT - 1) As Double
        For i As Integer = 0 To FFT_SIZE_RESULT - 1
            For r As Integer = 0 To intRows - 1
                adblMean(i) += IntegratorFFTMagnitudes(r, i)
            Next
            adblMean(i) /= intRows
        Next
        Return adblMean
    End Function

    '' Draws the live channel and the loaded snapshots with the options of the diagram tab
    Private Sub drawDiagram()
        ' Cleared first, so a change made after this point leads to another drawing.
        HasSomethingChanged = False
        ' Takes each finished frame once by clearing IsFFTComplete, then passes either the plain
        ' magnitudes or the integrator mean.
        If IsViRAConnected And IsFFTComplete Then
            IsFFTComplete = False
            If UseIntegrator Then
                FFTDiagram.setRawData(FFTFreqs, getIntegratorMean(), FFT_SIZE_RESULT, 60, 1, 0)
            Else
                FFTDiagram.setRawData(FFTFreqs, FFTMagnitudes, FFT_SIZE_RESULT, 60, 1, 0)
            End If
        End If
        ' The live curve shows only while connected and while the Live button is on.
        FFTDiagram.SetChannelActive(0, IsViRAConnected And bolShowLive)
        Dim cbChannels() As CheckBox = {cbChannel1, cbChannel2, cbChannel3, cbChannel4}
        For ch As Integer = 1 To 4
            FFTDiagram._bolChannelVisible(ch) = cbChannels(ch - 1).Checked
            FFTDiagram.setChannelName(ch, If(cbSnapshotDetailAsLegend.Checked, generateSnapshotLblHeader(snapshotInfo(ch)), "Kanal " & ch))
        Next
        ' Compares the range before and after zoom2fit so that the Y labels are rebuilt only when
        ' the fit changed it.
        If IsAutoZoomModeActive Then
            Dim dblLastMaxY As Double = FFTDiagram.Scope.maxVisibleY
            FFTDiagram.zoom2fit(FFT_SIZE_RESULT)
            If dblLastMaxY <> FFTDiagram.Scope.maxVisibleY Then HasToUpdateYAxisLegend = True
        End If
        bolShowHz = cbShowHz.Checked
        bolShowRpm = cbShowRPM.Checked
        With FFTDiagram
            .Scope.maxVisibleX = intScopeMaxRPM
            ._bolShowMeas = cbShowMeasDots.Checked
            ._bolUseDotLine = cbUseDotLineStyle.Checked
            ._bolHighQuality = cbUseSmoothing.Checked
            ._bolShowMax = IsShowMaxMagnitudeModeActive
            .removeMarker(-1)
            ' The marker is placed at the snapped peak near the mouse, and only while the diagram
            ' has focus.
            If IsDiagramFocused Then .addMarker(snapMarkerX(MouseX))
            .ClearDiagram()
            .DrawXAxisGrid(NUM_GRID_X)
            .DrawYAxisGrid(NUM_GRID_Y)
            .DrawXAxisMarks()
            .DrawYAxisMarks()
            .UpdateDiagram()
        End With
        drawDiagramLabels(FFTDiagram.Image())
        pbDiagram.Image = FFTDiagram.Image()
        pbDiagram.Refresh()
        ' Rebuilding the legend comes last because auto zoom above can set the Y flag.
        If HasToUpdateXAxisLegend Or HasToUpdateYAxisLegend Then DrawXYAxisDiagramLegend()
    End Sub

    '' The curve the cursor reads: live while connected, else a drawn snapshot channel,
    '' the last loaded one first
    Private Function cursorChannel() As Integer
        ' Example: if intPeakChannel is 3 and channel 3 is active and checked, 3 is returned. If
        ' intPeakChannel is 0 or -1 it is skipped, and channels 1 to 4 are tried in order. With
        ' none drawn the result is 0.
        If IsViRAConnected Then Return 0
        Dim cbChannels() As CheckBox = {cbChannel1, cbChannel2, cbChannel3, cbChannel4}
        For Each ch As Integer In {intPeakChannel, 1, 2, 3, 4}
            If ch >= 1 AndAlso ch <= 4 AndAlso FFTDiagram.IsChannelActive(ch) AndAlso cbChannels(ch - 1).Checked Then Return ch
        Next
        Return 0
    End Function

    '' The marker snaps to the highest point within nudSnapRadius pixels
    Private Function snapMarkerX(ByVal x As Integer) As Integer
        ' Scans from x minus the radius to x plus the radius and moves only on a strictly higher
        ' value, so x itself wins ties. A flat curve with a radius of 3 at x = 100 keeps 100, and
        ' a radius of 0 always returns x.
        Dim ch As Integer = cursorChannel()
        Dim intBestX As Integer = x
        For dx As Integer = -nudSnapRadius.Value To nudSnapRadius.Value
            If FFTDiagram.getDiagramValueAtX(x + dx, ch) > FFTDiagram.getDiagramValueAtX(intBestX, ch) Then intBestX = x + dx
        Next
        Return intBestX
    End Function

    '' The title and the sources of vibration, at their RPM, in the diagram
    Private Sub drawDiagramLabels(ByVal bmp As Bitmap)
        ' Draws into the diagram bitmap itself, so the texts are part of screenshots taken from
        ' it.
        Using g As Graphics = Graphics.FromImage(bmp), brText As New SolidBrush(Color.White), penComp As New Pen(Color.Gray)
            penComp.DashStyle = Drawing2D.DashStyle.Dash
            If cbShowDiagramTitle.Checked Then
                ' Disconnected, the title comes from the snapshot of intPeakChannel; negative
                ' values fall back to index 0.
                Dim strTitle As String = If(IsViRAConnected, modelName, snapshotInfo(Math.Max(intPeakChannel, 0)).MODELNAME)
                g.DrawString(strTitle, Font, brText, (bmp.Width - g.MeasureString(strTitle, Font).Width) / 2, 2)
            End If
            If cbShowComponentNames.Checked And IsViRAConnected Then
                Dim comps() As CheckBox = {cbShowCompMain, cbShowCompTail, cbShowCompEngine, cbShowCompMisc}
                Dim names() As Label = {lblCompA, lblCompB, lblCompC, lblCompD}
                Dim rpms() As String = {strHeadRPM, strTailRPM, strEngineRPM, strMiscRPM}
                For i As Integer = 0 To 3
                    Dim dblRPM As Double
                    ' An RPM is drawn only if it is checked, parses as a number in the current
                    ' culture, and is positive. 1500 RPM becomes 25 Hz, and Frequency2DiagXValue
                    ' turns that into the x of the dashed line. Names stack 12 px apart so that
                    ' close lines stay readable.
                    If comps(i).Checked AndAlso Double.TryParse(rpms(i), dblRPM) AndAlso dblRPM > 0 Then
                        Dim x As Integer = Frequency2DiagXValue(dblRPM / 60)
                        g.DrawLine(penComp, x, 14, x, bmp.Height)
                        g.DrawString(names(i).Text.TrimEnd(":"c), Font, brText, x + 2, 14 + 12 * i)
                    End If
                Next
            End If
        End Using
    End Sub

    '' Shows the values of the last frame (once per frame)
    Private Sub showLiveValues()
        lblPeakInfo.Text = generateFreqRPMMagInfo(PeakFrequency(1), PeakMagnitude(1))
        lblTemperature.Text = unitTemperature.ToString("0.0") & "°C"
        lblRMSLive.Text = RMS.ToString("0.00")
        lblRMSAvg.Text = AverageRMS.ToString("0.00")
        lblRMSMax.Text = MaxRMS.ToString("0.00")
        lblRMSLive.BackColor = If(bolRMSAlert, Color.Red, Color.Transparent)
        lblVibLiveHead.Text = strVibLiveHead
        lblVibLiveTail.Text = strVibLiveTail
        lblVibLiveEngine.Text = strVibLiveEngine
        lblVibLiveMisc.Text = strVibLiveMisc
        lblVibAvgHead.Text = strVibAvgHead
        lblVibAvgTail.Text = strVibAvgTail
        lblVibAvgEngine.Text = strVibAvgEngine
        lblVibAvgMisc.Text = strVibAvgMisc
        lblVibMaxHead.Text = strVibMaxHead
        lblVibMaxTail.Text = strVibMaxTail
        lblVibMaxEngine.Text = strVibMaxEngine
        lblVibMaxMisc.Text = strVibMaxMisc
        lblVibLiveRPMHead.Text = strHeadRPM.Trim
        lblVibLiveRPMTail.Text = strTailRPM.Trim
        lblVibLiveRPMEngine.Text = strEngineRPM.Trim
        lblVibLiveRPMMisc.Text = strMiscRPM.Trim
        lblRunState.Text = If(IsAnalyzedSystemIdle, "Leerlauf", "Läuft")
        lblRunState.BackColor = If(IsAnalyzedSystemIdle, Color.Yellow, Color.Lime)
        lblgForceMaxX.Text = strgForceXMax
        lblgForceMaxY.Text = strgForceYMax
        lblgforceMaxZ.Text = strgForceZMax
        lblgForceMinX.Text = strgForceXMin
        lblgForceMinY.Text = strgForceYMin
        lblgForceMinZ.Text = strgForceZMin
        If UseIntegrator Then
            ' Integer division truncates: with a depth of 40, a count of 10 shows 25 % and a count
            ' of 3 shows 7 %.
            lblIntegratorState.Text = If(IsIntegratorFilled, 100, IntegratorCount * 100 \ MaxIntegratorDepth) & "%"
        End If
        tslblConnectionState.Text = strConnectionState
    End Sub

    Private Sub tmrSnapshotDiagram_Tick(sender As Object, e As EventArgs) Handles tmrSnapshotDiagram.Tick
        ' While connected the display loop draws, so the timer only covers snapshot viewing.
        If IsSnapshotMode And Not IsViRAConnected And HasSomethingChanged Then drawDiagram()
    End Sub

    '' Removes the axis labels that have to be redrawn, then draws them anew
    Private Sub DrawXYAxisDiagramLegend()
        ' Old labels are removed from the form and disposed before DrawXYAxisLegendText creates
        ' new ones and clears the flags, which keeps one set per axis.
        If HasToUpdateXAxisLegend Then
            For Each lbl As Label In XAxisLabels
                Controls.Remove(lbl)
                lbl.Dispose()
            Next
            XAxisLabels.Clear()
        End If
        If HasToUpdateYAxisLegend Then
            For Each lbl As Label In YAxisLabels
                Controls.Remove(lbl)
                lbl.Dispose()
            Next
            YAxisLabels.Clear()
        End If
        DrawXYAxisLegendText()
    End Sub

#End Region

#Region "Toolbar and Diagram Options"

    Private Sub btnAutoZoom_Click(sender As Object, e As EventArgs) Handles btnAutoZoom.Click
        ' The wheel and the zoom buttons call this only while auto zoom is active, so for them it
        ' always switches it off.
        IsAutoZoomModeActive = Not IsAutoZoomModeActive
        btnAutoZoom.Image = If(IsAutoZoomModeActive, My.Resources.AUTOZOOM_ON, My.Resources.AUTOZOOM_OFF)
        HasSomethingChanged = True
    End Sub

    Private Sub btnZoom_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click, btnZoomOut.Click
        If IsAutoZoomModeActive Then btnAutoZoom_Click(Me, Nothing)
        ' The shared handler tells the two buttons apart by sender.
        If sender Is btnZoomIn Then zoomIn() Else zoomOut()
    End Sub

    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        IsHoldModeActive = Not IsHoldModeActive
        btnPause.Image = If(IsHoldModeActive, My.Resources.PAUSE_ON, My.Resources.PAUSE_OFF)
    End Sub

    Private Sub btnLive_Click(sender As Object, e As EventArgs) Handles btnLive.Click
        bolShowLive = Not bolShowLive
        btnLive.Image = If(bolShowLive, My.Resources.LIVE_ON, My.Resources.LIVE_OFF)
        HasSomethingChanged = True
    End Sub

    Private Sub btnMax_Click(sender As Object, e As EventArgs) Handles btnMax.Click
        IsShowMaxMagnitudeModeActive = Not IsShowMaxMagnitudeModeActive
        btnMax.Image = If(IsShowMaxMagnitudeModeActive, My.Resources.MAX_ON, My.Resources.MAX_OFF)
        HasSomethingChanged = True
    End Sub

    Private Sub btnIntegrator_Click(sender As Object, e As EventArgs) Handles btnIntegrator.Click
        UseIntegrator = Not UseIntegrator
        btnIntegrator.Image = If(UseIntegrator, My.Resources.INTEGRATOR_ON, My.Resources.INTEGRATOR_OFF)
        lblIntegratorState.Text = "0%"
    End Sub

    '' Kurz, Mittel, Normal, Lang: the number of frames the integrator holds; restarts it
    Private Sub cbIntegrationTime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIntegrationTime.SelectedIndexChanged
        ' Restarts the integrator and allocates arrays with VB upper bounds. Index 2 gives a depth
        ' of 40, with 41 rows and 2049 columns. The index selects 10, 20, 40 or 80 frames.
        IntegratorCount = 0
        IsIntegratorFilled = False
        MaxIntegratorDepth = New Integer() {10, 20, 40, 80}(cbIntegrationTime.SelectedIndex)
        IntegratorFFTMagnitudes = New Double(MaxIntegratorDepth, 2048) {}
        IntegratorFFTFrequencies = New Double(MaxIntegratorDepth, 2048) {}
    End Sub

    Private Sub btnHideOptions_Click(sender As Object, e As EventArgs) Handles btnHideOptions.Click
        Dim tabCont As Control = Controls("tabCont")
        ' The tab control is looked up by name. The form grows or shrinks by its width so that the
        ' diagram area keeps its size.
        tabCont.Visible = Not tabCont.Visible
        Width += If(tabCont.Visible, tabCont.Width, -tabCont.Width)
        btnHideOptions.Image = If(tabCont.Visible, My.Resources.MINIMIZE, My.Resources.MAXIMIZE)
    End Sub

    Private Sub btnScreenshot_Click(sender As Object, e As EventArgs) Handles btnScreenshot.Click
        Dim bmp As Bitmap = Nothing
        ' The clipboard is set only when generateSnapshotBitmap reports success.
        If generateSnapshotBitmap(bmp) Then Clipboard.SetImage(bmp)
    End Sub

    Private Sub btnSaveScreenshot_Click(sender As Object, e As EventArgs) Handles btnSaveScreenshot.Click
        Dim bmp As Bitmap = Nothing
        Using saveFd As New SaveFileDialog
            saveFd.Filter = "PNG Bild (*.png)|*.png"
            saveFd.Title = "Diagramm speichern"
            ' The bitmap is generated before the dialog; if that fails, AndAlso skips the dialog
            ' entirely.
            If generateSnapshotBitmap(bmp) AndAlso saveFd.ShowDialog() = DialogResult.OK Then bmp.Save(saveFd.FileName, Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Sub nudGridLines_ValueChanged(sender As Object, e As EventArgs) Handles nudGridLinesX.ValueChanged, nudGridLinesY.ValueChanged
        ' Both counts are read again whichever control changed.
        NUM_GRID_X = nudGridLinesX.Value
        NUM_GRID_Y = nudGridLinesY.Value
        HasSomethingChanged = True
    End Sub

    '' The drawing reads these options, a change only has to redraw
    Private Sub diagramOption_Changed(sender As Object, e As EventArgs) Handles cbShowHz.CheckedChanged, cbShowRPM.CheckedChanged, cbShowMeasDots.CheckedChanged,
            cbUseDotLineStyle.CheckedChanged, cbUseSmoothing.CheckedChanged, cbShowDiagramTitle.CheckedChanged, cbSnapshotDetailAsLegend.CheckedChanged,
            cbShowComponentNames.CheckedChanged, cbShowCompMain.CheckedChanged, cbShowCompTail.CheckedChanged, cbShowCompEngine.CheckedChanged,
            cbShowCompMisc.CheckedChanged, cbShowViRAStyleMags.CheckedChanged, nudSnapRadius.ValueChanged,
            cbChannel1.CheckedChanged, cbChannel2.CheckedChanged, cbChannel3.CheckedChanged, cbChannel4.CheckedChanged
        ' The names option also gates the four component checkboxes in setControls. The ViRA-style
        ' option changes the Y label texts, so the Y legend must be rebuilt.
        If sender Is cbShowComponentNames Then setControls()
        If sender Is cbShowViRAStyleMags Then HasToUpdateYAxisLegend = True
        HasSomethingChanged = True
    End Sub

    Private Sub pbChannelColor_Click(sender As Object, e As EventArgs) Handles pbChannelColorLive.Click, pbChannelColor1.Click, pbChannelColor2.Click, pbChannelColor3.Click, pbChannelColor4.Click
        ' The dialog opens on the box's current colour, and only OK changes it.
        colorDlg.Color = CType(sender, PictureBox).BackColor
        If colorDlg.ShowDialog() = DialogResult.OK Then
            CType(sender, PictureBox).BackColor = colorDlg.Color
            updateChannelColors()
        End If
    End Sub

    Private Sub btnResetColor_Click(sender As Object, e As EventArgs) Handles btnResetColor.Click
        Dim boxes() As PictureBox = {pbChannelColorLive, pbChannelColor1, pbChannelColor2, pbChannelColor3, pbChannelColor4}
        Dim names() As String = {"colLive", "colChannel1", "colChannel2", "colChannel3", "colChannel4"}
        For i As Integer = 0 To 4
            ' The defaults are stored as strings in the settings metadata and converted with the
            ' invariant culture. The stored colours change only when the boxes are saved on close.
            boxes(i).BackColor = New ColorConverter().ConvertFromInvariantString(My.Settings.Properties(names(i)).DefaultValue)
        Next
        updateChannelColors()
    End Sub

    '' The colour boxes into the diagram and the channel labels
    Private Sub updateChannelColors()
        Dim boxes() As PictureBox = {pbChannelColorLive, pbChannelColor1, pbChannelColor2, pbChannelColor3, pbChannelColor4}
        Dim labels() As Label = {lblChannel1, lblChannel2, lblChannel3, lblChannel4, lblSnapshotInfo1, lblSnapshotInfo2, lblSnapshotInfo3, lblSnapshotInfo4}
        For i As Integer = 0 To 4
            FFTDiagram._channelColor(i) = boxes(i).BackColor
        Next
        For i As Integer = 0 To 7
            ' The eight labels map to boxes 1 to 4 via i Mod 4 + 1. lblSnapshotInfo2, at i = 5,
            ' gets box 2. The live colour colours no label.
            labels(i).ForeColor = boxes(i Mod 4 + 1).BackColor
        Next
        FFTDiagram.updateColors()
        HasSomethingChanged = True
    End Sub

#End Region

End Class
