' Handles the offline side of the main form and the transfer of settings to a connected ViRA
' module. A chosen .vir file is parsed into snapshotInfo for one of four channels and into the
' spectrum arrays, then handed to FFTDiagram and summarised in that channel's labels; unloading
' resets the labels and deactivates the channel. At the end of every load and unload,
' checkSnapshotDataInUse rebuilds IsSnapshotMode from the diagram's active channels. Most edited
' settings turn BurlyWood only while IsGUILoaded is set and IsNewConfigFromViRA is not. The send
' buttons transmit only values that differ from the module's, as "key=value" commands, most of
' them followed by WaitUntilViRAHasProcessedCommands, and then send "conf".
Imports System
Imports System.IO
Imports System.Text
Imports System.Threading
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region

#Region "Variables"

    'VARIABLES FOR FFT

#End Region

#Region "SNAPSHOTS"
    ''' <summary>
    ''' Empties one of the four snapshot slots, channel 1 to 4. It resets that slot's checkbox and
    ''' labels, turns its button back to "Laden" and deactivates the diagram channel. The channel
    ''' must be switched off before checkSnapshotDataInUse runs, because that call rebuilds
    ''' IsSnapshotMode from the channels still active. If no other channel is loaded, snapshot mode
    ''' then ends. A channel outside 1 to 4 matches no Case and then fails on the button array
    ''' index.
    ''' </summary>
    Private Function UnloadSnapshot(ByVal channel As Integer) As Boolean
        ' The array index is channel minus 1, so the button order here must match the channel
        ' numbers.
        Dim btnSnapshots() As Button = New Button() {btnLoadSnapshot1, btnLoadSnapshot2, btnLoadSnapshot3, btnLoadSnapshot4}
        Select Case channel
            Case 1
                cbChannel1.Checked = False
                cbChannel1.Enabled = False
                lblChannel1.Text = "-"
                lblSnapshotInfo1.Text = "-"
            Case 2
                cbChannel2.Checked = False
                cbChannel2.Enabled = False
                lblChannel2.Text = "-"
                lblSnapshotInfo2.Text = "-"

            Case 3
                cbChannel3.Checked = False
                cbChannel3.Enabled = False
                lblChannel3.Text = "-"
                lblSnapshotInfo3.Text = "-"

            Case 4
                cbChannel4.Checked = False
                cbChannel4.Enabled = False
                lblChannel4.Text = "-"
                lblSnapshotInfo4.Text = "-"

        End Select

        ' "Laden" here and "Entfernen" in LoadSnapshot are what btnLoadSnapshot_Click reads to
        ' choose between loading and unloading, so these texts must stay in step with that check.
        btnSnapshots(channel - 1).Text = "Laden"
        FFTDiagram.SetChannelActive(channel, False)
        checkSnapshotDataInUse()
        HasSomethingChanged = True
    End Function

    ''' <summary>
    ''' Lets the user pick a .vir file and loads it into the given channel. Header lines starting
    ''' with ";" fill snapshotInfo(channel). Data rows fill the shared FFTFreqs/FFTMagnitudes
    ''' buffers and this channel's ChannelFreqs/ChannelMagnitudes rows, and then the diagram and the
    ''' channel labels are refreshed. Returns True on success and False on cancel or error; on every
    ''' path the Finally block recomputes snapshot mode.
    ''' </summary>
    Private Function LoadSnapshot(ByVal channel As Integer) As Boolean
        ' Starts at -1 and is raised before each line is examined, so it holds the zero-based
        ' index of the line being parsed. An error on the first line reports 0, and an error
        ' before any line is read, such as a file that cannot be opened, reports -1.
        Dim lineCounter As Integer = -1

        Try
            Dim btnSnapshots() As Button = New Button() {btnLoadSnapshot1, btnLoadSnapshot2, btnLoadSnapshot3, btnLoadSnapshot4}
            Dim filePath As String = ""
            Dim snapshotDirectory As String = ""
            Dim snapshotModelName As String = ""
            Dim session As String = ""
            Dim measurementVariant As String = ""

            Using openFd = New OpenFileDialog()
                With openFd
                    ' The last used folder is reused only if it still exists; otherwise the dialog
                    ' picks its own start folder.
                    If Directory.Exists(txbSnapshotDirectory.Text) Then
                        .InitialDirectory = txbSnapshotDirectory.Text
                    End If
                    .Filter = "ViRA Snapshot (*.vir)|*.vir|ViRA Snpashot txt (*.vir.txt)|*.vir.txt"
                    openFd.Title = "ViRA Snapshot laden"
                    If openFd.ShowDialog() = DialogResult.OK Then
                        snapshotDirectory = System.IO.Path.GetDirectoryName(openFd.FileName)
                        filePath = openFd.FileName
                        ' Stored here so the next open dialog and btnOpenSnapshotDir start from
                        ' the same folder.
                        txbSnapshotDirectory.Text = snapshotDirectory
                        IsSnapshotMode = True

                        System.Threading.Thread.Sleep(100)
                        Dim position As Integer = 0

                        ' Index 1 holds the peak of the file being loaded and is cleared for each
                        ' load. Index 0 is not cleared here, so it keeps the largest magnitude
                        ' seen across loads.
                        PeakFrequency(1) = 0
                        PeakMagnitude(1) = 0

                        With snapshotInfo(channel)
                            ' These three keys may be absent from a file, in which case "?" shows
                            ' in the info label.
                            .RPMRANGE = "?"
                            .MAINRATIO = "?"
                            .TAILRATIO = "?"


                            ' The whole file is read with the system default encoding. The first
                            ' line starting with ";FREQ" ends parsing, so any lines after it are
                            ' ignored.
                            For Each line In System.IO.File.ReadAllLines(filePath, System.Text.Encoding.Default)
                                lineCounter += 1
                                If line.StartsWith(";FREQ") Then
                                    Exit For
                                ElseIf line.StartsWith(";MODEL") Then
                                    ' Header lines are "key=value", and only the text between the
                                    ' first and second "=" is kept. A line with no "=" throws, and
                                    ' the Catch reports it with the line number.
                                    .MODELNAME = line.Split("="c)(1)
                                ElseIf line.StartsWith(";SESSION") Then
                                    .SESSION = line.Split("="c)(1)
                                ElseIf line.StartsWith(";VARIANT") Then
                                    .MEASVARIANT = line.Split("="c)(1)
                                ElseIf line.StartsWith(";SAMPLERATE") Then
                                    .SAMPLERATE = line.Split("="c)(1)
                                ElseIf line.StartsWith(";TEMPERATURE") Then
                                    ' A value such as "21.5C" is cut at the first "C", leaving
                                    ' "21.5"; setLiveInfo and the info label add "°C" back.
                                    .TEMPERATURE = line.Split("="c)(1).Split("C"c)(0)
                                ElseIf line.StartsWith(";TIMESTAMP") Then ';2013-07-03_1300_36
                                    .TIMESTAMP = line.Split("="c)(1)
                                ElseIf line.StartsWith(";RMS") Then
                                    ' CDbl parses with the current culture, so the decimal
                                    ' separator in the file must match the machine's settings.
                                    .RMS = CDbl(line.Split("="c)(1))
                                ElseIf line.StartsWith(";MAINRATIO") Then
                                    .MAINRATIO = line.Split("="c)(1)
                                ElseIf line.StartsWith(";TAILRATIO") Then
                                    .TAILRATIO = line.Split("="c)(1)
                                ElseIf line.StartsWith(";RPMRANGE") Then
                                    .RPMRANGE = line.Split("="c)(1)
                                Else
                                    ' Other comment lines are skipped without advancing position,
                                    ' so only data rows fill the arrays.
                                    If line.StartsWith(";") Then Continue For

                                    ' A data row has at least three ";"-separated fields, and
                                    ' field 0 is ignored: "0;120;3400" gives frequency 120 and
                                    ' magnitude 3400. A file with more rows than the arrays hold
                                    ' raises an index error, which is caught below.
                                    FFTFreqs(position) = CInt(line.Split(";"c)(1))
                                    FFTMagnitudes(position) = CInt(line.Split(";"c)(2))

                                    ' The shared buffers are overwritten by the next load, so this
                                    ' per-channel copy is what keeps this channel's spectrum.
                                    ChannelFreqs(channel, position) = FFTFreqs(position)
                                    ChannelMagnitudes(channel, position) = FFTMagnitudes(position)

                                    ' The test is strictly greater, so with equal magnitudes the
                                    ' earliest row keeps the peak. If no magnitude exceeds 0,
                                    ' intPeakChannel keeps its earlier value.
                                    If FFTMagnitudes(position) > PeakMagnitude(1) Then
                                        'Detected new peak
                                        PeakMagnitude(1) = FFTMagnitudes(position)
                                        PeakFrequency(1) = FFTFreqs(position)

                                        intPeakChannel = channel
                                    End If
                                    If PeakMagnitude(0) < FFTMagnitudes(position) Then
                                        PeakMagnitude(0) = FFTMagnitudes(position)
                                        PeakFrequency(0) = FFTFreqs(position)
                                    End If

                                    position += 1
                                End If
                            Next
                            ' Runs after all rows are read, so the peak label reflects the
                            ' complete file.
                            setLiveInfo(intPeakChannel)
                        End With
                    Else
                        ' Cancel leaves with the default False; the Finally block still runs
                        ' checkSnapshotDataInUse.
                        Exit Function
                    End If
                End With
            End Using

            ' When offline, the controls are refreshed here; while connected, setControls is not
            ' called from this point.
            If Not IsViRAConnected Then
                setControls()
            End If

            Dim capText As String = "Offline Analyse: '" & Path.GetFileNameWithoutExtension(filePath) & "'"
            Select Case channel
                Case 1
                    cbChannel1.Checked = True
                    cbChannel1.Enabled = True
                    lblChannel1.Text = generateSnapshotLblHeader(snapshotInfo(channel))
                    lblSnapshotInfo1.Text = generateSnapshotLblInfo(snapshotInfo(channel))
                Case 2
                    cbChannel2.Checked = True
                    cbChannel2.Enabled = True
                    lblChannel2.Text = generateSnapshotLblHeader(snapshotInfo(channel))
                    lblSnapshotInfo2.Text = generateSnapshotLblInfo(snapshotInfo(channel))

                Case 3
                    cbChannel3.Checked = True
                    cbChannel3.Enabled = True
                    lblChannel3.Text = generateSnapshotLblHeader(snapshotInfo(channel))
                    lblSnapshotInfo3.Text = generateSnapshotLblInfo(snapshotInfo(channel))

                Case 4
                    cbChannel4.Checked = True
                    cbChannel4.Enabled = True
                    lblChannel4.Text = generateSnapshotLblHeader(snapshotInfo(channel))
                    lblSnapshotInfo4.Text = generateSnapshotLblInfo(snapshotInfo(channel))

            End Select

            ' Averages, maxima and old traces are cleared before setRawData, so the resets cannot
            ' remove the data just passed in. zoom2fit then scales the view to the new spectrum.
            FFTDiagram.clearAverage(0)
            FFTDiagram.clearMax(channel)
            FFTDiagram.ClearDiagram()
            FFTDiagram.setRawData(FFTFreqs, FFTMagnitudes, FFT_SIZE_RESULT, 60, 1, channel)
            FFTDiagram.SetChannelActive(channel, True)
            HasToUpdateYAxisLegend = True
            FFTDiagram.zoom2fit(FFT_SIZE_RESULT)
            ' Set only after every step above has succeeded, so a failed load leaves "Laden" and
            ' the next click tries loading again.
            btnSnapshots(channel - 1).Text = "Entfernen"
            Return True
        Catch ex As Exception
            ' Clears snapshot mode; the Finally block sets it again while other channels hold data.
            IsSnapshotMode = False
            MessageBox.Show("Fehler bei der Verarbeitung von Snapshot Daten in Zeile " & lineCounter.ToString() & ": " & CR & ex.Message, "Snapshot Verarbeitung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            setControls()
            Return False
        Finally
            checkSnapshotDataInUse()
        End Try
    End Function


    ''' <summary>
    ''' Snapshot mode depends only on what FFTDiagram reports for channels 1 to 4, however those
    ''' channels were activated.
    ''' </summary>
    Sub checkSnapshotDataInUse()
        Try
            ' IsSnapshotMode tells whether a snapshot channel still holds data; offline the controls
            ' and the diagram follow at once. Exceptions from the diagram are ignored.
            IsSnapshotMode = False
            For channel As Int32 = 1 To 4
                If FFTDiagram.IsChannelActive(channel) Then
                    IsSnapshotMode = True
                End If
            Next
            If Not IsViRAConnected Then
                setControls()
                drawDiagram()
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

    Private Sub btnWindow_Click(sender As System.Object, e As System.EventArgs)
        If IsGUILoaded Then sendViRAcommand("window")
    End Sub

    Private Sub txbCmd_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyValue = Keys.Enter) Then
        End If
    End Sub

#Region "DIAGRAM RELATED"

    ''' <summary>
    ''' Maps 0 to 1 and passes every other value through. The Int64 is narrowed to Integer on
    ''' return, so a value beyond Integer's range throws OverflowException.
    ''' </summary>
    Function limitFreq(ByVal freq As Int64) As Integer
        If freq = 0 Then Return 1
        Return freq

    End Function

    ''' <summary>
    ''' Converts the scope maximum between RPM and Hz by a factor of 60 after bolUseHz has been
    ''' switched, and resets the control's limit to 4000 Hz or 240000 RPM (4000 × 60). For example,
    ''' 12000 RPM becomes 200 Hz, and 200 Hz becomes 12000 RPM. Each assignment to nudScopeMax.Value
    ''' fires nudScopeMax_ValueChanged, which already reads the new bolUseHz.
    ''' </summary>
    Private Sub calcDiagramScope()
        If Not IsGUILoaded Then Exit Sub
        Dim intMax As Integer = 0
        If bolUseHz Then
            ' The quotient is rounded when stored in an Integer: 100 RPM gives 1.67, which is
            ' stored as 2.
            intMax = nudScopeMax.Value / 60
            ' Lowering Maximum below the current Value makes NumericUpDown clamp Value to Maximum
            ' before the converted value is set.
            nudScopeMax.Maximum = 4000
            If intMax <= nudScopeMax.Maximum Then
                nudScopeMax.Value = intMax
            Else
                nudScopeMax.Value = nudScopeMax.Maximum
            End If
        Else
            intMax = nudScopeMax.Value * 60
            ' Maximum is raised before the assignment; otherwise a converted value such as 12000
            ' would exceed the Hz limit of 4000 and throw.
            nudScopeMax.Maximum = 240000
            If intMax <= nudScopeMax.Maximum Then
                nudScopeMax.Value = intMax
            Else
                nudScopeMax.Value = nudScopeMax.Maximum
            End If
        End If
    End Sub

    Private Sub cbUnit_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUnit.SelectedValueChanged
        Try
            ' Xor is true only when the stored unit differs from the selection, so picking the
            ' same unit again does not rescale the maximum a second time.
            If bolUseHz Xor (cbUnit.Text = "Hz") Then
                ' bolUseHz must change before calcDiagramScope, which chooses the conversion
                ' direction from it.
                bolUseHz = (cbUnit.Text = "Hz")
                calcDiagramScope()
            End If

            HasSomethingChanged = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei der Änderung der Diagrammoptionen " & CR & ex.Message, "Diagramm Optionen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FormMain_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Set first because the change handlers check IsGUILoaded and ignore changes made while
        ' the form was still being set up.
        IsGUILoaded = True
        ' An empty folder falls back to the user's desktop, so the open dialog in LoadSnapshot has
        ' a place to start.
        If txbSnapshotDirectory.Text = "" Then txbSnapshotDirectory.Text = My.Computer.FileSystem.SpecialDirectories.Desktop
        If cbAutoCheckUpdateOnStart.Checked Then
            Try
                ' A failed update check is reported but does not stop the form from opening.
                checkUpdateAvailableWeb(True)
            Catch ex As Exception
                MessageBox.Show("Fehler bei der Überprüfung auf Software-Update:" & CR & CR & ex.Message, "ViRA Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        tsslblInformation.Text = "-"
    End Sub

    Private Sub checkUpdateAvailableWebWrapper()
        checkUpdateAvailableWeb(True)
    End Sub

    Private Sub nudScopeMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudScopeMax.ValueChanged
        intScopeMax = nudScopeMax.Value
        ' In Hz mode the value is the frequency and the RPM is 60 times it; in RPM mode it is the
        ' other way round. So 200 in Hz mode and 12000 in RPM mode both give 200 and 12000.
        intScopeMaxFreq = If(bolUseHz, intScopeMax, intScopeMax / 60)
        intScopeMaxRPM = If(bolUseHz, intScopeMax * 60, intScopeMax)
        HasToUpdateXAxisLegend = True
        HasSomethingChanged = True
    End Sub

    Private Sub pbDiagram_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDiagram.MouseEnter
        IsDiagramFocused = True
        ' The cursor is hidden only while connected; MouseLeave shows it again when connected or
        ' in snapshot mode.
        If IsViRAConnected Then Cursor.Hide()
    End Sub

    Private Sub pbDiagram_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDiagram.MouseLeave
        IsDiagramFocused = False
        If IsViRAConnected Or IsSnapshotMode Then
            Cursor.Show()
            lblCursorInfo.Text = "+: - "
            HasSomethingChanged = True
        End If
    End Sub
#End Region

#Region "VIB LVLS"
    ''' <summary>
    ''' Accepts one uppercase letter A to Z followed by an integer 0 to 250, for example "B120". A
    ''' non-numeric tail returns False.
    ''' </summary>
    Function checkVibRange(ByVal strVib As String) As Boolean
        ' Checked before any indexing, because a lone letter would leave an empty number part.
        If strVib.Length < 2 Then Return False
        ' Convert.ToInt32 on a Char gives its character code, so only "A" (65) to "Z" (90) pass
        ' and lowercase letters fail.
        Dim charCode As Int32 = Convert.ToInt32(strVib(0))
        If charCode < Asc("A") Or charCode > Asc("Z") Then Return False
        If Not IsNumeric(strVib.Substring(1)) Then Return False
        Dim intVib As Integer = CInt(strVib.Substring(1))
        If intVib < 0 Or intVib > 250 Then Return False
        Return True
    End Function
#End Region

#Region "VIRA related functions"
    ''' <summary>
    ''' Sends each module setting whose control differs from the value last received from the
    ''' module, one "key=value" command at a time. It waits after each command so the module handles
    ''' them in order. Vibration levels that fail checkVibRange are not sent, and their text box
    ''' reverts to the module's value. The handler finishes with "conf" and clears the change
    ''' colours, and Finally re-enables the GUI in every case.
    ''' </summary>
    Private Sub btnUpdateModule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateModule.Click
        Try
            disableGUI()
            If Not txbModelName.Text = modelName Then
                If IsGUILoaded Then sendViRAcommand("modelname=" & txbModelName.Text)
                WaitUntilViRAHasProcessedCommands()
            End If
            If Not nudMainRatio.Value = mainRatio Then
                sendViRAcommand("main=" & nudMainRatio.Value.ToString())
                WaitUntilViRAHasProcessedCommands()
            End If
            If Not nudTailRatio.Value = tailRatio Then
                sendViRAcommand("tail=" & nudTailRatio.Text)
                WaitUntilViRAHasProcessedCommands()
            End If
            If nudRMSAlarm.Value <> strRMSAlarm Then
                sendViRAcommand("rmsAlarm=" & nudRMSAlarm.Text)
                WaitUntilViRAHasProcessedCommands()
            End If

            If nudminRPM.Value <> minHeadRPM Then
                sendViRAcommand("minrpm=" & nudminRPM.Value.ToString())
                WaitUntilViRAHasProcessedCommands()

            End If
            If nudMaxRPM.Value <> maxHeadRPM Then
                sendViRAcommand("maxrpm=" & nudMaxRPM.Value.ToString())
                WaitUntilViRAHasProcessedCommands()
            End If
            ' Levels such as "B120" are compared as text, so any edit to the text counts as a
            ' change, even one that keeps the same value.
            If strVibHead <> txbVibMain.Text Then
                If checkVibRange(txbVibMain.Text) Then
                    sendViRAcommand("mainlev=" & txbVibMain.Text)
                    WaitUntilViRAHasProcessedCommands()
                Else
                    txbVibMain.Text = strVibHead
                End If
            End If

            If strVibTail <> txbVibTail.Text Then
                If checkVibRange(txbVibTail.Text) Then
                    sendViRAcommand("taillev=" & txbVibTail.Text)
                    WaitUntilViRAHasProcessedCommands()
                Else
                    txbVibTail.Text = strVibTail
                End If
            End If

            If strVibEngine <> txbVibEngine.Text Then
                If checkVibRange(txbVibEngine.Text) Then
                    sendViRAcommand("enginelev=" & txbVibEngine.Text)
                    WaitUntilViRAHasProcessedCommands()
                Else
                    txbVibEngine.Text = strVibEngine
                End If
            End If
            If strVibMisc <> txbVibMisc.Text Then
                If checkVibRange(txbVibMisc.Text) Then
                    sendViRAcommand("misclev=" & txbVibMisc.Text)
                    WaitUntilViRAHasProcessedCommands()
                Else
                    txbVibMisc.Text = strVibMisc
                End If
            End If

            If strVibIdle <> txbVibIdle.Text Then
                If checkVibRange(txbVibIdle.Text) Then
                    sendViRAcommand("idlelev=" & txbVibIdle.Text)
                    WaitUntilViRAHasProcessedCommands()
                Else
                    txbVibIdle.Text = strVibIdle 'Resets back to original state 
                End If
            End If

            ' strAlarmTones holds the four tones as "head/tail/engine/misc", at indexes 0 to 3.
            ' These four commands are sent without waiting in between. A stored string with fewer
            ' than four parts throws here, and the Catch reports it.
            If Not nudAlarmHead.Value.ToString() = strAlarmTones.Split("/"c)(0) Then
                sendViRAcommand("alarmhead=" & nudAlarmHead.Value.ToString())
            End If
            If Not nudAlarmTail.Value.ToString() = strAlarmTones.Split("/"c)(1) Then
                sendViRAcommand("alarmtail=" & nudAlarmTail.Value.ToString())
            End If
            If Not nudAlarmEngine.Value.ToString() = strAlarmTones.Split("/"c)(2) Then
                sendViRAcommand("alarmengine=" & nudAlarmEngine.Value.ToString())
            End If
            If Not nudAlarmMisc.Value.ToString() = strAlarmTones.Split("/"c)(3) Then
                sendViRAcommand("alarmmisc=" & nudAlarmMisc.Value.ToString())
            End If

            sendViRAcommand("conf")

            'Clear color indicator for changed settings
            nudMaxRPM.BackColor = Color.White
            nudminRPM.BackColor = Color.White
            nudMainRatio.BackColor = Color.White
            nudTailRatio.BackColor = Color.White
            txbModelName.BackColor = Color.White
            nudRMSAlarm.BackColor = Color.White
            cbACCScale.BackColor = Color.White
            cbSensorMode.BackColor = Color.White
            txbVibMain.BackColor = Color.White
            txbVibTail.BackColor = Color.White
            txbVibMisc.BackColor = Color.White
            txbVibEngine.BackColor = Color.White
            txbVibIdle.BackColor = Color.White
            nudAlarmHead.BackColor = Color.White
            nudAlarmTail.BackColor = Color.White
            nudAlarmMisc.BackColor = Color.White
            nudAlarmEngine.BackColor = Color.White
            Cursor = Cursors.Arrow
        Catch ex As Exception
            enableGUI()
            MessageBox.Show("Fehler beim übertragen von Daten an ViRA:" & CR & ex.ToString(), "Datenübertragung ViRA", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            enableGUI()
        End Try
    End Sub

    Private Sub nudModelId_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudModelId.ValueChanged
        ' The guard ignores changes that come from a module update or from form setup, so only a
        ' user's change sends "model=".
        If (Not IsNewConfigFromViRA) And (IsGUILoaded) Then
            Try
                disableGUI()
                sendViRAcommand("model=" & nudModelId.Value)
                ' There is no timeout. The loop ends once IsNewConfigFromViRA becomes true or the
                ' session ends, and DoEvents keeps the form processing messages meanwhile.
                While Not IsNewConfigFromViRA And IsViRAConnected
                    Application.DoEvents()
                    Thread.Sleep(10)
                End While
                enableGUI()
                ' Set after the new configuration has arrived. clearColorIndicator then removes
                ' the change colours, since the controls now show the new model's values.
                IsViRAModelChanged = True
                clearColorIndicator()
            Catch ex As Exception
                enableGUI()
                MessageBox.Show("Fehler beim Modellwechsel: " & CR & ex.ToString(), "Modellauswahl", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try
        End If
    End Sub

    Private Sub nudminRPM_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudminRPM.ValueChanged
        If (Not IsNewConfigFromViRA) And (IsGUILoaded) Then
            ' BurlyWood marks a setting as changed but not yet sent. btnUpdateModule_Click resets
            ' it to White.
            nudminRPM.BackColor = Color.BurlyWood
        End If
    End Sub

    Private Sub nudMaxRPM_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMaxRPM.ValueChanged
        If (Not IsNewConfigFromViRA) And (IsGUILoaded) Then
            nudMaxRPM.BackColor = Color.BurlyWood
        End If
    End Sub
    Private Sub txbVibLevel_TextChanged(sender As Object, e As EventArgs) Handles txbVibMain.TextChanged, txbVibTail.TextChanged, txbVibEngine.TextChanged, txbVibMisc.TextChanged, txbVibIdle.TextChanged
        If (Not IsNewConfigFromViRA) And (IsGUILoaded) Then
            ' One handler serves all five level boxes, and sender tells which box to mark.
            CType(sender, TextBox).BackColor = Color.BurlyWood
        End If
    End Sub
    Private Sub txbModelName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbModelName.TextChanged
        If (Not IsNewConfigFromViRA) And (IsGUILoaded) Then
            CType(sender, TextBox).BackColor = Color.BurlyWood
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Scales a level bar: dblLevel is capped at 1, and the bar gets that share of intpbLevelWidth.
    ''' For example, 0.5 with a width of 200 gives 100 pixels and "(50%)", and 0.05 gives "(05%)".
    ''' Because dblLevel is ByRef, the cap at 1 is written back to the caller's variable. When lbl
    ''' is Nothing, only the bar changes.
    ''' </summary>
    Private Sub setLevelInformation(ByRef pictureBox As PictureBox, ByRef dblLevel As Double, ByRef lbl As Label)
        If dblLevel > 1 Then dblLevel = 1
        Dim intWidth As Integer = intpbLevelWidth * dblLevel
        If intWidth > intpbLevelWidth Then
            intWidth = intpbLevelWidth
        End If
        pictureBox.Width = intWidth
        If lbl IsNot Nothing Then lbl.Text = "(" & leadingZero(CInt(dblLevel * 100), 2) & "%)"
    End Sub

    ''' <summary>
    ''' Each of these double-click handlers clears the stored maximum of one level bar.
    ''' </summary>
    Private Sub pbHeadLevelMax_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dblHeadLevelMax = 0
    End Sub

    Private Sub pbEngineLevelMax_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dblEngineLevelMax = 0
    End Sub

    Private Sub pbMiscLevelMax_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dblMiscLevelMax = 0
    End Sub

    Private Sub pbmainLevelMax_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dblmainLevelMax = 0
    End Sub

    ''' <summary>
    ''' There is no IsNewConfigFromViRA or IsGUILoaded check here, so any index change, including
    ''' one made by code, marks the box.
    ''' </summary>
    Private Sub cbModuleSetting_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbACCScale.SelectedIndexChanged, cbGYScale.SelectedIndexChanged, cbAxis.SelectedIndexChanged, cbRPMLimit.SelectedIndexChanged, cbModuleEmulation.SelectedIndexChanged
        CType(sender, ComboBox).BackColor = Color.BurlyWood
    End Sub

    Private Sub cbSensorMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSensorMode.SelectedIndexChanged
        CType(sender, ComboBox).BackColor = Color.BurlyWood
        ' The ACC scale applies only in sensor mode "ACC", so its box can be used only then.
        If cbSensorMode.Text = "ACC" Then
            cbACCScale.Enabled = True
        Else
            cbACCScale.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the cursor or peak text from the enabled parts in the order Hz, RPM, magnitude, each
    ''' followed by two spaces. At frequency 0, every enabled part shows "-". With all parts on and
    ''' ViRA-style magnitudes, 12.5 Hz and 1200 give "12.5Hz  750UpM  B120  ".
    ''' </summary>
    Function generateFreqRPMMagInfo(ByVal dblFreq As Double, ByVal intMagnitude As Integer) As String
        Dim strFinal As String = ""
        Dim strDblFreq As String = "-"
        Dim strFreqRPM As String = "-"
        Dim strMagnitude As String = "-"
        If dblFreq <> 0 Then
            If bolShowHz Then
                strDblFreq = dblFreq.ToString("#.#") & "Hz"
            End If
            If bolShowRpm Then
                strFreqRPM = (dblFreq * 60).ToString("#.") & "UpM"
            End If
            If bolShowVir Then
                ' The checkbox chooses between a letter level (genVibInfo) and thousands
                ' (generateMagnitudeString).
                If cbShowViRAStyleMags.Checked Then
                    strMagnitude = genVibInfo(intMagnitude)
                Else
                    strMagnitude = generateMagnitudeString(intMagnitude, dblFreq)

                End If
            End If
        End If
        If bolShowHz Then strFinal &= strDblFreq & "  "
        If bolShowRpm Then strFinal &= strFreqRPM & "  "
        If bolShowVir Then strFinal &= strMagnitude & "  "
        If strFinal.EndsWith(" / ") Then strFinal = strFinal.Substring(0, strFinal.Length - 3)
        Return strFinal
    End Function

    ''' <summary>
    ''' Zeroes the averages and maxima of all four levels at once, including the maxima that the
    ''' double-click handlers clear one at a time.
    ''' </summary>
    Private Sub btnClearAvgMax_Click(sender As Object, e As EventArgs)
        dblEngineLevelAvg = 0
        dblMiscLevelAvg = 0
        dblmainLevelAvg = 0
        dblHeadLevelAvg = 0
        dblHeadLevelMax = 0
        dblmainLevelMax = 0
        dblEngineLevelMax = 0
        dblMiscLevelMax = 0
    End Sub

#Region "Texts"

    '' leadingZero(7, 4) gives "0007"
    Function leadingZero(ByVal value As Integer, ByVal digits As Integer) As String
        ' PadLeft never shortens the text, so leadingZero(12345, 4) stays "12345".
        Return value.ToString().PadLeft(digits, "0"c)
    End Function

    ''' <summary>
    ''' A magnitude as ViRA level: a letter for the power of ten and a number up to 250, e.g. 1200
    ''' gives "B120" (120 * 10^1).
    ''' </summary>
    Function genVibInfo(ByVal magnitude As Double) As String
        ' Divides by 10 until the value is at most 250, and the number of divisions is the
        ' letter's offset from "A". So 56000 gives 5600, 560 and then 56, which is "D056", and 42
        ' stays "A042". The limit of 25 divisions keeps the letter at "Z" or below, and the result
        ' has the letter-plus-number shape that checkVibRange accepts.
        Dim intPower As Integer = 0
        While magnitude > 250 And intPower < 25
            magnitude /= 10
            intPower += 1
        End While
        Return Chr(Asc("A") + intPower) & leadingZero(CInt(Math.Floor(magnitude)), 3)
    End Function

    '' The magnitude as the y axis legend writes it (in thousands)
    Function generateMagnitudeString(ByVal magnitude As Double, ByVal freq As Double) As String
        ' Thousands with at most one decimal: 3400 gives "3.4". The # pattern drops a leading
        ' zero, so 500 gives ".5".
        Return (magnitude / 1000).ToString("#.#")
    End Function

    '' The peak and header texts of a channel, -1 resets them
    Private Sub setLiveInfo(ByVal channel As Integer)
        If channel = -1 Then
            lblPeakInfo.Text = "-"
            lblTemperature.Text = "-"
            lblRMS.Text = "-"
        Else
            ' The peak text always comes from PeakFrequency(1) and PeakMagnitude(1), which
            ' LoadSnapshot fills for the file it read last. Temperature and RMS come from the
            ' given channel's snapshotInfo.
            lblPeakInfo.Text = generateFreqRPMMagInfo(PeakFrequency(1), PeakMagnitude(1))
            lblTemperature.Text = snapshotInfo(channel).TEMPERATURE & "°C"
            lblRMS.Text = snapshotInfo(channel).RMS.ToString("0.00")
        End If
    End Sub

    '' What was measured, fitting the 220 pixel channel label
    Function generateSnapshotLblHeader(ByVal info As ViRASnapshot) As String
        ' Model "X", session "S1" and variant "V" give "X - S1 (V)" before fitting.
        Return fitSnapshotLabel(info.MODELNAME & " - " & info.SESSION & " (" & info.MEASVARIANT & ")")
    End Function

    '' When and how it was measured, fitting the 220 pixel info label
    Function generateSnapshotLblInfo(ByVal info As ViRASnapshot) As String
        ' RPMRANGE, MAINRATIO and TAILRATIO show "?" when the file did not contain them.
        Return fitSnapshotLabel(info.TIMESTAMP & " RMS:" & info.RMS.ToString("0.00") & " " & info.TEMPERATURE & "°C " &
                                info.RPMRANGE & "UpM " & info.MAINRATIO & "/" & info.TAILRATIO)
    End Function

    ''' <summary>
    ''' Shortens the text until it fits lblChannel1's width with its font, and every channel label
    ''' is measured against that one label. Each round cuts four characters and appends "...". Since
    ''' the previous "..." is cut with them, each round removes one character of content: "ABCDEFGH"
    ''' becomes "ABCD..." and then "ABC...". The loop stops at 4 characters even if the text is
    ''' still too wide.
    ''' </summary>
    Private Function fitSnapshotLabel(ByVal strText As String) As String
        While strText.Length > 4 AndAlso TextRenderer.MeasureText(strText, lblChannel1.Font).Width > lblChannel1.Width
            strText = strText.Substring(0, strText.Length - 4) & "..."
        End While
        Return strText
    End Function

#End Region

#Region "Snapshot Buttons"

    Private Sub btnLoadSnapshot_Click(sender As Object, e As EventArgs) Handles btnLoadSnapshot1.Click, btnLoadSnapshot2.Click, btnLoadSnapshot3.Click, btnLoadSnapshot4.Click
        ' The channel is the sender's position in this array plus one, so the button order must
        ' match channels 1 to 4. A sender that is not in the array gives 0.
        Dim channel As Integer = Array.IndexOf(New Button() {btnLoadSnapshot1, btnLoadSnapshot2, btnLoadSnapshot3, btnLoadSnapshot4}, sender) + 1
        ' The caption holds the slot's state: "Entfernen" means loaded, and any other text means
        ' empty.
        If CType(sender, Button).Text = "Entfernen" Then
            UnloadSnapshot(channel)
        Else
            LoadSnapshot(channel)
        End If
    End Sub

    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click
        ' Passes the inverse of the current flag, so each click switches automatic snapshots on or
        ' off.
        ActivateSnapShotAutomatic(Not bolSnapshotAutomatic)
    End Sub

    Private Sub FormMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+S saves only while the save button is enabled. While a child control has focus, the
        ' form receives this key only if KeyPreview is on.
        If e.Control And e.KeyCode = Keys.S And btnSnapshotSave.Enabled Then btnSnapshotSave_Click(btnSnapshotSave, EventArgs.Empty)
    End Sub

    Private Sub btnOpenSnapshotDir_Click(sender As Object, e As EventArgs) Handles btnOpenSnapshotDir.Click
        Try
            ' Process.Start on a folder path opens it in the shell; a folder that does not exist
            ' throws, and the error is reported.
            Process.Start(txbSnapshotDirectory.Text)
        Catch ex As Exception
            MessageBox.Show("Das Snapshot Verzeichnis kann nicht geöffnet werden: " & CR & ex.Message, "Snapshot Verzeichnis", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Module Settings"

    Private Sub nudSetting_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMainRatio.ValueChanged, nudTailRatio.ValueChanged, nudRMSAlarm.ValueChanged,
            nudAlarmHead.ValueChanged, nudAlarmTail.ValueChanged, nudAlarmEngine.ValueChanged, nudAlarmMisc.ValueChanged, nudMeanVal.ValueChanged
        ' This uses the same guard as the other change handlers, so values set by the module or
        ' during setup leave the colour unchanged.
        If (Not IsNewConfigFromViRA) And (IsGUILoaded) Then
            CType(sender, Control).BackColor = Color.BurlyWood
        End If
    End Sub

    '' Sends one setting as "key=value" when it differs from the module's value
    Private Sub sendChangedSetting(ByVal strKey As String, ByVal strValue As String, ByVal strModuleValue As String)
        ' The comparison is by text, so the module's value must be stored in the format the
        ' control produces; "8" and "8.0" count as different.
        If strValue <> strModuleValue Then
            sendViRAcommand(strKey & "=" & strValue)
            WaitUntilViRAHasProcessedCommands()
        End If
    End Sub

    ''' <summary>
    ''' Three buttons share this handler, and sender selects which group of settings is compared and
    ''' sent. Every group ends with "conf" and clearColorIndicator, and each changed setting is
    ''' followed by a wait inside sendChangedSetting.
    ''' </summary>
    Private Sub btnModuleSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSensorConfig.Click, btnUpdateModuleConfiguration.Click, btnUpdateUseDi.Click
        Try
            disableGUI()
            If sender Is btnSaveSensorConfig Then
                sendChangedSetting("sens", cbSensorMode.Text, strSense)
                sendChangedSetting("acc_scale", cbACCScale.Text, strACCScale)
                sendChangedSetting("gy_scale", cbGYScale.Text, strGYScale)
                sendChangedSetting("use_axis", cbAxis.Text, strAxis)
                sendChangedSetting("rpm_max", cbRPMLimit.Text, strRPMMax)
            ElseIf sender Is btnUpdateModuleConfiguration Then
                sendChangedSetting("emu", cbModuleEmulation.Text, strEmulationType)
                sendChangedSetting("mean", nudMeanVal.Value.ToString(), strMeanValCount)
            Else
                ' Both sides become "1" or "0", so the checkbox and the module flag can be
                ' compared as text.
                sendChangedSetting("use_di", If(cbUseDI.Checked, "1", "0"), If(UseDelayedInit, "1", "0"))
            End If
            sendViRAcommand("conf")
            clearColorIndicator()
        Catch ex As Exception
            MessageBox.Show("Fehler beim übertragen von Daten an ViRA:" & CR & ex.ToString(), "Datenübertragung ViRA", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            enableGUI()
        End Try
    End Sub

    '' The module plays the alarm tone set beside the button
    Private Sub btnTestAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestAlarmHead.Click, btnTestAlarmTail.Click, btnTestAlarmEngine.Click, btnTestAlarmMisc.Click
        ' The two arrays must keep the same order, because the button's index picks the tone box
        ' beside it: btnTestAlarmEngine at index 2 sends nudAlarmEngine's value.
        Dim tones() As NumericUpDown = {nudAlarmHead, nudAlarmTail, nudAlarmEngine, nudAlarmMisc}
        Dim buttons() As Button = {btnTestAlarmHead, btnTestAlarmTail, btnTestAlarmEngine, btnTestAlarmMisc}
        sendViRAcommand("testalarm=" & tones(Array.IndexOf(buttons, sender)).Value.ToString())
    End Sub

    Private Sub btnResetGForce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetGForce.Click
        sendViRAcommand("resetgforce")
    End Sub

    Private Sub btnResetAvg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAvg.Click
        ' The local value is zeroed, and the module is asked to reset its value as well.
        AverageRMS = 0
        sendViRAcommand("resetavg")
    End Sub

    Private Sub btnResetMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMax.Click
        MaxRMS = 0
        sendViRAcommand("resetmax")
    End Sub

    '' Configures the module's HC-06 Bluetooth adapter and shows its answer
    Private Sub btnAutoConfHC06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoConfHC06.Click
        ' SerialDataList is cleared before the command, so the reply shown afterwards holds only
        ' lines received after it. mtx is held only while the list is accessed, so the reply can
        ' still be added during the wait. There is no Catch, so errors reach the caller after
        ' Finally re-enables the GUI.
        Try
            disableGUI()
            mtx.WaitOne()
            SerialDataList.Clear()
            mtx.ReleaseMutex()
            ' Baud 9600 with PIN 1234 checked gives "setbaud=9600/1234"; unchecked, it gives
            ' "setbaud=9600".
            sendViRAcommand("setbaud=" & cbBaudRate.Text & If(cbSetBTPin.Checked, "/" & txbPinCode.Text, ""))
            WaitUntilViRAHasProcessedCommands()
            mtx.WaitOne()
            Dim strReply As String = String.Join(CR, SerialDataList.ToArray())
            mtx.ReleaseMutex()
            MessageBox.Show(strReply, "Automatische Konfiguration HC06", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            enableGUI()
        End Try
    End Sub

    '' Sends a licence file to unlock ViRA options; the module checks it
    Private Sub btnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicense.Click
        Using openFd As New OpenFileDialog
            openFd.Title = "ViRA Lizenz-Datei"
            If openFd.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' The whole file, trimmed of surrounding whitespace, is sent as one command.
            ' Cancelling the dialog exits before "conf" is sent and before the terminal is shown.
            sendViRAcommand("options=" & File.ReadAllText(openFd.FileName).Trim)
        End Using
        sendViRAcommand("conf")
        ViRATerminal.Show()
    End Sub

#End Region

End Class
