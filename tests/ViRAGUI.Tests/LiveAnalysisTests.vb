''' <summary>
''' Checks how the main form turns module data into the diagram, its labels and its settings, and
''' how it computes from that data. Two tests run a full session against the module. In one, frames
''' must reach the diagram pixels and the labels. In the other, configuration read from the module
''' must fill the settings controls without marking them or sending them back. The other tests call
''' form members directly on a form that is never connected: integrator mean and fill percentage,
''' integration depth, the Hz/UpM switch with its axis mapping, nearest-bin lookups and vibration
''' level strings. UseHz sets the unit and scope these checks rely on.
''' </summary>
Public Class LiveAnalysisTests

    <Fact>
    Public Sub FramesFromTheModuleReachTheDiagramAndTheTexts()
        Using m As New ViRAModule()
            Dim frm = NewMainForm()
            Try
                ' Hz with a 500 Hz scope keeps the 30 Hz head peak well inside the diagram's
                ' width.
                UseHz(frm, 500)
                Dim pb = Ctl(Of PictureBox)(frm, "pbDiagram")
                Dim diagram = GetField(frm, "FFTDiagram")
                Dim livePixels As Integer, peakHeight As Integer, peak As Double
                Dim texts As New Dictionary(Of String, String)
                Assert.True(RunSession(frm, m.LinkPath, 15,
                    Function()
                        Dim bmp = CType(pb.Image, Bitmap)
                        Dim live As Color = diagram._channelColor(0)
                        livePixels = 0
                        For x = 0 To bmp.Width - 1
                            For y = 30 To bmp.Height - 1 ' below the legend
                                If bmp.GetPixel(x, y).ToArgb() = live.ToArgb() Then livePixels += 1
                            Next
                        Next
                        peak = GetField(frm, "PeakFrequency")(1)
                        ' The diagram value at the pixel of the peak frequency, on channel 0,
                        ' shows that the live channel itself carries the peak.
                        peakHeight = diagram.getDiagramValueAtX(frm.Frequency2DiagXValue(peak), 0)
                        For Each name In {"lblPeakInfo", "lblRMSLive", "lblVibLiveHead", "lblVibLiveRPMHead", "lblRunState", "lblgForceMaxX"}
                            texts(name) = Ctl(Of Label)(frm, name).Text
                        Next
                        texts("tslblConnectionState") = Ctl(Of ToolStripStatusLabel)(frm, "tslblConnectionState").Text
                        ' Both thresholds must hold in the same poll: more than 50 live-coloured
                        ' pixels below the legend and a peak above 2000, so a frame has been drawn
                        ' and not just received.
                        Return livePixels > 50 And peakHeight > 2000
                    End Function))
                ' the head rotor's peak at 1800 UpM (30 Hz), far above the noise (at most 450)
                Assert.InRange(Double.Parse(texts("lblPeakInfo").Split("H"c)(0)), 29, 31)
                ' The peak label starts with the frequency, one decimal at most, then "Hz", two
                ' spaces, the RPM and "UpM", followed by two more spaces.
                Assert.Matches("^\d+(\.\d)?Hz  \d+UpM  ", texts("lblPeakInfo"))
                Assert.True(Double.Parse(texts("lblRMSLive")) > 0)
                Assert.Matches("^[A-Z]\d{3}$", texts("lblVibLiveHead"))
                Assert.InRange(Integer.Parse(texts("lblVibLiveRPMHead")), 1700, 1900)
                Assert.Equal("Läuft", texts("lblRunState"))
                Assert.Matches("^-?\d+$", texts("lblgForceMaxX"))
                Assert.Equal("Verbunden mit ViRA: " & m.LinkPath, texts("tslblConnectionState"))
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ModuleConfigurationIsShownUnmarkedAndNotSentBack()
        Using m As New ViRAModule()
            Dim frm = NewMainForm()
            Try
                ' the window holds other values than the module before it connects
                SetField(frm, "IsGUILoaded", False)
                Ctl(Of NumericUpDown)(frm, "nudModelId").Value = 2
                Ctl(Of TextBox)(frm, "txbModelName").Text = "alt"
                Ctl(Of NumericUpDown)(frm, "nudMainRatio").Value = 3
                Ctl(Of TextBox)(frm, "txbVibIdle").Text = "A001"
                Ctl(Of NumericUpDown)(frm, "nudAlarmMisc").Value = 9
                Ctl(Of ComboBox)(frm, "cbAxis").Text = "X"
                SetField(frm, "IsGUILoaded", True)
                Dim names = {"nudModelId", "txbModelName", "nudMainRatio", "nudMaxRPM", "nudMaxTailRPM", "txbVibIdle", "nudAlarmMisc", "cbAxis", "nudMeanVal", "lblFirmwareVersion"}
                Dim marked = {"nudMaxRPM", "nudminRPM", "nudMainRatio", "nudTailRatio", "txbModelName", "nudRMSAlarm", "cbACCScale", "cbSensorMode", "cbGYScale", "cbAxis", "cbRPMLimit",
                              "cbModuleEmulation", "nudMeanVal", "txbVibMain", "txbVibTail", "txbVibMisc", "txbVibEngine", "txbVibIdle", "nudAlarmHead", "nudAlarmTail", "nudAlarmMisc", "nudAlarmEngine"}
                Dim shown As String() = Nothing, colours As Color() = Nothing, sent As List(Of String) = Nothing
                Assert.True(RunSession(frm, m.LinkPath, 15,
                    Function() Ctl(Of TextBox)(frm, "txbModelName").Text = "Modell 0" And Not GetField(frm, "IsNewConfigFromViRA"),
                    Function()
                        shown = names.Select(Function(n) Ctl(Of Control)(frm, n).Text).ToArray()
                        colours = marked.Select(Function(n) Ctl(Of Control)(frm, n).BackColor).ToArray()
                        sent = SentSettings()
                        Return True
                    End Function))
                ' Every control named must now hold the module's value, not the one written before
                ' connecting, in the text format each control uses, such as "9.00" for the ratio.
                Assert.Equal({"0", "Modell 0", "9.00", "2100", "9450", "B050", "4", "Z", "10", "1.5.0"}, shown)
                ' No settings control may remain marked in another colour, and the empty list
                ' below means nothing was sent back to the module.
                Assert.All(colours, Sub(c) Assert.Equal(Color.White, c))
                Assert.Empty(sent)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IntegratorMeanTakesTheRowsFilledSoFarAndAllRowsOnceFilled()
        Using frm As New ViRAGUI.FormMain()
            Ctl(Of ComboBox)(frm, "cbIntegrationTime").SelectedIndex = 0 ' Kurz: 10 rows
            For r = 0 To 9
                ' Row r holds r + 1 in bin 0, so the 10 rows hold 1 to 10.
                frm.IntegratorFFTMagnitudes(r, 0) = r + 1
            Next
            frm.IntegratorCount = 2
            ' With two rows filled and the integrator not yet full, the mean covers rows 0 and 1
            ' only: (1 + 2) / 2 = 1.5.
            Assert.Equal(1.5, Invoke(frm, "getIntegratorMean")(0))
            frm.IsIntegratorFilled = True
            ' Once filled, all 10 rows count: (1 + … + 10) / 10 = 55 / 10 = 5.5.
            Assert.Equal(5.5, Invoke(frm, "getIntegratorMean")(0))
        End Using
    End Sub

    <Fact>
    Public Sub IntegratorStateShowsTheFillInPercentWhileTheIntegratorIsOn()
        Using frm As New ViRAGUI.FormMain()
            Ctl(Of ComboBox)(frm, "cbIntegrationTime").SelectedIndex = 0 ' Kurz: 10 rows
            Dim lbl = Ctl(Of ToolStripStatusLabel)(frm, "lblIntegratorState")
            Invoke(frm, "btnIntegrator_Click", Nothing, EventArgs.Empty)
            frm.IntegratorCount = 5
            Invoke(frm, "showLiveValues")
            ' 5 of 10 rows while the integrator is on gives 50%; a full integrator shows 100%
            ' whatever the count.
            Assert.Equal("50%", lbl.Text)
            frm.IsIntegratorFilled = True
            Invoke(frm, "showLiveValues")
            Assert.Equal("100%", lbl.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IntegrationTimeSetsTheDepthAndRestartsTheIntegrator()
        Using frm As New ViRAGUI.FormMain()
            Dim cb = Ctl(Of ComboBox)(frm, "cbIntegrationTime")
            cb.SelectedIndex = 2
            frm.IntegratorCount = 7
            frm.IsIntegratorFilled = True
            cb.SelectedIndex = 3 ' Lang
            ' Switching from index 2 to 3 sets the depth to 80 rows and starts the integrator
            ' over, so the count and the filled flag reset and the storage grows to at least 80
            ' rows.
            Assert.Equal(80, frm.MaxIntegratorDepth)
            Assert.Equal(0, frm.IntegratorCount)
            Assert.False(frm.IsIntegratorFilled)
            Assert.True(frm.IntegratorFFTMagnitudes.GetLength(0) >= 80)
        End Using
    End Sub

    <Fact>
    Public Sub UnitSwitchConvertsTheScopeAndTheAxisFollowsIt()
        Dim frm = NewMainForm()
        Try
            UseHz(frm, 500)
            Dim nud = Ctl(Of NumericUpDown)(frm, "nudScopeMax")
            Dim width As Integer = Ctl(Of PictureBox)(frm, "pbDiagram").Width
            ' The two scope fields are kept in step, with 500 Hz × 60 = 30000 UpM, so switching
            ' the unit does not change them.
            Assert.Equal({500, 30000}, {GetField(frm, "intScopeMaxFreq"), GetField(frm, "intScopeMaxRPM")})
            Ctl(Of ComboBox)(frm, "cbUnit").SelectedIndex = 1 ' UpM
            Assert.Equal(30000D, nud.Value)
            Assert.Equal({500, 30000}, {GetField(frm, "intScopeMaxFreq"), GetField(frm, "intScopeMaxRPM")})
            ' The right edge of the picture box maps to the scope maximum, 500 Hz, even with UpM
            ' shown.
            Assert.Equal(500.0, frm.DiagXValueToFrequency(width))
            ' Pixel 100 converted to a frequency and back gives pixel 100 again.
            Assert.Equal(100, frm.Frequency2DiagXValue(frm.DiagXValueToFrequency(100)))
            Ctl(Of ComboBox)(frm, "cbUnit").SelectedIndex = 0
            Assert.Equal(500D, nud.Value)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FrequencyLookupsTakeTheNearestBin()
        Using frm As New ViRAGUI.FormMain()
            Dim freqs As Double() = GetField(frm, "FFTFrequencies")
            For i = 0 To 1023
                ' The bins are set to 10, 20, …, 10240 Hz, so each lookup can be checked by hand.
                freqs(i) = (i + 1) * 10
            Next
            ' 24 Hz is nearer to 20 (index 1) than to 30, 26 Hz is nearer to 30 (index 2), and
            ' 20000 Hz lies beyond the last bin, so it takes index 1023.
            Assert.Equal({1, 2, 1023}, {frm.getAppropriateSampleIndex(24), frm.getAppropriateSampleIndex(26), frm.getAppropriateSampleIndex(20000)})
            ' 14 Hz rounds to the 10 Hz bin and 16 Hz to the 20 Hz bin.
            Assert.Equal({10.0, 20.0}, {frm.GetAppropriateFFTFrequency(14), frm.GetAppropriateFFTFrequency(16)})
        End Using
    End Sub

    <Fact>
    Public Sub ViRAStyleLevelsAreWhatCheckVibRangeAccepts()
        Using frm As New ViRAGUI.FormMain()
            Assert.Equal("B120", frm.genVibInfo(1200))
            Assert.Equal("A250", frm.genVibInfo(250))
            For Each magnitude In {0, 7, 251, 2505, 99999, 12345678}
                ' Magnitudes from 0 to 12345678, past the examples above, must all give a level
                ' that checkVibRange accepts; the level itself is the assertion message when the
                ' check fails.
                Assert.True(frm.checkVibRange(frm.genVibInfo(magnitude)), frm.genVibInfo(magnitude))
            Next
            Assert.Equal("0007", frm.leadingZero(7, 4))
        End Using
    End Sub

    ''' <summary>The diagram's unit Hz with the scope up to maxHz.</summary>
    Private Sub UseHz(frm As ViRAGUI.FormMain, maxHz As Integer)
        Ctl(Of ComboBox)(frm, "cbUnit").SelectedIndex = 0
        Ctl(Of NumericUpDown)(frm, "nudScopeMax").Value = maxHz
    End Sub

End Class
