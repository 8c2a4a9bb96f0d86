''' <summary>
''' Drives FormMain against a simulated module link to check how edited settings are marked, sent
''' and read back. Most tests build a form and pass m.LinkPath, a time limit and a sequence of
''' Boolean steps to RunSession, usually starting with ConfigurationShown. Values are captured into
''' locals inside the steps and asserted only after RunSession returns. Every test closes its form
''' in Finally, whatever the outcome. The last test edits controls with no session at all, so it
''' checks the BurlyWood change marker on its own.
''' </summary>
Public Class ModuleSettingsTests

    <Fact>
    Public Sub UpdateSendsTheChangesAndTheFieldsThenHoldTheModulesNewValues()
        Using m As New ViRAModule(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                ' These are the six controls edited below, listed in the same order as the
                ' expected arrays at the end, so position i in marksBefore, shown and marksAfter
                ' always refers to the same setting.
                Dim changed = {"txbModelName", "nudMainRatio", "nudminRPM", "nudMaxRPM", "txbVibMain", "nudAlarmHead"}
                ' They are declared outside the lambdas so the steps can fill them and the asserts
                ' after RunSession can read them; if a step never runs they stay Nothing, and the
                ' later asserts fail.
                Dim marksBefore As Color() = Nothing, marksAfter As Color() = Nothing, shown As String() = Nothing
                Assert.True(RunSession(frm, m.LinkPath, 20,
                    ConfigurationShown(frm),
                    Function()
                        Ctl(Of TextBox)(frm, "txbModelName").Text = "Heli"
                        Ctl(Of NumericUpDown)(frm, "nudMainRatio").Value = 10.5D
                        Ctl(Of NumericUpDown)(frm, "nudminRPM").Value = 1600
                        Ctl(Of NumericUpDown)(frm, "nudMaxRPM").Value = 2400
                        Ctl(Of TextBox)(frm, "txbVibMain").Text = "C120"
                        Ctl(Of NumericUpDown)(frm, "nudAlarmHead").Value = 5
                        ' The colours are read before the button is pressed, so they show the
                        ' marker that the edits alone set.
                        marksBefore = changed.Select(Function(n) Ctl(Of Control)(frm, n).BackColor).ToArray()
                        Press(frm, "btnUpdateModule")
                        Return True
                    End Function,
                    Function() Ctl(Of NumericUpDown)(frm, "nudMaxTailRPM").Value = 2400 * 4.5, ' the module's new tail range is shown
                    Function()
                        ' This step comes after the tail-range check, so the texts and colours are
                        ' those the form shows once the module's new values are in.
                        shown = changed.Select(Function(n) Ctl(Of Control)(frm, n).Text).ToArray()
                        marksAfter = changed.Select(Function(n) Ctl(Of Control)(frm, n).BackColor).ToArray()
                        Return True
                    End Function))
                ' BurlyWood marks an edited setting and White marks one that matches the module,
                ' so all six are expected to go from the first colour to the second.
                Assert.All(marksBefore, Sub(c) Assert.Equal(Color.BurlyWood, c))
                Assert.All(marksAfter, Sub(c) Assert.Equal(Color.White, c))
                ' The ratio control shows two decimals, so 10.5 reads back as 10.50, while the
                ' form's mainRatio field below gives 10.5.
                Assert.Equal({"Heli", "10.50", "1600", "2400", "C120", "5"}, shown)
                ' The head alarm tone 5 replaces only the first of the four slash-separated tones,
                ' giving 5/2/3/4, and the other three keep the module's values.
                Assert.Equal({"Heli", "10.5", "1600", "2400", "C120", "5/2/3/4"},
                             {frm.modelName, frm.mainRatio.ToString(), frm.minHeadRPM.ToString(), frm.maxHeadRPM.ToString(), frm.strVibHead, GetField(frm, "strAlarmTones")})
                ' No dialog message may be recorded during the whole exchange.
                Assert.Empty(answerer.Messages)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OnlyChangedValidSettingsAreSentAndAnInvalidLevelReturnsToTheModulesValue()
        Using m As New ViRAModule(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                Dim sent As List(Of String) = Nothing, level As String = Nothing
                Assert.True(RunSession(frm, m.LinkPath, 15,
                    ConfigurationShown(frm),
                    Function()
                        Ctl(Of NumericUpDown)(frm, "nudMaxRPM").Value = 2000
                        Ctl(Of TextBox)(frm, "txbVibTail").Text = "Q999"
                        Press(frm, "btnUpdateModule")
                        ' This is read right after the press, inside the same step, so it holds
                        ' what this one update sent.
                        sent = SentSettings()
                        level = Ctl(Of TextBox)(frm, "txbVibTail").Text
                        Return True
                    End Function))
                ' There is a single entry: MAXRPM was the only valid edit, and the Q999 level adds
                ' nothing to what is sent.
                Assert.Equal({"[MAXRPM=2000]"}, sent)
                ' The refused level is replaced by the module's value, C100, rather than staying
                ' Q999.
                Assert.Equal("C100", level)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EveryChangedAlarmToneReachesTheModule()
        Using m As New ViRAModule(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                Assert.True(RunSession(frm, m.LinkPath, 8,
                    ConfigurationShown(frm),
                    Function()
                        Ctl(Of NumericUpDown)(frm, "nudAlarmHead").Value = 5
                        Ctl(Of NumericUpDown)(frm, "nudAlarmTail").Value = 6
                        Press(frm, "btnUpdateModule")
                        Return True
                    End Function,
                    Function() GetField(frm, "strAlarmTones") = "5/6/3/4"))
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EachModelKeepsItsOwnValuesWhenSwitchingModels()
        Using m As New ViRAModule(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                ' These controls are fetched once, so the steps, the shows check and the final
                ' assert all use the same instances.
                Dim nudModelId = Ctl(Of NumericUpDown)(frm, "nudModelId")
                Dim nudMaxRPM = Ctl(Of NumericUpDown)(frm, "nudMaxRPM")
                ' This is true only when the name and max RPM both match and the form is not
                ' flagged as waiting for a new configuration; And evaluates all three parts.
                Dim shows = Function(name As String, maxRPM As Integer) Ctl(Of TextBox)(frm, "txbModelName").Text = name And nudMaxRPM.Value = maxRPM And Not GetField(frm, "IsNewConfigFromViRA")
                Assert.True(RunSession(frm, m.LinkPath, 20,
                    ConfigurationShown(frm),
                    Function()
                        ' Model 0 gets 2400, unlike model 1's 2100 below, so the switch back can
                        ' show whether model 0 kept its own value.
                        nudMaxRPM.Value = 2400
                        Press(frm, "btnUpdateModule")
                        Return True
                    End Function,
                    Function() frm.maxHeadRPM = 2400 And Not GetField(frm, "IsNewConfigFromViRA"),
                    Function()
                        nudModelId.Value = 1
                        Return True
                    End Function,
                    Function() shows("Modell 1", 2100),
                    Function()
                        nudModelId.Value = 0
                        Return True
                    End Function,
                    Function() shows("Modell 0", 2400)))
                ' The selector must end on model 0 after the round trip 0 → 1 → 0.
                Assert.Equal(0D, nudModelId.Value)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AModelChangeTheModuleLeavesUnansweredEndsWithTheSession()
        Using m As New ScriptedModule({"[OK]", "MODEL=0", "[CONF_END]", "[DONE]"}, {"1.0", "20", "100"}), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            ' ends the wait for the new model's configuration, should the program not end it itself
            Dim watchdog As New Threading.Timer(Sub() SetField(frm, "IsNewConfigFromViRA", True), Nothing, 20000, Threading.Timeout.Infinite)
            Try
                Dim waited As TimeSpan
                ' The result is not asserted, because this session is expected to end with the
                ' link dropped, as the IsViRAConnected check below shows.
                RunSession(frm, m.LinkPath, 30,
                    Function()
                        Dim dtStart = DateTime.Now
                        Ctl(Of NumericUpDown)(frm, "nudModelId").Value = 1
                        ' Only the assignment that triggers the model change is timed, so any
                        ' blocking wait for the module's answer shows up here.
                        waited = DateTime.Now - dtStart
                        Return True
                    End Function)
                Assert.InRange(waited.TotalSeconds, 0, 15)
                Assert.False(frm.IsViRAConnected)
            Finally
                ' The timer is disposed first so it cannot fire against the closed form.
                watchdog.Dispose()
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SensorSettingsAreSentAsKeyValueAndReadBack()
        Using m As New ViRAModule(), answerer As New DialogAnswerer()
            Dim frm = NewMainForm()
            Try
                Dim sent As List(Of String) = Nothing
                Assert.True(RunSession(frm, m.LinkPath, 15,
                    ConfigurationShown(frm),
                    Function()
                        Ctl(Of ComboBox)(frm, "cbSensorMode").Text = "GY"
                        Ctl(Of ComboBox)(frm, "cbAxis").Text = "XYZ"
                        Press(frm, "btnSaveSensorConfig")
                        sent = SentSettings()
                        Return True
                    End Function,
                    Function() frm.strAxis = "XYZ"))
                ' The sensor mode and the axis go out as two key=value frames, in this order.
                Assert.Equal({"[SENS=GY]", "[USE_AXIS=XYZ]"}, sent)
                Assert.Equal("GY", frm.strSense)
            Finally
                frm.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedLicenceSetsNoOption()
        Dim licence As String = Path.GetTempFileName()
        ' The temporary file's text is what the answerer supplies to the open dialog, and it comes
        ' back as the OPTIONS frame.
        File.WriteAllText(licence, "ABCD-1234")
        ' the open dialog starts on the desktop and stops at a message when that folder is missing
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Using m As New ViRAModule(), answerer As New DialogAnswerer(licence)
            Dim frm = NewMainForm()
            ' The terminal's list box is where the sent and received lines are collected.
            Dim terminal = ViRAGUI.My.MyProject.Forms.ViRATerminal
            Dim lines As New List(Of String)
            Try
                Assert.True(RunSession(frm, m.LinkPath, 15,
                    ConfigurationShown(frm),
                    Function()
                        Press(frm, "btnLicense")
                        Return True
                    End Function,
                    Function()
                        ' The list is copied on each evaluation, so the asserts below see the
                        ' lines as of the last check.
                        lines = terminal.lbTerminal.Items.Cast(Of String)().ToList()
                        Return lines.Contains("LIC=1/1/1/1") ' the configuration read after the licence
                    End Function))
                Assert.Contains("[OPTIONS=ABCD-1234]", lines)
                Assert.Contains("[Invalid License]", lines)
                Assert.DoesNotContain("Timeout waiting on ViRA command execute", lines) ' the refusal is the module's answer
                ' After the refusal, none of the four option flags is set.
                Assert.Equal({False, False, False, False}, {frm.IsOptionUSBSet, frm.IsOptionTelemetrySet, frm.IsOptionBluetoothSet, frm.IsOptionIndustrialSet})
            Finally
                ' The terminal is a default instance shared by the program, so it is hidden rather
                ' than left open.
                terminal.Hide()
                frm.Close()
                File.Delete(licence)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UserEditsMarkEachKindOfSettingButNotWhileAConfigurationIsShown()
        Dim frm = NewMainForm()
        Try
            Ctl(Of NumericUpDown)(frm, "nudAlarmTail").Value = 7
            Ctl(Of NumericUpDown)(frm, "nudMaxRPM").Value = 2222
            Ctl(Of TextBox)(frm, "txbVibIdle").Text = "B010"
            Ctl(Of TextBox)(frm, "txbModelName").Text = "Heli"
            Ctl(Of ComboBox)(frm, "cbRPMLimit").Text = "12000"
            Ctl(Of ComboBox)(frm, "cbSensorMode").Text = "GY"
            For Each name In {"nudAlarmTail", "nudMaxRPM", "txbVibIdle", "txbModelName", "cbRPMLimit", "cbSensorMode"}
                ' The control name is passed as the failure message, so a failing assert names the
                ' control.
                Assert.True(Color.BurlyWood = Ctl(Of Control)(frm, name).BackColor, name)
            Next
            Assert.False(Ctl(Of ComboBox)(frm, "cbACCScale").Enabled) ' the scale is for the ACC mode only
            ' With this flag set, as while a configuration from the module is being shown, the
            ' edits below must leave their controls White.
            SetField(frm, "IsNewConfigFromViRA", True)
            Ctl(Of NumericUpDown)(frm, "nudTailRatio").Value = 6
            Ctl(Of TextBox)(frm, "txbVibTail").Text = "B010"
            Assert.Equal({Color.White, Color.White}, {Ctl(Of Control)(frm, "nudTailRatio").BackColor, Ctl(Of Control)(frm, "txbVibTail").BackColor})
        Finally
            frm.Close()
        End Try
    End Sub

    ''' <summary>A session step: the module's first configuration is shown and its frames arrive.</summary>
    Private Function ConfigurationShown(frm As ViRAGUI.FormMain) As Func(Of Boolean)
        ' All three must hold at once: the model 0 name, no pending configuration flag, and a
        ' positive PeakFrequency(1) value.
        Return Function() Ctl(Of TextBox)(frm, "txbModelName").Text = "Modell 0" And Not GetField(frm, "IsNewConfigFromViRA") And GetField(frm, "PeakFrequency")(1) > 0
    End Function

End Class
