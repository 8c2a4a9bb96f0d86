Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim tabCont As System.Windows.Forms.TabControl
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.tabpage0 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cbAnalyseType = New System.Windows.Forms.ComboBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.btnSaveSensorConfig = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.cbRPMLimit = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbGYScale = New System.Windows.Forms.ComboBox
        Me.cbAxis = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbSensorMode = New System.Windows.Forms.ComboBox
        Me.cbACCScale = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnResetMax = New System.Windows.Forms.Button
        Me.btnResetAvg = New System.Windows.Forms.Button
        Me.lblRMSMax = New System.Windows.Forms.Label
        Me.lblRMSAvg = New System.Windows.Forms.Label
        Me.lblRMSLive = New System.Windows.Forms.Label
        Me.lblRunState = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.lblVibMaxMisc = New System.Windows.Forms.Label
        Me.lblVibMaxEngine = New System.Windows.Forms.Label
        Me.lblVibMaxTail = New System.Windows.Forms.Label
        Me.lblVibMaxHead = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.lblVibLiveRPMMisc = New System.Windows.Forms.Label
        Me.lblVibLiveRPMEngine = New System.Windows.Forms.Label
        Me.lblVibLiveRPMTail = New System.Windows.Forms.Label
        Me.lblVibLiveRPMHead = New System.Windows.Forms.Label
        Me.lblVibAvgMisc = New System.Windows.Forms.Label
        Me.lblVibAvgEngine = New System.Windows.Forms.Label
        Me.lblVibAvgTail = New System.Windows.Forms.Label
        Me.lblVibAvgHead = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblVibLiveMisc = New System.Windows.Forms.Label
        Me.lblVibLiveEngine = New System.Windows.Forms.Label
        Me.lblVibLiveTail = New System.Windows.Forms.Label
        Me.lblVibLiveHead = New System.Windows.Forms.Label
        Me.lblCompD = New System.Windows.Forms.Label
        Me.lblCompC = New System.Windows.Forms.Label
        Me.lblCompB = New System.Windows.Forms.Label
        Me.lblCompA = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnUpdateModuleConfiguration = New System.Windows.Forms.Button
        Me.nudMeanVal = New System.Windows.Forms.NumericUpDown
        Me.Label39 = New System.Windows.Forms.Label
        Me.cbModuleEmulation = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.nudRMSAlarm = New System.Windows.Forms.NumericUpDown
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.nudTailRatio = New System.Windows.Forms.NumericUpDown
        Me.nudMainRatio = New System.Windows.Forms.NumericUpDown
        Me.btnTestAlarmMisc = New System.Windows.Forms.Button
        Me.nudAlarmMisc = New System.Windows.Forms.NumericUpDown
        Me.btnTestAlarmEngine = New System.Windows.Forms.Button
        Me.nudAlarmEngine = New System.Windows.Forms.NumericUpDown
        Me.btnTestAlarmTail = New System.Windows.Forms.Button
        Me.nudAlarmTail = New System.Windows.Forms.NumericUpDown
        Me.btnTestAlarmHead = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.nudAlarmHead = New System.Windows.Forms.NumericUpDown
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.txbVibIdle = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txbVibMisc = New System.Windows.Forms.TextBox
        Me.lblCompAlarmC = New System.Windows.Forms.Label
        Me.txbVibEngine = New System.Windows.Forms.TextBox
        Me.lblCompAlarmB = New System.Windows.Forms.Label
        Me.txbVibTail = New System.Windows.Forms.TextBox
        Me.lblCompAlarmA = New System.Windows.Forms.Label
        Me.txbVibMain = New System.Windows.Forms.TextBox
        Me.txbModelName = New System.Windows.Forms.TextBox
        Me.btnUpdateModule = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.nudMinEngineRPM = New System.Windows.Forms.NumericUpDown
        Me.Label19 = New System.Windows.Forms.Label
        Me.nudMaxEngineRPM = New System.Windows.Forms.NumericUpDown
        Me.lblCompCModel = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudMinTailRPM = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudMaxTailRPM = New System.Windows.Forms.NumericUpDown
        Me.lblCompBModel = New System.Windows.Forms.Label
        Me.lblCompBRatio = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.nudModelId = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.nudminRPM = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.nudMaxRPM = New System.Windows.Forms.NumericUpDown
        Me.lblCompAModel = New System.Windows.Forms.Label
        Me.lblCompARatio = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnRecord = New System.Windows.Forms.Button
        Me.Label53 = New System.Windows.Forms.Label
        Me.nudSnapshotInterval = New System.Windows.Forms.NumericUpDown
        Me.cbTakeScreenshot = New System.Windows.Forms.CheckBox
        Me.btnSnapshotSave = New System.Windows.Forms.Button
        Me.txbSnapshotVariant = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txbSnapshotSession = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnBrowseSnapshotDirectory = New System.Windows.Forms.Button
        Me.txbSnapshotDirectory = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.btnOpenSnapshotDir = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblSnapshotInfo4 = New System.Windows.Forms.Label
        Me.lblSnapshotInfo3 = New System.Windows.Forms.Label
        Me.lblSnapshotInfo2 = New System.Windows.Forms.Label
        Me.lblSnapshotInfo1 = New System.Windows.Forms.Label
        Me.cbChannel4 = New System.Windows.Forms.CheckBox
        Me.cbChannel3 = New System.Windows.Forms.CheckBox
        Me.cbChannel2 = New System.Windows.Forms.CheckBox
        Me.cbChannel1 = New System.Windows.Forms.CheckBox
        Me.lblChannel4 = New System.Windows.Forms.Label
        Me.btnLoadSnapshot4 = New System.Windows.Forms.Button
        Me.lblChannel3 = New System.Windows.Forms.Label
        Me.btnLoadSnapshot3 = New System.Windows.Forms.Button
        Me.lblChannel2 = New System.Windows.Forms.Label
        Me.btnLoadSnapshot2 = New System.Windows.Forms.Button
        Me.lblChannel1 = New System.Windows.Forms.Label
        Me.btnLoadSnapshot1 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.btnResetColor = New System.Windows.Forms.Button
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.cbShowMeasDots = New System.Windows.Forms.CheckBox
        Me.cbIntegrationTime = New System.Windows.Forms.ComboBox
        Me.cbShowCompMisc = New System.Windows.Forms.CheckBox
        Me.cbShowCompEngine = New System.Windows.Forms.CheckBox
        Me.cbShowCompTail = New System.Windows.Forms.CheckBox
        Me.cbShowCompMain = New System.Windows.Forms.CheckBox
        Me.cbUseSmoothing = New System.Windows.Forms.CheckBox
        Me.cbShowComponentNames = New System.Windows.Forms.CheckBox
        Me.cbUseDotLineStyle = New System.Windows.Forms.CheckBox
        Me.cbSnapshotDetailAsLegend = New System.Windows.Forms.CheckBox
        Me.cbShowViRAStyleMags = New System.Windows.Forms.CheckBox
        Me.nudGridLinesY = New System.Windows.Forms.NumericUpDown
        Me.Label52 = New System.Windows.Forms.Label
        Me.nudGridLinesX = New System.Windows.Forms.NumericUpDown
        Me.Label51 = New System.Windows.Forms.Label
        Me.nudSnapRadius = New System.Windows.Forms.NumericUpDown
        Me.Label48 = New System.Windows.Forms.Label
        Me.cbShowDiagramTitle = New System.Windows.Forms.CheckBox
        Me.cbShowRPM = New System.Windows.Forms.CheckBox
        Me.cbShowHz = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblDiagramScope = New System.Windows.Forms.Label
        Me.cbUnit = New System.Windows.Forms.ComboBox
        Me.nudScopeMax = New System.Windows.Forms.NumericUpDown
        Me.pbChannelColor4 = New System.Windows.Forms.PictureBox
        Me.pbChannelColor3 = New System.Windows.Forms.PictureBox
        Me.pbChannelColor2 = New System.Windows.Forms.PictureBox
        Me.pbChannelColor1 = New System.Windows.Forms.PictureBox
        Me.pbChannelColorLive = New System.Windows.Forms.PictureBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lblgForceMinZ = New System.Windows.Forms.Label
        Me.lblgForceMinY = New System.Windows.Forms.Label
        Me.lblgForceMinX = New System.Windows.Forms.Label
        Me.lblgforceMaxZ = New System.Windows.Forms.Label
        Me.lblgForceMaxY = New System.Windows.Forms.Label
        Me.lblgForceMaxX = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.btnResetGForce = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.cbBaudRate = New System.Windows.Forms.ComboBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.txbPinCode = New System.Windows.Forms.TextBox
        Me.cbSetBTPin = New System.Windows.Forms.CheckBox
        Me.btnAutoConfHC06 = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.btnLicense = New System.Windows.Forms.Button
        Me.btnModuleInfo = New System.Windows.Forms.Button
        Me.btnUpdateUseDi = New System.Windows.Forms.Button
        Me.cbUseDI = New System.Windows.Forms.CheckBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.cbLanguage = New System.Windows.Forms.ComboBox
        Me.btnWebsite2 = New System.Windows.Forms.Button
        Me.cbAutoCheckUpdateOnStart = New System.Windows.Forms.CheckBox
        Me.btnCheckUpdateGUI = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnInstallDriver = New System.Windows.Forms.Button
        Me.btnAutoSearch = New System.Windows.Forms.Button
        Me.btnSearchCOMPorts = New System.Windows.Forms.Button
        Me.lblSerialPort = New System.Windows.Forms.Label
        Me.cbCOMPorts = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnWebsite = New System.Windows.Forms.Button
        Me.btnFirmwareUpdate = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.btnFirmwareFileBrowse = New System.Windows.Forms.Button
        Me.txbFirmwareFile = New System.Windows.Forms.TextBox
        Me.lblFirmwareVersion = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblXUnit = New System.Windows.Forms.Label
        Me.colorDlg = New System.Windows.Forms.ColorDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.tslblConnectionState = New System.Windows.Forms.ToolStripStatusLabel
        Me.statusStrip = New System.Windows.Forms.StatusStrip
        Me.tsslblInformation = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblIntegratorState = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblPeakInfo = New System.Windows.Forms.Label
        Me.lblCursorInfo = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnIntegrator = New System.Windows.Forms.Button
        Me.btnSaveScreenshot = New System.Windows.Forms.Button
        Me.btnScreenshot = New System.Windows.Forms.Button
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnLive = New System.Windows.Forms.Button
        Me.btnPause = New System.Windows.Forms.Button
        Me.btnZoomIn = New System.Windows.Forms.Button
        Me.btnZoomOut = New System.Windows.Forms.Button
        Me.btnAutoZoom = New System.Windows.Forms.Button
        Me.btnLog = New System.Windows.Forms.Button
        Me.btnMax = New System.Windows.Forms.Button
        Me.btnHideOptions = New System.Windows.Forms.Button
        Me.btnDOCViRA = New System.Windows.Forms.Button
        Me.lblTemperature = New System.Windows.Forms.Label
        Me.lblRMS = New System.Windows.Forms.Label
        Me.lblYUnit = New System.Windows.Forms.Label
        Me.lblDebug = New System.Windows.Forms.Label
        Me.pbDiagram = New System.Windows.Forms.PictureBox
        Me.pbDiagramHeader = New System.Windows.Forms.PictureBox
        tabCont = New System.Windows.Forms.TabControl
        tabCont.SuspendLayout()
        Me.tabpage0.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudMeanVal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudRMSAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTailRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMainRatio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAlarmMisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAlarmEngine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAlarmTail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAlarmHead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinEngineRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxEngineRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinTailRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxTailRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudModelId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudminRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxRPM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nudSnapshotInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.nudGridLinesY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGridLinesX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSnapRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudScopeMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChannelColor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChannelColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChannelColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChannelColor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChannelColorLive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.statusStrip.SuspendLayout()
        CType(Me.pbDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDiagramHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tabCont
        tabCont.Controls.Add(Me.tabpage0)
        tabCont.Controls.Add(Me.TabPage6)
        tabCont.Controls.Add(Me.TabPage5)
        tabCont.Controls.Add(Me.TabPage4)
        tabCont.Controls.Add(Me.TabPage1)
        tabCont.Controls.Add(Me.TabPage2)
        tabCont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        tabCont.Location = New System.Drawing.Point(680, 0)
        tabCont.Multiline = True
        tabCont.Name = "tabCont"
        tabCont.SelectedIndex = 0
        tabCont.Size = New System.Drawing.Size(406, 502)
        tabCont.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        tabCont.TabIndex = 2
        'tabpage0
        Me.tabpage0.Controls.Add(Me.GroupBox4)
        Me.tabpage0.Controls.Add(Me.GroupBox1)
        Me.tabpage0.Location = New System.Drawing.Point(4, 40)
        Me.tabpage0.Name = "tabpage0"
        Me.tabpage0.Size = New System.Drawing.Size(398, 458)
        Me.tabpage0.TabIndex = 2
        Me.tabpage0.Text = "Analyse"
        Me.tabpage0.UseVisualStyleBackColor = True
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.cbAnalyseType)
        Me.GroupBox4.Controls.Add(Me.Label60)
        Me.GroupBox4.Controls.Add(Me.btnSaveSensorConfig)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.cbRPMLimit)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.cbGYScale)
        Me.GroupBox4.Controls.Add(Me.cbAxis)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.cbSensorMode)
        Me.GroupBox4.Controls.Add(Me.cbACCScale)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 213)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(369, 188)
        Me.GroupBox4.TabIndex = 130
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Einstellungen Sensor "
        Me.ToolTip.SetToolTip(Me.GroupBox4, "Sensor-Achsen die angewählt sind werden bei der Vibrationsanalyse berücksichtigt")
        'cbAnalyseType
        Me.cbAnalyseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAnalyseType.FormattingEnabled = True
        Me.cbAnalyseType.Items.AddRange(New Object() {"Beschleunigung", "Drehzahl"})
        Me.cbAnalyseType.Location = New System.Drawing.Point(78, 144)
        Me.cbAnalyseType.Name = "cbAnalyseType"
        Me.cbAnalyseType.Size = New System.Drawing.Size(82, 21)
        Me.cbAnalyseType.TabIndex = 171
        Me.ToolTip.SetToolTip(Me.cbAnalyseType, "Je geringer die maximale Drehzahl. desto besser ist die Auflösung (Frequenztreue)")
        Me.cbAnalyseType.Visible = False
        'Label60
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(12, 147)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(63, 13)
        Me.Label60.TabIndex = 172
        Me.Label60.Text = "Analyse-Art:"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label60.Visible = False
        'btnSaveSensorConfig
        Me.btnSaveSensorConfig.Location = New System.Drawing.Point(159, 109)
        Me.btnSaveSensorConfig.Name = "btnSaveSensorConfig"
        Me.btnSaveSensorConfig.Size = New System.Drawing.Size(204, 26)
        Me.btnSaveSensorConfig.TabIndex = 170
        Me.btnSaveSensorConfig.Text = "Sensor Konfiguration f. Modell sichern"
        Me.ToolTip.SetToolTip(Me.btnSaveSensorConfig, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnSaveSensorConfig.UseVisualStyleBackColor = True
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(226, 85)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(36, 13)
        Me.Label38.TabIndex = 156
        Me.Label38.Text = "[UpM]"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cbRPMLimit
        Me.cbRPMLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRPMLimit.FormattingEnabled = True
        Me.cbRPMLimit.Items.AddRange(New Object() {"6000", "12000", "18000", "24000", "30000", "36000", "42000", "48000", "54000", "60000", "66000", "72000", "78000", "84000", "90000", "96000", "102000", "108000", "114000", "120000", "126000", "132000", "138000", "144000", "150000", "156000", "162000", "168000", "174000", "180000", "186000", "192000", "198000", "204000", "210000", "240000"})
        Me.cbRPMLimit.Location = New System.Drawing.Point(159, 82)
        Me.cbRPMLimit.Name = "cbRPMLimit"
        Me.cbRPMLimit.Size = New System.Drawing.Size(64, 21)
        Me.cbRPMLimit.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.cbRPMLimit, "Je geringer die maximale Drehzahl. desto besser ist die Auflösung (Frequenztreue)")
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(75, 84)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(84, 13)
        Me.Label26.TabIndex = 154
        Me.Label26.Text = "Drehzahlgrenze:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(328, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(27, 13)
        Me.Label33.TabIndex = 153
        Me.Label33.Text = "[°/s]"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(227, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "[m/s²]"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cbGYScale
        Me.cbGYScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGYScale.Enabled = False
        Me.cbGYScale.FormattingEnabled = True
        Me.cbGYScale.Items.AddRange(New Object() {"250", "500", "1000", "2000"})
        Me.cbGYScale.Location = New System.Drawing.Point(265, 21)
        Me.cbGYScale.Name = "cbGYScale"
        Me.cbGYScale.Size = New System.Drawing.Size(53, 21)
        Me.cbGYScale.TabIndex = 2
        'cbAxis
        Me.cbAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAxis.FormattingEnabled = True
        Me.cbAxis.Items.AddRange(New Object() {"X", "Y", "Z", "XY", "XZ", "YZ", "XYZ", ""})
        Me.cbAxis.Location = New System.Drawing.Point(159, 52)
        Me.cbAxis.Name = "cbAxis"
        Me.cbAxis.Size = New System.Drawing.Size(63, 21)
        Me.cbAxis.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.cbAxis, "Daten der ausgewählten Sensor-Achsen werden zur Analyse ausgewertet")
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(35, 55)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(125, 13)
        Me.Label35.TabIndex = 147
        Me.Label35.Text = "Auswahl Sensor-Achsen:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(123, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 13)
        Me.Label34.TabIndex = 146
        Me.Label34.Text = "Auflösung:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 144
        Me.Label5.Text = "Typ:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cbSensorMode
        Me.cbSensorMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSensorMode.FormattingEnabled = True
        Me.cbSensorMode.Items.AddRange(New Object() {"ACC", "GY"})
        Me.cbSensorMode.Location = New System.Drawing.Point(46, 21)
        Me.cbSensorMode.Name = "cbSensorMode"
        Me.cbSensorMode.Size = New System.Drawing.Size(71, 21)
        Me.cbSensorMode.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.cbSensorMode, "Auswahl des Sensors ACC=Beschleunigungssensor (0-30000UpM), GY=Drehratensensor(0-" & _
                "210000UpM)")
        'cbACCScale
        Me.cbACCScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbACCScale.Enabled = False
        Me.cbACCScale.FormattingEnabled = True
        Me.cbACCScale.Items.AddRange(New Object() {"2", "4", "8", "16"})
        Me.cbACCScale.Location = New System.Drawing.Point(182, 21)
        Me.cbACCScale.Name = "cbACCScale"
        Me.cbACCScale.Size = New System.Drawing.Size(41, 21)
        Me.cbACCScale.TabIndex = 1
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.btnResetMax)
        Me.GroupBox1.Controls.Add(Me.btnResetAvg)
        Me.GroupBox1.Controls.Add(Me.lblRMSMax)
        Me.GroupBox1.Controls.Add(Me.lblRMSAvg)
        Me.GroupBox1.Controls.Add(Me.lblRMSLive)
        Me.GroupBox1.Controls.Add(Me.lblRunState)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.lblVibMaxMisc)
        Me.GroupBox1.Controls.Add(Me.lblVibMaxEngine)
        Me.GroupBox1.Controls.Add(Me.lblVibMaxTail)
        Me.GroupBox1.Controls.Add(Me.lblVibMaxHead)
        Me.GroupBox1.Controls.Add(Me.Label62)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveRPMMisc)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveRPMEngine)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveRPMTail)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveRPMHead)
        Me.GroupBox1.Controls.Add(Me.lblVibAvgMisc)
        Me.GroupBox1.Controls.Add(Me.lblVibAvgEngine)
        Me.GroupBox1.Controls.Add(Me.lblVibAvgTail)
        Me.GroupBox1.Controls.Add(Me.lblVibAvgHead)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveMisc)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveEngine)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveTail)
        Me.GroupBox1.Controls.Add(Me.lblVibLiveHead)
        Me.GroupBox1.Controls.Add(Me.lblCompD)
        Me.GroupBox1.Controls.Add(Me.lblCompC)
        Me.GroupBox1.Controls.Add(Me.lblCompB)
        Me.GroupBox1.Controls.Add(Me.lblCompA)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(369, 196)
        Me.GroupBox1.TabIndex = 125
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Vibrationsstärke / Komponentenzuordnung"
        'btnResetMax
        Me.btnResetMax.Location = New System.Drawing.Point(302, 163)
        Me.btnResetMax.Name = "btnResetMax"
        Me.btnResetMax.Size = New System.Drawing.Size(56, 22)
        Me.btnResetMax.TabIndex = 6
        Me.btnResetMax.Text = "Reset"
        Me.ToolTip.SetToolTip(Me.btnResetMax, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnResetMax.UseVisualStyleBackColor = True
        'btnResetAvg
        Me.btnResetAvg.Location = New System.Drawing.Point(232, 163)
        Me.btnResetAvg.Name = "btnResetAvg"
        Me.btnResetAvg.Size = New System.Drawing.Size(56, 22)
        Me.btnResetAvg.TabIndex = 5
        Me.btnResetAvg.Text = "Reset"
        Me.ToolTip.SetToolTip(Me.btnResetAvg, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnResetAvg.UseVisualStyleBackColor = True
        'lblRMSMax
        Me.lblRMSMax.BackColor = System.Drawing.Color.SlateGray
        Me.lblRMSMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRMSMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRMSMax.Location = New System.Drawing.Point(303, 140)
        Me.lblRMSMax.Name = "lblRMSMax"
        Me.lblRMSMax.Size = New System.Drawing.Size(55, 18)
        Me.lblRMSMax.TabIndex = 184
        Me.lblRMSMax.Text = "-"
        Me.lblRMSMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblRMSMax, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblRMSAvg
        Me.lblRMSAvg.BackColor = System.Drawing.Color.Cyan
        Me.lblRMSAvg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRMSAvg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRMSAvg.Location = New System.Drawing.Point(233, 140)
        Me.lblRMSAvg.Name = "lblRMSAvg"
        Me.lblRMSAvg.Size = New System.Drawing.Size(55, 18)
        Me.lblRMSAvg.TabIndex = 183
        Me.lblRMSAvg.Text = "-"
        Me.lblRMSAvg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblRMSAvg, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblRMSLive
        Me.lblRMSLive.BackColor = System.Drawing.Color.Lime
        Me.lblRMSLive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRMSLive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRMSLive.Location = New System.Drawing.Point(93, 140)
        Me.lblRMSLive.Name = "lblRMSLive"
        Me.lblRMSLive.Size = New System.Drawing.Size(55, 18)
        Me.lblRMSLive.TabIndex = 182
        Me.lblRMSLive.Text = "-"
        Me.lblRMSLive.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblRMSLive, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblRunState
        Me.lblRunState.BackColor = System.Drawing.Color.Lime
        Me.lblRunState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRunState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRunState.Location = New System.Drawing.Point(93, 163)
        Me.lblRunState.Name = "lblRunState"
        Me.lblRunState.Size = New System.Drawing.Size(55, 18)
        Me.lblRunState.TabIndex = 181
        Me.lblRunState.Text = "-"
        Me.lblRunState.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblRunState, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'Label54
        Me.Label54.BackColor = System.Drawing.Color.Black
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(14, 140)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(70, 18)
        Me.Label54.TabIndex = 180
        Me.Label54.Text = "RMS:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblVibMaxMisc
        Me.lblVibMaxMisc.BackColor = System.Drawing.Color.SlateGray
        Me.lblVibMaxMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibMaxMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibMaxMisc.Location = New System.Drawing.Point(303, 117)
        Me.lblVibMaxMisc.Name = "lblVibMaxMisc"
        Me.lblVibMaxMisc.Size = New System.Drawing.Size(55, 18)
        Me.lblVibMaxMisc.TabIndex = 179
        Me.lblVibMaxMisc.Text = "-"
        Me.lblVibMaxMisc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibMaxMisc, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibMaxEngine
        Me.lblVibMaxEngine.BackColor = System.Drawing.Color.SlateGray
        Me.lblVibMaxEngine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibMaxEngine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibMaxEngine.Location = New System.Drawing.Point(303, 94)
        Me.lblVibMaxEngine.Name = "lblVibMaxEngine"
        Me.lblVibMaxEngine.Size = New System.Drawing.Size(55, 18)
        Me.lblVibMaxEngine.TabIndex = 178
        Me.lblVibMaxEngine.Text = "-"
        Me.lblVibMaxEngine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibMaxEngine, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibMaxTail
        Me.lblVibMaxTail.BackColor = System.Drawing.Color.SlateGray
        Me.lblVibMaxTail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibMaxTail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibMaxTail.Location = New System.Drawing.Point(303, 71)
        Me.lblVibMaxTail.Name = "lblVibMaxTail"
        Me.lblVibMaxTail.Size = New System.Drawing.Size(55, 18)
        Me.lblVibMaxTail.TabIndex = 177
        Me.lblVibMaxTail.Text = "-"
        Me.lblVibMaxTail.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibMaxTail, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibMaxHead
        Me.lblVibMaxHead.BackColor = System.Drawing.Color.SlateGray
        Me.lblVibMaxHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibMaxHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibMaxHead.Location = New System.Drawing.Point(303, 47)
        Me.lblVibMaxHead.Name = "lblVibMaxHead"
        Me.lblVibMaxHead.Size = New System.Drawing.Size(55, 18)
        Me.lblVibMaxHead.TabIndex = 176
        Me.lblVibMaxHead.Text = "-"
        Me.lblVibMaxHead.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibMaxHead, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'Label62
        Me.Label62.BackColor = System.Drawing.Color.Black
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(302, 22)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(55, 18)
        Me.Label62.TabIndex = 175
        Me.Label62.Text = "Max"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblVibLiveRPMMisc
        Me.lblVibLiveRPMMisc.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveRPMMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveRPMMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveRPMMisc.Location = New System.Drawing.Point(163, 117)
        Me.lblVibLiveRPMMisc.Name = "lblVibLiveRPMMisc"
        Me.lblVibLiveRPMMisc.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveRPMMisc.TabIndex = 174
        Me.lblVibLiveRPMMisc.Text = "-"
        Me.lblVibLiveRPMMisc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveRPMMisc, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibLiveRPMEngine
        Me.lblVibLiveRPMEngine.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveRPMEngine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveRPMEngine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveRPMEngine.Location = New System.Drawing.Point(163, 94)
        Me.lblVibLiveRPMEngine.Name = "lblVibLiveRPMEngine"
        Me.lblVibLiveRPMEngine.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveRPMEngine.TabIndex = 173
        Me.lblVibLiveRPMEngine.Text = "-"
        Me.lblVibLiveRPMEngine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveRPMEngine, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibLiveRPMTail
        Me.lblVibLiveRPMTail.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveRPMTail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveRPMTail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveRPMTail.Location = New System.Drawing.Point(163, 71)
        Me.lblVibLiveRPMTail.Name = "lblVibLiveRPMTail"
        Me.lblVibLiveRPMTail.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveRPMTail.TabIndex = 172
        Me.lblVibLiveRPMTail.Text = "-"
        Me.lblVibLiveRPMTail.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveRPMTail, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibLiveRPMHead
        Me.lblVibLiveRPMHead.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveRPMHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveRPMHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveRPMHead.Location = New System.Drawing.Point(163, 47)
        Me.lblVibLiveRPMHead.Name = "lblVibLiveRPMHead"
        Me.lblVibLiveRPMHead.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveRPMHead.TabIndex = 171
        Me.lblVibLiveRPMHead.Text = "-"
        Me.lblVibLiveRPMHead.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveRPMHead, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibAvgMisc
        Me.lblVibAvgMisc.BackColor = System.Drawing.Color.Cyan
        Me.lblVibAvgMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibAvgMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibAvgMisc.Location = New System.Drawing.Point(233, 117)
        Me.lblVibAvgMisc.Name = "lblVibAvgMisc"
        Me.lblVibAvgMisc.Size = New System.Drawing.Size(55, 18)
        Me.lblVibAvgMisc.TabIndex = 170
        Me.lblVibAvgMisc.Text = "-"
        Me.lblVibAvgMisc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibAvgMisc, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibAvgEngine
        Me.lblVibAvgEngine.BackColor = System.Drawing.Color.Cyan
        Me.lblVibAvgEngine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibAvgEngine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibAvgEngine.Location = New System.Drawing.Point(233, 94)
        Me.lblVibAvgEngine.Name = "lblVibAvgEngine"
        Me.lblVibAvgEngine.Size = New System.Drawing.Size(55, 18)
        Me.lblVibAvgEngine.TabIndex = 169
        Me.lblVibAvgEngine.Text = "-"
        Me.lblVibAvgEngine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibAvgEngine, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibAvgTail
        Me.lblVibAvgTail.BackColor = System.Drawing.Color.Cyan
        Me.lblVibAvgTail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibAvgTail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibAvgTail.Location = New System.Drawing.Point(233, 71)
        Me.lblVibAvgTail.Name = "lblVibAvgTail"
        Me.lblVibAvgTail.Size = New System.Drawing.Size(55, 18)
        Me.lblVibAvgTail.TabIndex = 168
        Me.lblVibAvgTail.Text = "-"
        Me.lblVibAvgTail.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibAvgTail, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibAvgHead
        Me.lblVibAvgHead.BackColor = System.Drawing.Color.Cyan
        Me.lblVibAvgHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibAvgHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibAvgHead.Location = New System.Drawing.Point(233, 47)
        Me.lblVibAvgHead.Name = "lblVibAvgHead"
        Me.lblVibAvgHead.Size = New System.Drawing.Size(55, 18)
        Me.lblVibAvgHead.TabIndex = 167
        Me.lblVibAvgHead.Text = "-"
        Me.lblVibAvgHead.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibAvgHead, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'Label45
        Me.Label45.BackColor = System.Drawing.Color.Black
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(233, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(55, 18)
        Me.Label45.TabIndex = 166
        Me.Label45.Text = "Ø"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label41
        Me.Label41.BackColor = System.Drawing.Color.Black
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(163, 22)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(55, 18)
        Me.Label41.TabIndex = 165
        Me.Label41.Text = "UpM"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label37
        Me.Label37.BackColor = System.Drawing.Color.Black
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(92, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(55, 18)
        Me.Label37.TabIndex = 164
        Me.Label37.Text = "Live"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label36
        Me.Label36.BackColor = System.Drawing.Color.Black
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(14, 163)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(70, 18)
        Me.Label36.TabIndex = 162
        Me.Label36.Text = "Zustand:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblVibLiveMisc
        Me.lblVibLiveMisc.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveMisc.Location = New System.Drawing.Point(93, 117)
        Me.lblVibLiveMisc.Name = "lblVibLiveMisc"
        Me.lblVibLiveMisc.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveMisc.TabIndex = 161
        Me.lblVibLiveMisc.Text = "-"
        Me.lblVibLiveMisc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveMisc, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibLiveEngine
        Me.lblVibLiveEngine.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveEngine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveEngine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveEngine.Location = New System.Drawing.Point(93, 94)
        Me.lblVibLiveEngine.Name = "lblVibLiveEngine"
        Me.lblVibLiveEngine.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveEngine.TabIndex = 160
        Me.lblVibLiveEngine.Text = "-"
        Me.lblVibLiveEngine.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveEngine, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibLiveTail
        Me.lblVibLiveTail.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveTail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveTail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveTail.Location = New System.Drawing.Point(93, 71)
        Me.lblVibLiveTail.Name = "lblVibLiveTail"
        Me.lblVibLiveTail.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveTail.TabIndex = 159
        Me.lblVibLiveTail.Text = "-"
        Me.lblVibLiveTail.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveTail, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblVibLiveHead
        Me.lblVibLiveHead.BackColor = System.Drawing.Color.Lime
        Me.lblVibLiveHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVibLiveHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVibLiveHead.Location = New System.Drawing.Point(93, 47)
        Me.lblVibLiveHead.Name = "lblVibLiveHead"
        Me.lblVibLiveHead.Size = New System.Drawing.Size(55, 18)
        Me.lblVibLiveHead.TabIndex = 158
        Me.lblVibLiveHead.Text = "-"
        Me.lblVibLiveHead.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblVibLiveHead, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblCompD
        Me.lblCompD.BackColor = System.Drawing.Color.Black
        Me.lblCompD.ForeColor = System.Drawing.Color.White
        Me.lblCompD.Location = New System.Drawing.Point(14, 117)
        Me.lblCompD.Name = "lblCompD"
        Me.lblCompD.Size = New System.Drawing.Size(70, 18)
        Me.lblCompD.TabIndex = 129
        Me.lblCompD.Text = "Sonstige:"
        Me.lblCompD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblCompC
        Me.lblCompC.BackColor = System.Drawing.Color.Black
        Me.lblCompC.ForeColor = System.Drawing.Color.White
        Me.lblCompC.Location = New System.Drawing.Point(14, 94)
        Me.lblCompC.Name = "lblCompC"
        Me.lblCompC.Size = New System.Drawing.Size(70, 18)
        Me.lblCompC.TabIndex = 128
        Me.lblCompC.Text = "Motor:"
        Me.lblCompC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblCompB
        Me.lblCompB.BackColor = System.Drawing.Color.Black
        Me.lblCompB.ForeColor = System.Drawing.Color.White
        Me.lblCompB.Location = New System.Drawing.Point(14, 71)
        Me.lblCompB.Name = "lblCompB"
        Me.lblCompB.Size = New System.Drawing.Size(70, 18)
        Me.lblCompB.TabIndex = 127
        Me.lblCompB.Text = "Heckrotor:"
        Me.lblCompB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblCompA
        Me.lblCompA.BackColor = System.Drawing.Color.Black
        Me.lblCompA.ForeColor = System.Drawing.Color.White
        Me.lblCompA.Location = New System.Drawing.Point(14, 47)
        Me.lblCompA.Name = "lblCompA"
        Me.lblCompA.Size = New System.Drawing.Size(70, 18)
        Me.lblCompA.TabIndex = 126
        Me.lblCompA.Text = "Rotorkopf:"
        Me.lblCompA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TabPage6
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(398, 476)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Telemetrie/Modellkonfiguration"
        Me.TabPage6.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.btnUpdateModuleConfiguration)
        Me.GroupBox2.Controls.Add(Me.nudMeanVal)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.cbModuleEmulation)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 349)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(369, 81)
        Me.GroupBox2.TabIndex = 129
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modul Konfiguration"
        'btnUpdateModuleConfiguration
        Me.btnUpdateModuleConfiguration.Location = New System.Drawing.Point(295, 45)
        Me.btnUpdateModuleConfiguration.Name = "btnUpdateModuleConfiguration"
        Me.btnUpdateModuleConfiguration.Size = New System.Drawing.Size(64, 27)
        Me.btnUpdateModuleConfiguration.TabIndex = 26
        Me.btnUpdateModuleConfiguration.Text = "Update "
        Me.ToolTip.SetToolTip(Me.btnUpdateModuleConfiguration, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnUpdateModuleConfiguration.UseVisualStyleBackColor = True
        'nudMeanVal
        Me.nudMeanVal.Location = New System.Drawing.Point(175, 47)
        Me.nudMeanVal.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudMeanVal.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudMeanVal.Name = "nudMeanVal"
        Me.nudMeanVal.Size = New System.Drawing.Size(35, 20)
        Me.nudMeanVal.TabIndex = 25
        Me.ToolTip.SetToolTip(Me.nudMeanVal, "Anzalh der Messwerte nach denen der Durschnittswert der Vibration je Komponente a" & _
                "ktualisiert wird!")
        Me.nudMeanVal.Value = New Decimal(New Integer() {10, 0, 0, 0})
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(14, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(158, 13)
        Me.Label39.TabIndex = 141
        Me.Label39.Text = "Messwerte für Mittelwertbildung:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cbModuleEmulation
        Me.cbModuleEmulation.AutoCompleteCustomSource.AddRange(New String() {"GAM (General Air Module)", "EAM (Electric Air Module)"})
        Me.cbModuleEmulation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModuleEmulation.FormattingEnabled = True
        Me.cbModuleEmulation.Items.AddRange(New Object() {"GAM (General Air Module)", "EAM (Electric Air Module)", "Jeti Sensor"})
        Me.cbModuleEmulation.Location = New System.Drawing.Point(135, 19)
        Me.cbModuleEmulation.Name = "cbModuleEmulation"
        Me.cbModuleEmulation.Size = New System.Drawing.Size(224, 21)
        Me.cbModuleEmulation.TabIndex = 24
        Me.ToolTip.SetToolTip(Me.cbModuleEmulation, "Auswahl des Telemetrie Modus von ViRA (HoTT GAM, HoTT EAM, Jeti)")
        'Label50
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(13, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(80, 13)
        Me.Label50.TabIndex = 131
        Me.Label50.Text = "Telemetrie Typ:"
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.nudRMSAlarm)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.nudTailRatio)
        Me.GroupBox3.Controls.Add(Me.nudMainRatio)
        Me.GroupBox3.Controls.Add(Me.btnTestAlarmMisc)
        Me.GroupBox3.Controls.Add(Me.nudAlarmMisc)
        Me.GroupBox3.Controls.Add(Me.btnTestAlarmEngine)
        Me.GroupBox3.Controls.Add(Me.nudAlarmEngine)
        Me.GroupBox3.Controls.Add(Me.btnTestAlarmTail)
        Me.GroupBox3.Controls.Add(Me.nudAlarmTail)
        Me.GroupBox3.Controls.Add(Me.btnTestAlarmHead)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.nudAlarmHead)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.txbVibIdle)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.txbVibMisc)
        Me.GroupBox3.Controls.Add(Me.lblCompAlarmC)
        Me.GroupBox3.Controls.Add(Me.txbVibEngine)
        Me.GroupBox3.Controls.Add(Me.lblCompAlarmB)
        Me.GroupBox3.Controls.Add(Me.txbVibTail)
        Me.GroupBox3.Controls.Add(Me.lblCompAlarmA)
        Me.GroupBox3.Controls.Add(Me.txbVibMain)
        Me.GroupBox3.Controls.Add(Me.txbModelName)
        Me.GroupBox3.Controls.Add(Me.btnUpdateModule)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.nudMinEngineRPM)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.nudMaxEngineRPM)
        Me.GroupBox3.Controls.Add(Me.lblCompCModel)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.nudMinTailRPM)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.nudMaxTailRPM)
        Me.GroupBox3.Controls.Add(Me.lblCompBModel)
        Me.GroupBox3.Controls.Add(Me.lblCompBRatio)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.nudModelId)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.nudminRPM)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.nudMaxRPM)
        Me.GroupBox3.Controls.Add(Me.lblCompAModel)
        Me.GroupBox3.Controls.Add(Me.lblCompARatio)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 11)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(369, 332)
        Me.GroupBox3.TabIndex = 128
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Modell Konfiguration"
        'nudRMSAlarm
        Me.nudRMSAlarm.Enabled = False
        Me.nudRMSAlarm.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRMSAlarm.Location = New System.Drawing.Point(258, 262)
        Me.nudRMSAlarm.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudRMSAlarm.Name = "nudRMSAlarm"
        Me.nudRMSAlarm.Size = New System.Drawing.Size(59, 20)
        Me.nudRMSAlarm.TabIndex = 170
        Me.ToolTip.SetToolTip(Me.nudRMSAlarm, "Auslösewert für Alarmwert RMS (0=deaktiviert)")
        'Label61
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(192, 265)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(63, 13)
        Me.Label61.TabIndex = 169
        Me.Label61.Text = "RMS-Alarm:"
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(191, 240)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(58, 13)
        Me.Label30.TabIndex = 168
        Me.Label30.Text = "Alarm-Ton:"
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(191, 210)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 13)
        Me.Label29.TabIndex = 167
        Me.Label29.Text = "Alarm-Ton:"
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(191, 182)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(58, 13)
        Me.Label25.TabIndex = 166
        Me.Label25.Text = "Alarm-Ton:"
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(185, 127)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(10, 13)
        Me.Label43.TabIndex = 165
        Me.Label43.Text = "-"
        'nudTailRatio
        Me.nudTailRatio.DecimalPlaces = 2
        Me.nudTailRatio.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudTailRatio.Location = New System.Drawing.Point(308, 46)
        Me.nudTailRatio.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nudTailRatio.Name = "nudTailRatio"
        Me.nudTailRatio.Size = New System.Drawing.Size(50, 20)
        Me.nudTailRatio.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.nudTailRatio, "Übersetzungsverhältnis Heckrotor")
        'nudMainRatio
        Me.nudMainRatio.DecimalPlaces = 2
        Me.nudMainRatio.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudMainRatio.Location = New System.Drawing.Point(182, 46)
        Me.nudMainRatio.Maximum = New Decimal(New Integer() {35, 0, 0, 0})
        Me.nudMainRatio.Name = "nudMainRatio"
        Me.nudMainRatio.Size = New System.Drawing.Size(52, 20)
        Me.nudMainRatio.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.nudMainRatio, "Übersetzungsverhältnis Hauptrotor")
        'btnTestAlarmMisc
        Me.btnTestAlarmMisc.Location = New System.Drawing.Point(299, 236)
        Me.btnTestAlarmMisc.Name = "btnTestAlarmMisc"
        Me.btnTestAlarmMisc.Size = New System.Drawing.Size(64, 20)
        Me.btnTestAlarmMisc.TabIndex = 21
        Me.btnTestAlarmMisc.Text = "Test"
        Me.ToolTip.SetToolTip(Me.btnTestAlarmMisc, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnTestAlarmMisc.UseVisualStyleBackColor = True
        'nudAlarmMisc
        Me.nudAlarmMisc.Location = New System.Drawing.Point(249, 236)
        Me.nudAlarmMisc.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.nudAlarmMisc.Name = "nudAlarmMisc"
        Me.nudAlarmMisc.Size = New System.Drawing.Size(42, 20)
        Me.nudAlarmMisc.TabIndex = 20
        Me.ToolTip.SetToolTip(Me.nudAlarmMisc, "Niedriegste am Hauptrotor zu erwartende Drehzahl")
        Me.nudAlarmMisc.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'btnTestAlarmEngine
        Me.btnTestAlarmEngine.Location = New System.Drawing.Point(299, 206)
        Me.btnTestAlarmEngine.Name = "btnTestAlarmEngine"
        Me.btnTestAlarmEngine.Size = New System.Drawing.Size(64, 20)
        Me.btnTestAlarmEngine.TabIndex = 18
        Me.btnTestAlarmEngine.Text = "Test"
        Me.ToolTip.SetToolTip(Me.btnTestAlarmEngine, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnTestAlarmEngine.UseVisualStyleBackColor = True
        'nudAlarmEngine
        Me.nudAlarmEngine.Location = New System.Drawing.Point(249, 206)
        Me.nudAlarmEngine.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.nudAlarmEngine.Name = "nudAlarmEngine"
        Me.nudAlarmEngine.Size = New System.Drawing.Size(42, 20)
        Me.nudAlarmEngine.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.nudAlarmEngine, "Niedriegste am Hauptrotor zu erwartende Drehzahl")
        Me.nudAlarmEngine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'btnTestAlarmTail
        Me.btnTestAlarmTail.Location = New System.Drawing.Point(299, 178)
        Me.btnTestAlarmTail.Name = "btnTestAlarmTail"
        Me.btnTestAlarmTail.Size = New System.Drawing.Size(64, 20)
        Me.btnTestAlarmTail.TabIndex = 15
        Me.btnTestAlarmTail.Text = "Test"
        Me.ToolTip.SetToolTip(Me.btnTestAlarmTail, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnTestAlarmTail.UseVisualStyleBackColor = True
        'nudAlarmTail
        Me.nudAlarmTail.Location = New System.Drawing.Point(249, 178)
        Me.nudAlarmTail.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.nudAlarmTail.Name = "nudAlarmTail"
        Me.nudAlarmTail.Size = New System.Drawing.Size(42, 20)
        Me.nudAlarmTail.TabIndex = 14
        Me.ToolTip.SetToolTip(Me.nudAlarmTail, "Niedriegste am Hauptrotor zu erwartende Drehzahl")
        Me.nudAlarmTail.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'btnTestAlarmHead
        Me.btnTestAlarmHead.Location = New System.Drawing.Point(299, 152)
        Me.btnTestAlarmHead.Name = "btnTestAlarmHead"
        Me.btnTestAlarmHead.Size = New System.Drawing.Size(64, 20)
        Me.btnTestAlarmHead.TabIndex = 13
        Me.btnTestAlarmHead.Text = "Test"
        Me.ToolTip.SetToolTip(Me.btnTestAlarmHead, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnTestAlarmHead.UseVisualStyleBackColor = True
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(191, 155)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 152
        Me.Label8.Text = "Alarm-Ton:"
        'nudAlarmHead
        Me.nudAlarmHead.Location = New System.Drawing.Point(249, 152)
        Me.nudAlarmHead.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.nudAlarmHead.Name = "nudAlarmHead"
        Me.nudAlarmHead.Size = New System.Drawing.Size(42, 20)
        Me.nudAlarmHead.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.nudAlarmHead, "Niedriegste am Hauptrotor zu erwartende Drehzahl")
        Me.nudAlarmHead.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 49)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(117, 13)
        Me.Label49.TabIndex = 150
        Me.Label49.Text = "Übersetzungsverhältnis"
        'Label47
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(40, 266)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(105, 13)
        Me.Label47.TabIndex = 149
        Me.Label47.Text = "Betriebserkennung >"
        'txbVibIdle
        Me.txbVibIdle.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbVibIdle.Location = New System.Drawing.Point(151, 263)
        Me.txbVibIdle.Name = "txbVibIdle"
        Me.txbVibIdle.Size = New System.Drawing.Size(39, 20)
        Me.txbVibIdle.TabIndex = 22
        Me.txbVibIdle.Text = "A5"
        Me.ToolTip.SetToolTip(Me.txbVibIdle, "Vibrationswert bei dessen Überschreitung der Zustand ""Betrieb"" erkannt wird (Star" & _
                "t der Mittelwertbildung)")
        'Label46
        Me.Label46.Location = New System.Drawing.Point(13, 243)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(134, 14)
        Me.Label46.TabIndex = 147
        Me.Label46.Text = "Sonstige >"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txbVibMisc
        Me.txbVibMisc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbVibMisc.Location = New System.Drawing.Point(151, 237)
        Me.txbVibMisc.Name = "txbVibMisc"
        Me.txbVibMisc.Size = New System.Drawing.Size(39, 20)
        Me.txbVibMisc.TabIndex = 19
        Me.txbVibMisc.Text = "Z250"
        Me.ToolTip.SetToolTip(Me.txbVibMisc, "Alarmschwelle bei deren Überschreitung ein Telemetrie Alarm ausgelöst wird (HoTT)")
        'lblCompAlarmC
        Me.lblCompAlarmC.Location = New System.Drawing.Point(17, 213)
        Me.lblCompAlarmC.Name = "lblCompAlarmC"
        Me.lblCompAlarmC.Size = New System.Drawing.Size(129, 17)
        Me.lblCompAlarmC.TabIndex = 145
        Me.lblCompAlarmC.Text = "Motor >"
        Me.lblCompAlarmC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txbVibEngine
        Me.txbVibEngine.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbVibEngine.Location = New System.Drawing.Point(150, 210)
        Me.txbVibEngine.Name = "txbVibEngine"
        Me.txbVibEngine.Size = New System.Drawing.Size(39, 20)
        Me.txbVibEngine.TabIndex = 16
        Me.txbVibEngine.Text = "Z250"
        Me.ToolTip.SetToolTip(Me.txbVibEngine, "Alarmschwelle bei deren Überschreitung ein Telemetrie Alarm ausgelöst wird (HoTT)")
        'lblCompAlarmB
        Me.lblCompAlarmB.Location = New System.Drawing.Point(16, 184)
        Me.lblCompAlarmB.Name = "lblCompAlarmB"
        Me.lblCompAlarmB.Size = New System.Drawing.Size(131, 17)
        Me.lblCompAlarmB.TabIndex = 143
        Me.lblCompAlarmB.Text = "Heckrotor >"
        Me.lblCompAlarmB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txbVibTail
        Me.txbVibTail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbVibTail.Location = New System.Drawing.Point(151, 181)
        Me.txbVibTail.Name = "txbVibTail"
        Me.txbVibTail.Size = New System.Drawing.Size(39, 20)
        Me.txbVibTail.TabIndex = 13
        Me.txbVibTail.Text = "Z250"
        Me.ToolTip.SetToolTip(Me.txbVibTail, "Alarmschwelle bei deren Überschreitung ein Telemetrie Alarm ausgelöst wird (HoTT)")
        'lblCompAlarmA
        Me.lblCompAlarmA.Location = New System.Drawing.Point(11, 155)
        Me.lblCompAlarmA.Name = "lblCompAlarmA"
        Me.lblCompAlarmA.Size = New System.Drawing.Size(136, 13)
        Me.lblCompAlarmA.TabIndex = 141
        Me.lblCompAlarmA.Text = "Alarmschwelle Hauptrotor >"
        Me.lblCompAlarmA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txbVibMain
        Me.txbVibMain.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txbVibMain.Location = New System.Drawing.Point(151, 152)
        Me.txbVibMain.Name = "txbVibMain"
        Me.txbVibMain.Size = New System.Drawing.Size(39, 20)
        Me.txbVibMain.TabIndex = 11
        Me.txbVibMain.Text = "Z250"
        Me.ToolTip.SetToolTip(Me.txbVibMain, "Alarmschwelle bei deren Überschreitung ein Telemetrie Alarm ausgelöst wird (HoTT)")
        'txbModelName
        Me.txbModelName.Location = New System.Drawing.Point(182, 18)
        Me.txbModelName.MaxLength = 14
        Me.txbModelName.Name = "txbModelName"
        Me.txbModelName.Size = New System.Drawing.Size(177, 20)
        Me.txbModelName.TabIndex = 1
        Me.txbModelName.Text = "ViRA Testmodel"
        Me.ToolTip.SetToolTip(Me.txbModelName, "Name des Modells zur Identifikation")
        'btnUpdateModule
        Me.btnUpdateModule.Location = New System.Drawing.Point(16, 292)
        Me.btnUpdateModule.Name = "btnUpdateModule"
        Me.btnUpdateModule.Size = New System.Drawing.Size(173, 24)
        Me.btnUpdateModule.TabIndex = 23
        Me.btnUpdateModule.Text = "Update an Modul senden"
        Me.ToolTip.SetToolTip(Me.btnUpdateModule, "Schickt die aktualisierten Parameter an ViRA")
        Me.btnUpdateModule.UseVisualStyleBackColor = True
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(263, 127)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 13)
        Me.Label18.TabIndex = 139
        Me.Label18.Text = "[UpM]"
        'nudMinEngineRPM
        Me.nudMinEngineRPM.Enabled = False
        Me.nudMinEngineRPM.Location = New System.Drawing.Point(127, 124)
        Me.nudMinEngineRPM.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.nudMinEngineRPM.Name = "nudMinEngineRPM"
        Me.nudMinEngineRPM.Size = New System.Drawing.Size(52, 20)
        Me.nudMinEngineRPM.TabIndex = 8
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(164, 127)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(10, 13)
        Me.Label19.TabIndex = 138
        Me.Label19.Text = "-"
        'nudMaxEngineRPM
        Me.nudMaxEngineRPM.Enabled = False
        Me.nudMaxEngineRPM.Location = New System.Drawing.Point(199, 124)
        Me.nudMaxEngineRPM.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.nudMaxEngineRPM.Name = "nudMaxEngineRPM"
        Me.nudMaxEngineRPM.Size = New System.Drawing.Size(57, 20)
        Me.nudMaxEngineRPM.TabIndex = 9
        'lblCompCModel
        Me.lblCompCModel.Location = New System.Drawing.Point(14, 127)
        Me.lblCompCModel.Name = "lblCompCModel"
        Me.lblCompCModel.Size = New System.Drawing.Size(109, 17)
        Me.lblCompCModel.TabIndex = 137
        Me.lblCompCModel.Text = "Motor:"
        Me.lblCompCModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(262, 101)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.TabIndex = 136
        Me.Label10.Text = "[UpM]"
        'nudMinTailRPM
        Me.nudMinTailRPM.Enabled = False
        Me.nudMinTailRPM.Location = New System.Drawing.Point(127, 98)
        Me.nudMinTailRPM.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.nudMinTailRPM.Name = "nudMinTailRPM"
        Me.nudMinTailRPM.Size = New System.Drawing.Size(52, 20)
        Me.nudMinTailRPM.TabIndex = 6
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(184, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(10, 13)
        Me.Label11.TabIndex = 135
        Me.Label11.Text = "-"
        'nudMaxTailRPM
        Me.nudMaxTailRPM.Enabled = False
        Me.nudMaxTailRPM.Location = New System.Drawing.Point(198, 98)
        Me.nudMaxTailRPM.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.nudMaxTailRPM.Name = "nudMaxTailRPM"
        Me.nudMaxTailRPM.Size = New System.Drawing.Size(57, 20)
        Me.nudMaxTailRPM.TabIndex = 7
        'lblCompBModel
        Me.lblCompBModel.Location = New System.Drawing.Point(17, 101)
        Me.lblCompBModel.Name = "lblCompBModel"
        Me.lblCompBModel.Size = New System.Drawing.Size(107, 17)
        Me.lblCompBModel.TabIndex = 134
        Me.lblCompBModel.Text = "Heck:"
        Me.lblCompBModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblCompBRatio
        Me.lblCompBRatio.AutoSize = True
        Me.lblCompBRatio.Location = New System.Drawing.Point(244, 49)
        Me.lblCompBRatio.Name = "lblCompBRatio"
        Me.lblCompBRatio.Size = New System.Drawing.Size(57, 13)
        Me.lblCompBRatio.TabIndex = 133
        Me.lblCompBRatio.Text = "Heckrotor:"
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(109, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 132
        Me.Label17.Text = "Bezeichnung:"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 131
        Me.Label16.Text = "Modell:"
        'nudModelId
        Me.nudModelId.Location = New System.Drawing.Point(50, 18)
        Me.nudModelId.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudModelId.Name = "nudModelId"
        Me.nudModelId.Size = New System.Drawing.Size(42, 20)
        Me.nudModelId.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.nudModelId, "Der Modellspeicherplatz im ViRA Modul (0-9)")
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(262, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 130
        Me.Label15.Text = "[UpM]"
        'nudminRPM
        Me.nudminRPM.Location = New System.Drawing.Point(126, 73)
        Me.nudminRPM.Maximum = New Decimal(New Integer() {5900, 0, 0, 0})
        Me.nudminRPM.Name = "nudminRPM"
        Me.nudminRPM.Size = New System.Drawing.Size(52, 20)
        Me.nudminRPM.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.nudminRPM, "Niedriegste am Hauptrotor zu erwartende Drehzahl")
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(185, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 13)
        Me.Label14.TabIndex = 129
        Me.Label14.Text = "-"
        'nudMaxRPM
        Me.nudMaxRPM.Location = New System.Drawing.Point(198, 73)
        Me.nudMaxRPM.Maximum = New Decimal(New Integer() {6000, 0, 0, 0})
        Me.nudMaxRPM.Name = "nudMaxRPM"
        Me.nudMaxRPM.Size = New System.Drawing.Size(57, 20)
        Me.nudMaxRPM.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.nudMaxRPM, "Höchste am Hauptrotor zu erwartende Drehzahl")
        'lblCompAModel
        Me.lblCompAModel.Location = New System.Drawing.Point(13, 76)
        Me.lblCompAModel.Name = "lblCompAModel"
        Me.lblCompAModel.Size = New System.Drawing.Size(112, 13)
        Me.lblCompAModel.TabIndex = 128
        Me.lblCompAModel.Text = "Drehzahlbereich Kopf:"
        Me.lblCompAModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblCompARatio
        Me.lblCompARatio.AutoSize = True
        Me.lblCompARatio.Location = New System.Drawing.Point(121, 49)
        Me.lblCompARatio.Name = "lblCompARatio"
        Me.lblCompARatio.Size = New System.Drawing.Size(60, 13)
        Me.lblCompARatio.TabIndex = 127
        Me.lblCompARatio.Text = "Hauptrotor:"
        'TabPage5
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(398, 476)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Snapshot"
        Me.TabPage5.UseVisualStyleBackColor = True
        'GroupBox8
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.btnRecord)
        Me.GroupBox8.Controls.Add(Me.Label53)
        Me.GroupBox8.Controls.Add(Me.nudSnapshotInterval)
        Me.GroupBox8.Controls.Add(Me.cbTakeScreenshot)
        Me.GroupBox8.Controls.Add(Me.btnSnapshotSave)
        Me.GroupBox8.Controls.Add(Me.txbSnapshotVariant)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.txbSnapshotSession)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.btnBrowseSnapshotDirectory)
        Me.GroupBox8.Controls.Add(Me.txbSnapshotDirectory)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.btnOpenSnapshotDir)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 11)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(379, 219)
        Me.GroupBox8.TabIndex = 129
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Erstellung"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(188, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 140
        Me.Label4.Text = "Intervall:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'btnRecord
        Me.btnRecord.Enabled = False
        Me.btnRecord.Location = New System.Drawing.Point(105, 183)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(77, 25)
        Me.btnRecord.TabIndex = 7
        Me.btnRecord.Text = "Aufnahme"
        Me.ToolTip.SetToolTip(Me.btnRecord, "Startet eine Automatische Snapshot Speicherung mit dem in 'Intervall' eingstellte" & _
                "n Abständen")
        Me.btnRecord.UseVisualStyleBackColor = True
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(281, 189)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(18, 13)
        Me.Label53.TabIndex = 137
        Me.Label53.Text = "[s]"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'nudSnapshotInterval
        Me.nudSnapshotInterval.Location = New System.Drawing.Point(239, 186)
        Me.nudSnapshotInterval.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudSnapshotInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSnapshotInterval.Name = "nudSnapshotInterval"
        Me.nudSnapshotInterval.Size = New System.Drawing.Size(39, 20)
        Me.nudSnapshotInterval.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.nudSnapshotInterval, "Je höher der Wert desto weiter wird im Bereich des Doppelklicks nach dem höchsten" & _
                " Signal zur Markierung gesucht")
        Me.nudSnapshotInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        'cbTakeScreenshot
        Me.cbTakeScreenshot.AutoSize = True
        Me.cbTakeScreenshot.Location = New System.Drawing.Point(27, 155)
        Me.cbTakeScreenshot.Name = "cbTakeScreenshot"
        Me.cbTakeScreenshot.Size = New System.Drawing.Size(179, 17)
        Me.cbTakeScreenshot.TabIndex = 5
        Me.cbTakeScreenshot.Text = "Diagramm Screenshot speichern"
        Me.ToolTip.SetToolTip(Me.cbTakeScreenshot, "Auswahl ob zusätzlich zum Diagramm ein Screenshot erstellt werden soll")
        Me.cbTakeScreenshot.UseVisualStyleBackColor = True
        'btnSnapshotSave
        Me.btnSnapshotSave.Enabled = False
        Me.btnSnapshotSave.Location = New System.Drawing.Point(25, 183)
        Me.btnSnapshotSave.Name = "btnSnapshotSave"
        Me.btnSnapshotSave.Size = New System.Drawing.Size(74, 24)
        Me.btnSnapshotSave.TabIndex = 6
        Me.btnSnapshotSave.Text = "Speichern"
        Me.ToolTip.SetToolTip(Me.btnSnapshotSave, "Speichert die aktuelle Live-Analyse als Snapshot ab, kann auch mit STRG-S ausgelö" & _
                "st werden")
        Me.btnSnapshotSave.UseVisualStyleBackColor = True
        'txbSnapshotVariant
        Me.txbSnapshotVariant.Location = New System.Drawing.Point(27, 129)
        Me.txbSnapshotVariant.Name = "txbSnapshotVariant"
        Me.txbSnapshotVariant.Size = New System.Drawing.Size(338, 20)
        Me.txbSnapshotVariant.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.txbSnapshotVariant, "Detail-Bezeichnung der Messung")
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(11, 112)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(285, 13)
        Me.Label32.TabIndex = 131
        Me.Label32.Text = "Detailinformation Messung / Diagrammtitel für Screenshots:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'txbSnapshotSession
        Me.txbSnapshotSession.Location = New System.Drawing.Point(26, 84)
        Me.txbSnapshotSession.Name = "txbSnapshotSession"
        Me.txbSnapshotSession.Size = New System.Drawing.Size(338, 20)
        Me.txbSnapshotSession.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txbSnapshotSession, "Bezeichnung der Messreihe, wird allen Messungen vorangestellt")
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 13)
        Me.Label3.TabIndex = 129
        Me.Label3.Text = "Bezeichnung Messreihe:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'btnBrowseSnapshotDirectory
        Me.btnBrowseSnapshotDirectory.Location = New System.Drawing.Point(316, 40)
        Me.btnBrowseSnapshotDirectory.Name = "btnBrowseSnapshotDirectory"
        Me.btnBrowseSnapshotDirectory.Size = New System.Drawing.Size(25, 23)
        Me.btnBrowseSnapshotDirectory.TabIndex = 1
        Me.btnBrowseSnapshotDirectory.Text = "..."
        Me.ToolTip.SetToolTip(Me.btnBrowseSnapshotDirectory, "Öffnet einen Dialog zur Auswahl des Speicherorts (Verzeichnis) für Snapshots")
        Me.btnBrowseSnapshotDirectory.UseVisualStyleBackColor = True
        'txbSnapshotDirectory
        Me.txbSnapshotDirectory.Location = New System.Drawing.Point(26, 42)
        Me.txbSnapshotDirectory.Name = "txbSnapshotDirectory"
        Me.txbSnapshotDirectory.Size = New System.Drawing.Size(284, 20)
        Me.txbSnapshotDirectory.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.txbSnapshotDirectory, "Auswahl des Verzeichnis in dem Snapshots gespeichert werden sollen")
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(112, 13)
        Me.Label31.TabIndex = 128
        Me.Label31.Text = "Snapshot Verzeichnis:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'btnOpenSnapshotDir
        Me.btnOpenSnapshotDir.Image = CType(resources.GetObject("btnOpenSnapshotDir.Image"), System.Drawing.Image)
        Me.btnOpenSnapshotDir.Location = New System.Drawing.Point(347, 40)
        Me.btnOpenSnapshotDir.Name = "btnOpenSnapshotDir"
        Me.btnOpenSnapshotDir.Size = New System.Drawing.Size(24, 23)
        Me.btnOpenSnapshotDir.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnOpenSnapshotDir, "Öffnet den Speicherort der Snapshots")
        Me.btnOpenSnapshotDir.UseVisualStyleBackColor = True
        'GroupBox7
        Me.GroupBox7.Controls.Add(Me.lblSnapshotInfo4)
        Me.GroupBox7.Controls.Add(Me.lblSnapshotInfo3)
        Me.GroupBox7.Controls.Add(Me.lblSnapshotInfo2)
        Me.GroupBox7.Controls.Add(Me.lblSnapshotInfo1)
        Me.GroupBox7.Controls.Add(Me.cbChannel4)
        Me.GroupBox7.Controls.Add(Me.cbChannel3)
        Me.GroupBox7.Controls.Add(Me.cbChannel2)
        Me.GroupBox7.Controls.Add(Me.cbChannel1)
        Me.GroupBox7.Controls.Add(Me.lblChannel4)
        Me.GroupBox7.Controls.Add(Me.btnLoadSnapshot4)
        Me.GroupBox7.Controls.Add(Me.lblChannel3)
        Me.GroupBox7.Controls.Add(Me.btnLoadSnapshot3)
        Me.GroupBox7.Controls.Add(Me.lblChannel2)
        Me.GroupBox7.Controls.Add(Me.btnLoadSnapshot2)
        Me.GroupBox7.Controls.Add(Me.lblChannel1)
        Me.GroupBox7.Controls.Add(Me.btnLoadSnapshot1)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 236)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(383, 224)
        Me.GroupBox7.TabIndex = 128
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Datenkanäle"
        'lblSnapshotInfo4
        Me.lblSnapshotInfo4.BackColor = System.Drawing.Color.Black
        Me.lblSnapshotInfo4.Location = New System.Drawing.Point(143, 181)
        Me.lblSnapshotInfo4.Name = "lblSnapshotInfo4"
        Me.lblSnapshotInfo4.Size = New System.Drawing.Size(220, 16)
        Me.lblSnapshotInfo4.TabIndex = 156
        Me.lblSnapshotInfo4.Text = "-"
        'lblSnapshotInfo3
        Me.lblSnapshotInfo3.BackColor = System.Drawing.Color.Black
        Me.lblSnapshotInfo3.Location = New System.Drawing.Point(143, 135)
        Me.lblSnapshotInfo3.Name = "lblSnapshotInfo3"
        Me.lblSnapshotInfo3.Size = New System.Drawing.Size(220, 16)
        Me.lblSnapshotInfo3.TabIndex = 155
        Me.lblSnapshotInfo3.Text = "-"
        'lblSnapshotInfo2
        Me.lblSnapshotInfo2.BackColor = System.Drawing.Color.Black
        Me.lblSnapshotInfo2.Location = New System.Drawing.Point(143, 91)
        Me.lblSnapshotInfo2.Name = "lblSnapshotInfo2"
        Me.lblSnapshotInfo2.Size = New System.Drawing.Size(220, 16)
        Me.lblSnapshotInfo2.TabIndex = 154
        Me.lblSnapshotInfo2.Text = "-"
        'lblSnapshotInfo1
        Me.lblSnapshotInfo1.BackColor = System.Drawing.Color.Black
        Me.lblSnapshotInfo1.Location = New System.Drawing.Point(143, 47)
        Me.lblSnapshotInfo1.Name = "lblSnapshotInfo1"
        Me.lblSnapshotInfo1.Size = New System.Drawing.Size(220, 16)
        Me.lblSnapshotInfo1.TabIndex = 153
        Me.lblSnapshotInfo1.Text = "-"
        'cbChannel4
        Me.cbChannel4.AutoSize = True
        Me.cbChannel4.Enabled = False
        Me.cbChannel4.Location = New System.Drawing.Point(11, 175)
        Me.cbChannel4.Name = "cbChannel4"
        Me.cbChannel4.Size = New System.Drawing.Size(62, 17)
        Me.cbChannel4.TabIndex = 15
        Me.cbChannel4.Text = "Kanal 4"
        Me.cbChannel4.UseVisualStyleBackColor = True
        'cbChannel3
        Me.cbChannel3.AutoSize = True
        Me.cbChannel3.Enabled = False
        Me.cbChannel3.Location = New System.Drawing.Point(11, 128)
        Me.cbChannel3.Name = "cbChannel3"
        Me.cbChannel3.Size = New System.Drawing.Size(62, 17)
        Me.cbChannel3.TabIndex = 13
        Me.cbChannel3.Text = "Kanal 3"
        Me.cbChannel3.UseVisualStyleBackColor = True
        'cbChannel2
        Me.cbChannel2.AutoSize = True
        Me.cbChannel2.Enabled = False
        Me.cbChannel2.Location = New System.Drawing.Point(11, 85)
        Me.cbChannel2.Name = "cbChannel2"
        Me.cbChannel2.Size = New System.Drawing.Size(62, 17)
        Me.cbChannel2.TabIndex = 11
        Me.cbChannel2.Text = "Kanal 2"
        Me.cbChannel2.UseVisualStyleBackColor = True
        'cbChannel1
        Me.cbChannel1.AutoSize = True
        Me.cbChannel1.Enabled = False
        Me.cbChannel1.Location = New System.Drawing.Point(11, 39)
        Me.cbChannel1.Name = "cbChannel1"
        Me.cbChannel1.Size = New System.Drawing.Size(62, 17)
        Me.cbChannel1.TabIndex = 9
        Me.cbChannel1.Text = "Kanal 1"
        Me.cbChannel1.UseVisualStyleBackColor = True
        'lblChannel4
        Me.lblChannel4.BackColor = System.Drawing.Color.Black
        Me.lblChannel4.Location = New System.Drawing.Point(143, 165)
        Me.lblChannel4.Name = "lblChannel4"
        Me.lblChannel4.Size = New System.Drawing.Size(220, 16)
        Me.lblChannel4.TabIndex = 145
        Me.lblChannel4.Text = "-"
        Me.lblChannel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLoadSnapshot4
        Me.btnLoadSnapshot4.Location = New System.Drawing.Point(74, 169)
        Me.btnLoadSnapshot4.Name = "btnLoadSnapshot4"
        Me.btnLoadSnapshot4.Size = New System.Drawing.Size(61, 28)
        Me.btnLoadSnapshot4.TabIndex = 16
        Me.btnLoadSnapshot4.Text = "Laden"
        Me.ToolTip.SetToolTip(Me.btnLoadSnapshot4, "Lädt einen gespeicherten Snapshot in den gewählten Kanal")
        Me.btnLoadSnapshot4.UseVisualStyleBackColor = True
        'lblChannel3
        Me.lblChannel3.BackColor = System.Drawing.Color.Black
        Me.lblChannel3.Location = New System.Drawing.Point(143, 119)
        Me.lblChannel3.Name = "lblChannel3"
        Me.lblChannel3.Size = New System.Drawing.Size(220, 16)
        Me.lblChannel3.TabIndex = 142
        Me.lblChannel3.Text = "-"
        Me.lblChannel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLoadSnapshot3
        Me.btnLoadSnapshot3.Location = New System.Drawing.Point(74, 123)
        Me.btnLoadSnapshot3.Name = "btnLoadSnapshot3"
        Me.btnLoadSnapshot3.Size = New System.Drawing.Size(61, 28)
        Me.btnLoadSnapshot3.TabIndex = 14
        Me.btnLoadSnapshot3.Text = "Laden"
        Me.ToolTip.SetToolTip(Me.btnLoadSnapshot3, "Lädt einen gespeicherten Snapshot in den gewählten Kanal")
        Me.btnLoadSnapshot3.UseVisualStyleBackColor = True
        'lblChannel2
        Me.lblChannel2.BackColor = System.Drawing.Color.Black
        Me.lblChannel2.Location = New System.Drawing.Point(143, 75)
        Me.lblChannel2.Name = "lblChannel2"
        Me.lblChannel2.Size = New System.Drawing.Size(220, 16)
        Me.lblChannel2.TabIndex = 139
        Me.lblChannel2.Text = "-"
        Me.lblChannel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLoadSnapshot2
        Me.btnLoadSnapshot2.Location = New System.Drawing.Point(74, 79)
        Me.btnLoadSnapshot2.Name = "btnLoadSnapshot2"
        Me.btnLoadSnapshot2.Size = New System.Drawing.Size(61, 28)
        Me.btnLoadSnapshot2.TabIndex = 12
        Me.btnLoadSnapshot2.Text = "Laden"
        Me.ToolTip.SetToolTip(Me.btnLoadSnapshot2, "Lädt einen gespeicherten Snapshot in den gewählten Kanal")
        Me.btnLoadSnapshot2.UseVisualStyleBackColor = True
        'lblChannel1
        Me.lblChannel1.AllowDrop = True
        Me.lblChannel1.BackColor = System.Drawing.Color.Black
        Me.lblChannel1.Location = New System.Drawing.Point(143, 31)
        Me.lblChannel1.Name = "lblChannel1"
        Me.lblChannel1.Size = New System.Drawing.Size(220, 16)
        Me.lblChannel1.TabIndex = 136
        Me.lblChannel1.Text = "-"
        Me.lblChannel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnLoadSnapshot1
        Me.btnLoadSnapshot1.AllowDrop = True
        Me.btnLoadSnapshot1.Location = New System.Drawing.Point(74, 33)
        Me.btnLoadSnapshot1.Name = "btnLoadSnapshot1"
        Me.btnLoadSnapshot1.Size = New System.Drawing.Size(61, 28)
        Me.btnLoadSnapshot1.TabIndex = 10
        Me.btnLoadSnapshot1.Text = "Laden"
        Me.ToolTip.SetToolTip(Me.btnLoadSnapshot1, "Lädt einen gespeicherten Snapshot in den gewählten Kanal")
        Me.btnLoadSnapshot1.UseVisualStyleBackColor = True
        'TabPage4
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.btnResetColor)
        Me.TabPage4.Controls.Add(Me.Label67)
        Me.TabPage4.Controls.Add(Me.Label66)
        Me.TabPage4.Controls.Add(Me.Label65)
        Me.TabPage4.Controls.Add(Me.Label64)
        Me.TabPage4.Controls.Add(Me.Label63)
        Me.TabPage4.Controls.Add(Me.Label59)
        Me.TabPage4.Controls.Add(Me.cbShowMeasDots)
        Me.TabPage4.Controls.Add(Me.cbIntegrationTime)
        Me.TabPage4.Controls.Add(Me.cbShowCompMisc)
        Me.TabPage4.Controls.Add(Me.cbShowCompEngine)
        Me.TabPage4.Controls.Add(Me.cbShowCompTail)
        Me.TabPage4.Controls.Add(Me.cbShowCompMain)
        Me.TabPage4.Controls.Add(Me.cbUseSmoothing)
        Me.TabPage4.Controls.Add(Me.cbShowComponentNames)
        Me.TabPage4.Controls.Add(Me.cbUseDotLineStyle)
        Me.TabPage4.Controls.Add(Me.cbSnapshotDetailAsLegend)
        Me.TabPage4.Controls.Add(Me.cbShowViRAStyleMags)
        Me.TabPage4.Controls.Add(Me.nudGridLinesY)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.nudGridLinesX)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.nudSnapRadius)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.cbShowDiagramTitle)
        Me.TabPage4.Controls.Add(Me.cbShowRPM)
        Me.TabPage4.Controls.Add(Me.cbShowHz)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.lblDiagramScope)
        Me.TabPage4.Controls.Add(Me.cbUnit)
        Me.TabPage4.Controls.Add(Me.nudScopeMax)
        Me.TabPage4.Controls.Add(Me.pbChannelColor4)
        Me.TabPage4.Controls.Add(Me.pbChannelColor3)
        Me.TabPage4.Controls.Add(Me.pbChannelColor2)
        Me.TabPage4.Controls.Add(Me.pbChannelColor1)
        Me.TabPage4.Controls.Add(Me.pbChannelColorLive)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(398, 476)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Diagramm"
        'btnResetColor
        Me.btnResetColor.Location = New System.Drawing.Point(244, 355)
        Me.btnResetColor.Name = "btnResetColor"
        Me.btnResetColor.Size = New System.Drawing.Size(75, 23)
        Me.btnResetColor.TabIndex = 171
        Me.btnResetColor.Text = "Reset"
        Me.btnResetColor.UseVisualStyleBackColor = True
        'Label67
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(174, 408)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(117, 13)
        Me.Label67.TabIndex = 170
        Me.Label67.Text = "Diagrammfarbe Kanal 4"
        'Label66
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(17, 408)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(117, 13)
        Me.Label66.TabIndex = 168
        Me.Label66.Text = "Diagrammfarbe Kanal 3"
        'Label65
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(174, 385)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(117, 13)
        Me.Label65.TabIndex = 166
        Me.Label65.Text = "Diagrammfarbe Kanal 2"
        'Label64
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(17, 385)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(117, 13)
        Me.Label64.TabIndex = 164
        Me.Label64.Text = "Diagrammfarbe Kanal 1"
        'Label63
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(17, 360)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(101, 13)
        Me.Label63.TabIndex = 162
        Me.Label63.Text = "Diagrammfarbe Live"
        'Label59
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(17, 309)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(81, 13)
        Me.Label59.TabIndex = 160
        Me.Label59.Text = "Integrationszeit:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'cbShowMeasDots
        Me.cbShowMeasDots.AutoSize = True
        Me.cbShowMeasDots.Enabled = False
        Me.cbShowMeasDots.Location = New System.Drawing.Point(19, 238)
        Me.cbShowMeasDots.Name = "cbShowMeasDots"
        Me.cbShowMeasDots.Size = New System.Drawing.Size(193, 17)
        Me.cbShowMeasDots.TabIndex = 159
        Me.cbShowMeasDots.Text = "Messpunkte im Diagramm anzeigen"
        Me.ToolTip.SetToolTip(Me.cbShowMeasDots, "Kennzeichnet Messpunkte der Analyse durch Kreuze in der Liniendarstellung")
        Me.cbShowMeasDots.UseVisualStyleBackColor = True
        'cbIntegrationTime
        Me.cbIntegrationTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIntegrationTime.FormattingEnabled = True
        Me.cbIntegrationTime.Items.AddRange(New Object() {"Kurz", "Mittel", "Normal", "Lang"})
        Me.cbIntegrationTime.Location = New System.Drawing.Point(103, 305)
        Me.cbIntegrationTime.Name = "cbIntegrationTime"
        Me.cbIntegrationTime.Size = New System.Drawing.Size(71, 21)
        Me.cbIntegrationTime.TabIndex = 148
        Me.ToolTip.SetToolTip(Me.cbIntegrationTime, "Definiert die Zeit die der Integrator benötigt um 100% Füllgrad zu erreichen. Bei" & _
                " unruhigem Spektrum höheren Wert wählen!")
        'cbShowCompMisc
        Me.cbShowCompMisc.AutoSize = True
        Me.cbShowCompMisc.Checked = True
        Me.cbShowCompMisc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowCompMisc.Location = New System.Drawing.Point(263, 285)
        Me.cbShowCompMisc.Name = "cbShowCompMisc"
        Me.cbShowCompMisc.Size = New System.Drawing.Size(67, 17)
        Me.cbShowCompMisc.TabIndex = 147
        Me.cbShowCompMisc.Text = "Sonstige"
        Me.cbShowCompMisc.UseVisualStyleBackColor = True
        'cbShowCompEngine
        Me.cbShowCompEngine.AutoSize = True
        Me.cbShowCompEngine.Checked = True
        Me.cbShowCompEngine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowCompEngine.Location = New System.Drawing.Point(198, 285)
        Me.cbShowCompEngine.Name = "cbShowCompEngine"
        Me.cbShowCompEngine.Size = New System.Drawing.Size(59, 17)
        Me.cbShowCompEngine.TabIndex = 146
        Me.cbShowCompEngine.Text = "Antrieb"
        Me.cbShowCompEngine.UseVisualStyleBackColor = True
        'cbShowCompTail
        Me.cbShowCompTail.AutoSize = True
        Me.cbShowCompTail.Checked = True
        Me.cbShowCompTail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowCompTail.Location = New System.Drawing.Point(122, 285)
        Me.cbShowCompTail.Name = "cbShowCompTail"
        Me.cbShowCompTail.Size = New System.Drawing.Size(73, 17)
        Me.cbShowCompTail.TabIndex = 145
        Me.cbShowCompTail.Text = "Heckrotor"
        Me.cbShowCompTail.UseVisualStyleBackColor = True
        'cbShowCompMain
        Me.cbShowCompMain.AutoSize = True
        Me.cbShowCompMain.Checked = True
        Me.cbShowCompMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowCompMain.Location = New System.Drawing.Point(40, 285)
        Me.cbShowCompMain.Name = "cbShowCompMain"
        Me.cbShowCompMain.Size = New System.Drawing.Size(76, 17)
        Me.cbShowCompMain.TabIndex = 144
        Me.cbShowCompMain.Text = "Hauptrotor"
        Me.cbShowCompMain.UseVisualStyleBackColor = True
        'cbUseSmoothing
        Me.cbUseSmoothing.AutoSize = True
        Me.cbUseSmoothing.Checked = True
        Me.cbUseSmoothing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbUseSmoothing.Location = New System.Drawing.Point(19, 331)
        Me.cbUseSmoothing.Name = "cbUseSmoothing"
        Me.cbUseSmoothing.Size = New System.Drawing.Size(199, 17)
        Me.cbUseSmoothing.TabIndex = 143
        Me.cbUseSmoothing.Text = "High-Quality Visualisierung aktivieren"
        Me.cbUseSmoothing.UseVisualStyleBackColor = True
        'cbShowComponentNames
        Me.cbShowComponentNames.AutoSize = True
        Me.cbShowComponentNames.Location = New System.Drawing.Point(19, 261)
        Me.cbShowComponentNames.Name = "cbShowComponentNames"
        Me.cbShowComponentNames.Size = New System.Drawing.Size(209, 17)
        Me.cbShowComponentNames.TabIndex = 141
        Me.cbShowComponentNames.Text = "Vibrationsquelle im Diagramm anzeigen"
        Me.ToolTip.SetToolTip(Me.cbShowComponentNames, "Zeigt die dem Vibrations-Peak zugehörige Baugruppe an")
        Me.cbShowComponentNames.UseVisualStyleBackColor = True
        'cbUseDotLineStyle
        Me.cbUseDotLineStyle.AutoSize = True
        Me.cbUseDotLineStyle.Enabled = False
        Me.cbUseDotLineStyle.Location = New System.Drawing.Point(19, 215)
        Me.cbUseDotLineStyle.Name = "cbUseDotLineStyle"
        Me.cbUseDotLineStyle.Size = New System.Drawing.Size(249, 17)
        Me.cbUseDotLineStyle.TabIndex = 140
        Me.cbUseDotLineStyle.Text = "Liniendarstellung verwenden (alternativ Balken)"
        Me.ToolTip.SetToolTip(Me.cbUseDotLineStyle, "Zeichnet Linien im Diagram anstatt Balken")
        Me.cbUseDotLineStyle.UseVisualStyleBackColor = True
        'cbSnapshotDetailAsLegend
        Me.cbSnapshotDetailAsLegend.AutoSize = True
        Me.cbSnapshotDetailAsLegend.Location = New System.Drawing.Point(19, 192)
        Me.cbSnapshotDetailAsLegend.Name = "cbSnapshotDetailAsLegend"
        Me.cbSnapshotDetailAsLegend.Size = New System.Drawing.Size(258, 17)
        Me.cbSnapshotDetailAsLegend.TabIndex = 139
        Me.cbSnapshotDetailAsLegend.Text = "Snapshot-Details in Diagramm Legende anzeigen"
        Me.ToolTip.SetToolTip(Me.cbSnapshotDetailAsLegend, "Zeigt den Detail-Text des Snapshots anstatt Kanal X an")
        Me.cbSnapshotDetailAsLegend.UseVisualStyleBackColor = True
        'cbShowViRAStyleMags
        Me.cbShowViRAStyleMags.AutoSize = True
        Me.cbShowViRAStyleMags.Location = New System.Drawing.Point(19, 169)
        Me.cbShowViRAStyleMags.Name = "cbShowViRAStyleMags"
        Me.cbShowViRAStyleMags.Size = New System.Drawing.Size(257, 17)
        Me.cbShowViRAStyleMags.TabIndex = 5
        Me.cbShowViRAStyleMags.Text = "Anzeige der Vibrationsstärke im ViRA-Format (A0)"
        Me.ToolTip.SetToolTip(Me.cbShowViRAStyleMags, "Ändert die Y-Achse im Diagram von'mg' auf das ViRA Format (verwendet in HoTT Tele" & _
                "metrie)")
        Me.cbShowViRAStyleMags.UseVisualStyleBackColor = True
        'nudGridLinesY
        Me.nudGridLinesY.Location = New System.Drawing.Point(237, 70)
        Me.nudGridLinesY.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudGridLinesY.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudGridLinesY.Name = "nudGridLinesY"
        Me.nudGridLinesY.Size = New System.Drawing.Size(39, 20)
        Me.nudGridLinesY.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.nudGridLinesY, "Bestimmt die Anzahl Gitternetz-Linien in Y Richtung")
        Me.nudGridLinesY.Value = New Decimal(New Integer() {30, 0, 0, 0})
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(208, 72)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(28, 13)
        Me.Label52.TabIndex = 138
        Me.Label52.Text = "in Y:"
        'nudGridLinesX
        Me.nudGridLinesX.Location = New System.Drawing.Point(162, 70)
        Me.nudGridLinesX.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudGridLinesX.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudGridLinesX.Name = "nudGridLinesX"
        Me.nudGridLinesX.Size = New System.Drawing.Size(39, 20)
        Me.nudGridLinesX.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.nudGridLinesX, "Bestimmt die Anzahl Gitternetz-Linien in X Richtung")
        Me.nudGridLinesX.Value = New Decimal(New Integer() {30, 0, 0, 0})
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(17, 73)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(142, 13)
        Me.Label51.TabIndex = 136
        Me.Label51.Text = "Anzahl Gitternetz-Linien in X:"
        'nudSnapRadius
        Me.nudSnapRadius.Location = New System.Drawing.Point(237, 43)
        Me.nudSnapRadius.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudSnapRadius.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSnapRadius.Name = "nudSnapRadius"
        Me.nudSnapRadius.Size = New System.Drawing.Size(39, 20)
        Me.nudSnapRadius.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.nudSnapRadius, "Je höher der Wert desto weiter wird im Bereich des Doppelklicks nach dem höchsten" & _
                " Signal zur Markierung gesucht")
        Me.nudSnapRadius.Value = New Decimal(New Integer() {10, 0, 0, 0})
        'Label48
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(16, 47)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(212, 13)
        Me.Label48.TabIndex = 134
        Me.Label48.Text = "Toleranz Fang-Modus Frequenzmarkierung:"
        'cbShowDiagramTitle
        Me.cbShowDiagramTitle.AutoSize = True
        Me.cbShowDiagramTitle.Checked = True
        Me.cbShowDiagramTitle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowDiagramTitle.Location = New System.Drawing.Point(19, 100)
        Me.cbShowDiagramTitle.Name = "cbShowDiagramTitle"
        Me.cbShowDiagramTitle.Size = New System.Drawing.Size(135, 17)
        Me.cbShowDiagramTitle.TabIndex = 3
        Me.cbShowDiagramTitle.Text = "Diagrammtitel anzeigen"
        Me.ToolTip.SetToolTip(Me.cbShowDiagramTitle, "Zeigt den im Reiter 'Snapshot"" angegebenen Titel im Diagramm an")
        Me.cbShowDiagramTitle.UseVisualStyleBackColor = True
        'cbShowRPM
        Me.cbShowRPM.AutoSize = True
        Me.cbShowRPM.Checked = True
        Me.cbShowRPM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowRPM.Location = New System.Drawing.Point(19, 146)
        Me.cbShowRPM.Name = "cbShowRPM"
        Me.cbShowRPM.Size = New System.Drawing.Size(314, 17)
        Me.cbShowRPM.TabIndex = 5
        Me.cbShowRPM.Text = "Cursorposition und Peak Anzeige in [UpM] (Diagrammheader)"
        Me.ToolTip.SetToolTip(Me.cbShowRPM, "Zeigt den Wert an Cursor Position und die stärkste Vibrationsfrequenz in [UpM] an" & _
                "")
        Me.cbShowRPM.UseVisualStyleBackColor = True
        'cbShowHz
        Me.cbShowHz.AutoSize = True
        Me.cbShowHz.Checked = True
        Me.cbShowHz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowHz.Location = New System.Drawing.Point(19, 123)
        Me.cbShowHz.Name = "cbShowHz"
        Me.cbShowHz.Size = New System.Drawing.Size(304, 17)
        Me.cbShowHz.TabIndex = 4
        Me.cbShowHz.Text = "Cursorposition und Peak Anzeige in [Hz] (Diagrammheader)"
        Me.ToolTip.SetToolTip(Me.cbShowHz, "Zeigt den Wert an Cursor Position und die stärkste Vibrationsfrequenz in Hz an")
        Me.cbShowHz.UseVisualStyleBackColor = True
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(283, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "Einheit:"
        'lblDiagramScope
        Me.lblDiagramScope.AutoSize = True
        Me.lblDiagramScope.Location = New System.Drawing.Point(3, 13)
        Me.lblDiagramScope.Name = "lblDiagramScope"
        Me.lblDiagramScope.Size = New System.Drawing.Size(197, 13)
        Me.lblDiagramScope.TabIndex = 73
        Me.lblDiagramScope.Text = "Maximal angezeigte Frequenz/Drehzahl:"
        'cbUnit
        Me.cbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnit.FormattingEnabled = True
        Me.cbUnit.Items.AddRange(New Object() {"Hz", "UpM"})
        Me.cbUnit.Location = New System.Drawing.Point(330, 9)
        Me.cbUnit.Name = "cbUnit"
        Me.cbUnit.Size = New System.Drawing.Size(54, 21)
        Me.cbUnit.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.cbUnit, "Legt die Einheit für die Diagramm X-Achse fest (UpM oder Hz)")
        'nudScopeMax
        Me.nudScopeMax.Location = New System.Drawing.Point(206, 9)
        Me.nudScopeMax.Maximum = New Decimal(New Integer() {240000, 0, 0, 0})
        Me.nudScopeMax.Name = "nudScopeMax"
        Me.nudScopeMax.Size = New System.Drawing.Size(69, 20)
        Me.nudScopeMax.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.nudScopeMax, "Bestimmt den Diagramm Bereich (X-Achse, Drehzahl)")
        Me.nudScopeMax.Value = New Decimal(New Integer() {30000, 0, 0, 0})
        'pbChannelColor4
        Me.pbChannelColor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbChannelColor4.Location = New System.Drawing.Point(294, 404)
        Me.pbChannelColor4.Name = "pbChannelColor4"
        Me.pbChannelColor4.Size = New System.Drawing.Size(24, 19)
        Me.pbChannelColor4.TabIndex = 169
        Me.pbChannelColor4.TabStop = False
        'pbChannelColor3
        Me.pbChannelColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbChannelColor3.Location = New System.Drawing.Point(138, 404)
        Me.pbChannelColor3.Name = "pbChannelColor3"
        Me.pbChannelColor3.Size = New System.Drawing.Size(24, 19)
        Me.pbChannelColor3.TabIndex = 167
        Me.pbChannelColor3.TabStop = False
        'pbChannelColor2
        Me.pbChannelColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbChannelColor2.Location = New System.Drawing.Point(294, 381)
        Me.pbChannelColor2.Name = "pbChannelColor2"
        Me.pbChannelColor2.Size = New System.Drawing.Size(24, 19)
        Me.pbChannelColor2.TabIndex = 165
        Me.pbChannelColor2.TabStop = False
        'pbChannelColor1
        Me.pbChannelColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbChannelColor1.Location = New System.Drawing.Point(138, 381)
        Me.pbChannelColor1.Name = "pbChannelColor1"
        Me.pbChannelColor1.Size = New System.Drawing.Size(24, 19)
        Me.pbChannelColor1.TabIndex = 163
        Me.pbChannelColor1.TabStop = False
        'pbChannelColorLive
        Me.pbChannelColorLive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbChannelColorLive.Location = New System.Drawing.Point(138, 357)
        Me.pbChannelColorLive.Name = "pbChannelColorLive"
        Me.pbChannelColorLive.Size = New System.Drawing.Size(24, 19)
        Me.pbChannelColorLive.TabIndex = 161
        Me.pbChannelColorLive.TabStop = False
        'TabPage1
        Me.TabPage1.Controls.Add(Me.lblgForceMinZ)
        Me.TabPage1.Controls.Add(Me.lblgForceMinY)
        Me.TabPage1.Controls.Add(Me.lblgForceMinX)
        Me.TabPage1.Controls.Add(Me.lblgforceMaxZ)
        Me.TabPage1.Controls.Add(Me.lblgForceMaxY)
        Me.TabPage1.Controls.Add(Me.lblgForceMaxX)
        Me.TabPage1.Controls.Add(Me.Label58)
        Me.TabPage1.Controls.Add(Me.Label57)
        Me.TabPage1.Controls.Add(Me.Label56)
        Me.TabPage1.Controls.Add(Me.Label55)
        Me.TabPage1.Controls.Add(Me.btnResetGForce)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(398, 476)
        Me.TabPage1.TabIndex = 7
        Me.TabPage1.Text = "gMeter"
        Me.TabPage1.UseVisualStyleBackColor = True
        'lblgForceMinZ
        Me.lblgForceMinZ.BackColor = System.Drawing.Color.Lime
        Me.lblgForceMinZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblgForceMinZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblgForceMinZ.Location = New System.Drawing.Point(294, 54)
        Me.lblgForceMinZ.Name = "lblgForceMinZ"
        Me.lblgForceMinZ.Size = New System.Drawing.Size(55, 18)
        Me.lblgForceMinZ.TabIndex = 164
        Me.lblgForceMinZ.Text = "-"
        Me.lblgForceMinZ.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblgForceMinZ, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblgForceMinY
        Me.lblgForceMinY.BackColor = System.Drawing.Color.Lime
        Me.lblgForceMinY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblgForceMinY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblgForceMinY.Location = New System.Drawing.Point(235, 54)
        Me.lblgForceMinY.Name = "lblgForceMinY"
        Me.lblgForceMinY.Size = New System.Drawing.Size(55, 18)
        Me.lblgForceMinY.TabIndex = 163
        Me.lblgForceMinY.Text = "-"
        Me.lblgForceMinY.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblgForceMinY, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblgForceMinX
        Me.lblgForceMinX.BackColor = System.Drawing.Color.Lime
        Me.lblgForceMinX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblgForceMinX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblgForceMinX.Location = New System.Drawing.Point(176, 54)
        Me.lblgForceMinX.Name = "lblgForceMinX"
        Me.lblgForceMinX.Size = New System.Drawing.Size(55, 18)
        Me.lblgForceMinX.TabIndex = 162
        Me.lblgForceMinX.Text = "-"
        Me.lblgForceMinX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblgForceMinX, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblgforceMaxZ
        Me.lblgforceMaxZ.BackColor = System.Drawing.Color.Lime
        Me.lblgforceMaxZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblgforceMaxZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblgforceMaxZ.Location = New System.Drawing.Point(294, 30)
        Me.lblgforceMaxZ.Name = "lblgforceMaxZ"
        Me.lblgforceMaxZ.Size = New System.Drawing.Size(55, 18)
        Me.lblgforceMaxZ.TabIndex = 161
        Me.lblgforceMaxZ.Text = "-"
        Me.lblgforceMaxZ.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblgforceMaxZ, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblgForceMaxY
        Me.lblgForceMaxY.BackColor = System.Drawing.Color.Lime
        Me.lblgForceMaxY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblgForceMaxY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblgForceMaxY.Location = New System.Drawing.Point(235, 30)
        Me.lblgForceMaxY.Name = "lblgForceMaxY"
        Me.lblgForceMaxY.Size = New System.Drawing.Size(55, 18)
        Me.lblgForceMaxY.TabIndex = 160
        Me.lblgForceMaxY.Text = "-"
        Me.lblgForceMaxY.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblgForceMaxY, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'lblgForceMaxX
        Me.lblgForceMaxX.BackColor = System.Drawing.Color.Lime
        Me.lblgForceMaxX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblgForceMaxX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblgForceMaxX.Location = New System.Drawing.Point(176, 30)
        Me.lblgForceMaxX.Name = "lblgForceMaxX"
        Me.lblgForceMaxX.Size = New System.Drawing.Size(55, 18)
        Me.lblgForceMaxX.TabIndex = 159
        Me.lblgForceMaxX.Text = "-"
        Me.lblgForceMaxX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip.SetToolTip(Me.lblgForceMaxX, "Um diese Anzeige zu Nutzen, konfigurieren Sie bitte die Modellparameter im Reiter" & _
                " ""Telemetrie/Modellzuordnung""")
        'Label58
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(354, 55)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(27, 13)
        Me.Label58.TabIndex = 148
        Me.Label58.Text = "[mg]"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label57
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(354, 31)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(27, 13)
        Me.Label57.TabIndex = 147
        Me.Label57.Text = "[mg]"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label56
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 56)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(164, 13)
        Me.Label56.TabIndex = 146
        Me.Label56.Text = "Beschleunigungskräfte - (X/Y/Z):"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label55
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(3, 32)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(167, 13)
        Me.Label55.TabIndex = 145
        Me.Label55.Text = "Beschleunigungskräfte + (X/Y/Z):"
        'btnResetGForce
        Me.btnResetGForce.Enabled = False
        Me.btnResetGForce.Location = New System.Drawing.Point(6, 85)
        Me.btnResetGForce.Name = "btnResetGForce"
        Me.btnResetGForce.Size = New System.Drawing.Size(64, 26)
        Me.btnResetGForce.TabIndex = 24
        Me.btnResetGForce.Text = "Reset"
        Me.ToolTip.SetToolTip(Me.btnResetGForce, "Löscht die gespeicherten g-Meter Werte im ViRA Modul")
        Me.btnResetGForce.UseVisualStyleBackColor = True
        'TabPage2
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(398, 458)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Setup"
        Me.TabPage2.UseVisualStyleBackColor = True
        'GroupBox11
        Me.GroupBox11.Controls.Add(Me.cbBaudRate)
        Me.GroupBox11.Controls.Add(Me.Label73)
        Me.GroupBox11.Controls.Add(Me.txbPinCode)
        Me.GroupBox11.Controls.Add(Me.cbSetBTPin)
        Me.GroupBox11.Controls.Add(Me.btnAutoConfHC06)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 379)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(386, 73)
        Me.GroupBox11.TabIndex = 94
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = " Bluetooth Optionen "
        'cbBaudRate
        Me.cbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaudRate.FormattingEnabled = True
        Me.cbBaudRate.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.cbBaudRate.Location = New System.Drawing.Point(266, 21)
        Me.cbBaudRate.Name = "cbBaudRate"
        Me.cbBaudRate.Size = New System.Drawing.Size(114, 21)
        Me.cbBaudRate.TabIndex = 135
        Me.ToolTip.SetToolTip(Me.cbBaudRate, "Legt die Einheit für die Diagramm X-Achse fest (UpM oder Hz)")
        'Label73
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(215, 25)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(50, 13)
        Me.Label73.TabIndex = 27
        Me.Label73.Text = "Baudrate"
        'txbPinCode
        Me.txbPinCode.Location = New System.Drawing.Point(266, 49)
        Me.txbPinCode.MaxLength = 4
        Me.txbPinCode.Name = "txbPinCode"
        Me.txbPinCode.Size = New System.Drawing.Size(64, 20)
        Me.txbPinCode.TabIndex = 26
        Me.ToolTip.SetToolTip(Me.txbPinCode, "Eingabe des PIN Codes der für das Pairing des Bluetooth Moduls benötigt wird")
        'cbSetBTPin
        Me.cbSetBTPin.AutoSize = True
        Me.cbSetBTPin.Location = New System.Drawing.Point(17, 51)
        Me.cbSetBTPin.Name = "cbSetBTPin"
        Me.cbSetBTPin.Size = New System.Drawing.Size(238, 17)
        Me.cbSetBTPin.TabIndex = 25
        Me.cbSetBTPin.Text = "PIN Code für pairing setzen (Standard '1234')"
        Me.cbSetBTPin.UseVisualStyleBackColor = True
        'btnAutoConfHC06
        Me.btnAutoConfHC06.Location = New System.Drawing.Point(14, 20)
        Me.btnAutoConfHC06.Name = "btnAutoConfHC06"
        Me.btnAutoConfHC06.Size = New System.Drawing.Size(190, 23)
        Me.btnAutoConfHC06.TabIndex = 24
        Me.btnAutoConfHC06.Text = "Automatische Konfiguration HC06"
        Me.btnAutoConfHC06.UseVisualStyleBackColor = True
        'GroupBox10
        Me.GroupBox10.Controls.Add(Me.btnLicense)
        Me.GroupBox10.Controls.Add(Me.btnModuleInfo)
        Me.GroupBox10.Controls.Add(Me.btnUpdateUseDi)
        Me.GroupBox10.Controls.Add(Me.cbUseDI)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 320)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(386, 53)
        Me.GroupBox10.TabIndex = 93
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = " Modul Optionen "
        'btnLicense
        Me.btnLicense.Location = New System.Drawing.Point(321, 15)
        Me.btnLicense.Name = "btnLicense"
        Me.btnLicense.Size = New System.Drawing.Size(59, 23)
        Me.btnLicense.TabIndex = 26
        Me.btnLicense.Text = "Lizenz"
        Me.ToolTip.SetToolTip(Me.btnLicense, "Ermöglicht Aktivierung von ViRA Optionen mit Lizenz-Datei")
        Me.btnLicense.UseVisualStyleBackColor = True
        'btnModuleInfo
        Me.btnModuleInfo.Location = New System.Drawing.Point(266, 15)
        Me.btnModuleInfo.Name = "btnModuleInfo"
        Me.btnModuleInfo.Size = New System.Drawing.Size(49, 23)
        Me.btnModuleInfo.TabIndex = 25
        Me.btnModuleInfo.Text = "Info"
        Me.ToolTip.SetToolTip(Me.btnModuleInfo, "Ermittelt Modul Parameter für Service Anfragen")
        Me.btnModuleInfo.UseVisualStyleBackColor = True
        'btnUpdateUseDi
        Me.btnUpdateUseDi.Location = New System.Drawing.Point(196, 15)
        Me.btnUpdateUseDi.Name = "btnUpdateUseDi"
        Me.btnUpdateUseDi.Size = New System.Drawing.Size(64, 23)
        Me.btnUpdateUseDi.TabIndex = 24
        Me.btnUpdateUseDi.Text = "Aktivieren"
        Me.btnUpdateUseDi.UseVisualStyleBackColor = True
        'cbUseDI
        Me.cbUseDI.AutoSize = True
        Me.cbUseDI.Enabled = False
        Me.cbUseDI.Location = New System.Drawing.Point(14, 19)
        Me.cbUseDI.Name = "cbUseDI"
        Me.cbUseDI.Size = New System.Drawing.Size(176, 17)
        Me.cbUseDI.TabIndex = 6
        Me.cbUseDI.Text = "Verzögerte Sensor-Initialisierung"
        Me.ToolTip.SetToolTip(Me.cbUseDI, "Bei Problemen mit der Initialisierung bei einigen BEC Systemen aktivieren")
        Me.cbUseDI.UseVisualStyleBackColor = True
        'GroupBox9
        Me.GroupBox9.Controls.Add(Me.Label68)
        Me.GroupBox9.Controls.Add(Me.cbLanguage)
        Me.GroupBox9.Controls.Add(Me.btnWebsite2)
        Me.GroupBox9.Controls.Add(Me.cbAutoCheckUpdateOnStart)
        Me.GroupBox9.Controls.Add(Me.btnCheckUpdateGUI)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 225)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(386, 89)
        Me.GroupBox9.TabIndex = 92
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = " Analyse Software"
        'Label68
        Me.Label68.AutoSize = True
        Me.Label68.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label68.Location = New System.Drawing.Point(228, 53)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(100, 13)
        Me.Label68.TabIndex = 134
        Me.Label68.Text = "Language/Sprache"
        Me.Label68.Visible = False
        'cbLanguage
        Me.cbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLanguage.FormattingEnabled = True
        Me.cbLanguage.Items.AddRange(New Object() {"DE (Deutsch)", "EN (English)"})
        Me.cbLanguage.Location = New System.Drawing.Point(334, 50)
        Me.cbLanguage.Name = "cbLanguage"
        Me.cbLanguage.Size = New System.Drawing.Size(46, 21)
        Me.cbLanguage.TabIndex = 133
        Me.ToolTip.SetToolTip(Me.cbLanguage, "Legt die Einheit für die Diagramm X-Achse fest (UpM oder Hz)")
        Me.cbLanguage.Visible = False
        'btnWebsite2
        Me.btnWebsite2.Location = New System.Drawing.Point(160, 48)
        Me.btnWebsite2.Name = "btnWebsite2"
        Me.btnWebsite2.Size = New System.Drawing.Size(62, 23)
        Me.btnWebsite2.TabIndex = 132
        Me.btnWebsite2.Text = "&Website"
        Me.btnWebsite2.UseVisualStyleBackColor = True
        'cbAutoCheckUpdateOnStart
        Me.cbAutoCheckUpdateOnStart.AutoSize = True
        Me.cbAutoCheckUpdateOnStart.Location = New System.Drawing.Point(14, 25)
        Me.cbAutoCheckUpdateOnStart.Name = "cbAutoCheckUpdateOnStart"
        Me.cbAutoCheckUpdateOnStart.Size = New System.Drawing.Size(265, 17)
        Me.cbAutoCheckUpdateOnStart.TabIndex = 6
        Me.cbAutoCheckUpdateOnStart.Text = "Bei Programmstart automatisch auf Updates prüfen"
        Me.ToolTip.SetToolTip(Me.cbAutoCheckUpdateOnStart, "Überprüft bei bestehender Internet-Verbindung auf Analyse Software Update bei Pro" & _
                "grammstart")
        Me.cbAutoCheckUpdateOnStart.UseVisualStyleBackColor = True
        'btnCheckUpdateGUI
        Me.btnCheckUpdateGUI.Location = New System.Drawing.Point(14, 48)
        Me.btnCheckUpdateGUI.Name = "btnCheckUpdateGUI"
        Me.btnCheckUpdateGUI.Size = New System.Drawing.Size(137, 23)
        Me.btnCheckUpdateGUI.TabIndex = 4
        Me.btnCheckUpdateGUI.Text = "Auf Update über&prüfen"
        Me.ToolTip.SetToolTip(Me.btnCheckUpdateGUI, "Manuelle Prüfung ob neue Version der Analyse Software zum Download bereit steht")
        Me.btnCheckUpdateGUI.UseVisualStyleBackColor = True
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.btnInstallDriver)
        Me.GroupBox6.Controls.Add(Me.btnAutoSearch)
        Me.GroupBox6.Controls.Add(Me.btnSearchCOMPorts)
        Me.GroupBox6.Controls.Add(Me.lblSerialPort)
        Me.GroupBox6.Controls.Add(Me.cbCOMPorts)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 11)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(386, 82)
        Me.GroupBox6.TabIndex = 91
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Verbindungseinstellung"
        'btnInstallDriver
        Me.btnInstallDriver.Location = New System.Drawing.Point(250, 48)
        Me.btnInstallDriver.Name = "btnInstallDriver"
        Me.btnInstallDriver.Size = New System.Drawing.Size(107, 21)
        Me.btnInstallDriver.TabIndex = 55
        Me.btnInstallDriver.Text = "Treiberinstallation"
        Me.btnInstallDriver.UseVisualStyleBackColor = True
        'btnAutoSearch
        Me.btnAutoSearch.Location = New System.Drawing.Point(73, 48)
        Me.btnAutoSearch.Name = "btnAutoSearch"
        Me.btnAutoSearch.Size = New System.Drawing.Size(171, 21)
        Me.btnAutoSearch.TabIndex = 54
        Me.btnAutoSearch.Text = "Automatische Erkennung"
        Me.btnAutoSearch.UseVisualStyleBackColor = True
        'btnSearchCOMPorts
        Me.btnSearchCOMPorts.Location = New System.Drawing.Point(157, 21)
        Me.btnSearchCOMPorts.Name = "btnSearchCOMPorts"
        Me.btnSearchCOMPorts.Size = New System.Drawing.Size(87, 21)
        Me.btnSearchCOMPorts.TabIndex = 1
        Me.btnSearchCOMPorts.Text = "&Aktualisieren"
        Me.btnSearchCOMPorts.UseVisualStyleBackColor = True
        'lblSerialPort
        Me.lblSerialPort.AutoSize = True
        Me.lblSerialPort.Location = New System.Drawing.Point(14, 25)
        Me.lblSerialPort.Name = "lblSerialPort"
        Me.lblSerialPort.Size = New System.Drawing.Size(56, 13)
        Me.lblSerialPort.TabIndex = 53
        Me.lblSerialPort.Text = "COM-Port:"
        'cbCOMPorts
        Me.cbCOMPorts.FormattingEnabled = True
        Me.cbCOMPorts.Location = New System.Drawing.Point(73, 21)
        Me.cbCOMPorts.Name = "cbCOMPorts"
        Me.cbCOMPorts.Size = New System.Drawing.Size(78, 21)
        Me.cbCOMPorts.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.cbCOMPorts, "Auswahl des COM-Ports des ViRA Moduls")
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.btnWebsite)
        Me.GroupBox5.Controls.Add(Me.btnFirmwareUpdate)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.btnFirmwareFileBrowse)
        Me.GroupBox5.Controls.Add(Me.txbFirmwareFile)
        Me.GroupBox5.Controls.Add(Me.lblFirmwareVersion)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 99)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(386, 120)
        Me.GroupBox5.TabIndex = 91
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Firmware"
        'btnWebsite
        Me.btnWebsite.Location = New System.Drawing.Point(160, 77)
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnWebsite.Size = New System.Drawing.Size(62, 23)
        Me.btnWebsite.TabIndex = 131
        Me.btnWebsite.Text = "&Website"
        Me.btnWebsite.UseVisualStyleBackColor = True
        'btnFirmwareUpdate
        Me.btnFirmwareUpdate.Enabled = False
        Me.btnFirmwareUpdate.Location = New System.Drawing.Point(92, 77)
        Me.btnFirmwareUpdate.Name = "btnFirmwareUpdate"
        Me.btnFirmwareUpdate.Size = New System.Drawing.Size(62, 23)
        Me.btnFirmwareUpdate.TabIndex = 4
        Me.btnFirmwareUpdate.Text = "&Update"
        Me.btnFirmwareUpdate.UseVisualStyleBackColor = True
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(11, 54)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 13)
        Me.Label28.TabIndex = 130
        Me.Label28.Text = "Update-Datei:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'btnFirmwareFileBrowse
        Me.btnFirmwareFileBrowse.Location = New System.Drawing.Point(343, 49)
        Me.btnFirmwareFileBrowse.Name = "btnFirmwareFileBrowse"
        Me.btnFirmwareFileBrowse.Size = New System.Drawing.Size(25, 23)
        Me.btnFirmwareFileBrowse.TabIndex = 3
        Me.btnFirmwareFileBrowse.Text = "..."
        Me.btnFirmwareFileBrowse.UseVisualStyleBackColor = True
        'txbFirmwareFile
        Me.txbFirmwareFile.Location = New System.Drawing.Point(92, 51)
        Me.txbFirmwareFile.Name = "txbFirmwareFile"
        Me.txbFirmwareFile.Size = New System.Drawing.Size(245, 20)
        Me.txbFirmwareFile.TabIndex = 2
        'lblFirmwareVersion
        Me.lblFirmwareVersion.AutoSize = True
        Me.lblFirmwareVersion.Location = New System.Drawing.Point(99, 26)
        Me.lblFirmwareVersion.Name = "lblFirmwareVersion"
        Me.lblFirmwareVersion.Size = New System.Drawing.Size(10, 13)
        Me.lblFirmwareVersion.TabIndex = 91
        Me.lblFirmwareVersion.Text = "-"
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(11, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(86, 13)
        Me.Label27.TabIndex = 90
        Me.Label27.Text = "Aktuelle Version:"
        'lblXUnit
        Me.lblXUnit.AutoSize = True
        Me.lblXUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblXUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblXUnit.Location = New System.Drawing.Point(637, 413)
        Me.lblXUnit.Name = "lblXUnit"
        Me.lblXUnit.Size = New System.Drawing.Size(36, 13)
        Me.lblXUnit.TabIndex = 89
        Me.lblXUnit.Text = "[UpM]"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Vibrationsanalyse:"
        'tslblConnectionState
        Me.tslblConnectionState.Name = "tslblConnectionState"
        Me.tslblConnectionState.Size = New System.Drawing.Size(12, 17)
        Me.tslblConnectionState.Text = "-"
        'statusStrip
        Me.statusStrip.BackColor = System.Drawing.SystemColors.Control
        Me.statusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblConnectionState, Me.tsslblInformation, Me.lblIntegratorState})
        Me.statusStrip.Location = New System.Drawing.Point(0, 513)
        Me.statusStrip.Name = "statusStrip"
        Me.statusStrip.Size = New System.Drawing.Size(1099, 22)
        Me.statusStrip.TabIndex = 86
        Me.statusStrip.Text = "StatusStrip1"
        'tsslblInformation
        Me.tsslblInformation.Name = "tsslblInformation"
        Me.tsslblInformation.Size = New System.Drawing.Size(0, 17)
        'lblIntegratorState
        Me.lblIntegratorState.Name = "lblIntegratorState"
        Me.lblIntegratorState.Size = New System.Drawing.Size(78, 17)
        Me.lblIntegratorState.Text = "Integrator 0%"
        Me.lblIntegratorState.Visible = False
        'lblPeakInfo
        Me.lblPeakInfo.AutoSize = True
        Me.lblPeakInfo.BackColor = System.Drawing.Color.Black
        Me.lblPeakInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPeakInfo.ForeColor = System.Drawing.Color.Lime
        Me.lblPeakInfo.Location = New System.Drawing.Point(12, 39)
        Me.lblPeakInfo.Name = "lblPeakInfo"
        Me.lblPeakInfo.Size = New System.Drawing.Size(10, 13)
        Me.lblPeakInfo.TabIndex = 83
        Me.lblPeakInfo.Text = "-"
        Me.lblPeakInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblCursorInfo
        Me.lblCursorInfo.AutoSize = True
        Me.lblCursorInfo.BackColor = System.Drawing.Color.Black
        Me.lblCursorInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCursorInfo.ForeColor = System.Drawing.Color.Silver
        Me.lblCursorInfo.Location = New System.Drawing.Point(206, 39)
        Me.lblCursorInfo.Name = "lblCursorInfo"
        Me.lblCursorInfo.Size = New System.Drawing.Size(22, 13)
        Me.lblCursorInfo.TabIndex = 84
        Me.lblCursorInfo.Text = "+: -"
        Me.lblCursorInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'ToolTip
        Me.ToolTip.ToolTipTitle = "ViRA"
        'btnIntegrator
        Me.btnIntegrator.BackColor = System.Drawing.Color.Transparent
        Me.btnIntegrator.FlatAppearance.BorderSize = 0
        Me.btnIntegrator.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnIntegrator.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnIntegrator.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnIntegrator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIntegrator.Image = My.Resources.Resources.INTEGRATOR_OFF
        Me.btnIntegrator.Location = New System.Drawing.Point(186, 461)
        Me.btnIntegrator.Name = "btnIntegrator"
        Me.btnIntegrator.Size = New System.Drawing.Size(117, 30)
        Me.btnIntegrator.TabIndex = 114
        Me.ToolTip.SetToolTip(Me.btnIntegrator, "Aktiviert/Deaktiviert den Signalintegrator. Füllgrad Anzeige in Statusleiste, Optio" & _
                "nen im Reiter Diagramm, Rechtsklick: Integrator leeren")
        Me.btnIntegrator.UseVisualStyleBackColor = False
        'btnSaveScreenshot
        Me.btnSaveScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveScreenshot.FlatAppearance.BorderSize = 0
        Me.btnSaveScreenshot.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnSaveScreenshot.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnSaveScreenshot.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnSaveScreenshot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveScreenshot.Image = My.Resources.Resources.SCREENSHOT_SAVE
        Me.btnSaveScreenshot.Location = New System.Drawing.Point(505, 0)
        Me.btnSaveScreenshot.Name = "btnSaveScreenshot"
        Me.btnSaveScreenshot.Size = New System.Drawing.Size(58, 30)
        Me.btnSaveScreenshot.TabIndex = 112
        Me.ToolTip.SetToolTip(Me.btnSaveScreenshot, "Speichert einen Screenshot des Diagramms als PNG Datei")
        Me.btnSaveScreenshot.UseVisualStyleBackColor = False
        'btnScreenshot
        Me.btnScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.FlatAppearance.BorderSize = 0
        Me.btnScreenshot.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnScreenshot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScreenshot.Image = My.Resources.Resources.SCREENSHOT
        Me.btnScreenshot.Location = New System.Drawing.Point(554, 0)
        Me.btnScreenshot.Name = "btnScreenshot"
        Me.btnScreenshot.Size = New System.Drawing.Size(72, 30)
        Me.btnScreenshot.TabIndex = 111
        Me.ToolTip.SetToolTip(Me.btnScreenshot, "Kopiert den Diagramm Screenshot in die Zwischenablage")
        Me.btnScreenshot.UseVisualStyleBackColor = False
        'btnStart
        Me.btnStart.BackColor = System.Drawing.Color.Transparent
        Me.btnStart.FlatAppearance.BorderSize = 0
        Me.btnStart.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnStart.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnStart.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStart.Image = My.Resources.Resources.START_ON
        Me.btnStart.Location = New System.Drawing.Point(1, 430)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(72, 30)
        Me.btnStart.TabIndex = 101
        Me.ToolTip.SetToolTip(Me.btnStart, "Startet die Vibrationsanalyse")
        Me.btnStart.UseVisualStyleBackColor = False
        'btnLive
        Me.btnLive.BackColor = System.Drawing.Color.Transparent
        Me.btnLive.FlatAppearance.BorderSize = 0
        Me.btnLive.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnLive.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnLive.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnLive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLive.Image = My.Resources.Resources.LIVE_ON
        Me.btnLive.Location = New System.Drawing.Point(114, 431)
        Me.btnLive.Name = "btnLive"
        Me.btnLive.Size = New System.Drawing.Size(68, 30)
        Me.btnLive.TabIndex = 103
        Me.ToolTip.SetToolTip(Me.btnLive, "Zeigt die Live-Daten an oder blendet diese aus")
        Me.btnLive.UseVisualStyleBackColor = False
        'btnPause
        Me.btnPause.BackColor = System.Drawing.Color.Transparent
        Me.btnPause.FlatAppearance.BorderSize = 0
        Me.btnPause.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnPause.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPause.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPause.Image = My.Resources.Resources.PAUSE_OFF
        Me.btnPause.Location = New System.Drawing.Point(112, 461)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(72, 31)
        Me.btnPause.TabIndex = 110
        Me.ToolTip.SetToolTip(Me.btnPause, "Hält die Live-Vibrationsanalyse an")
        Me.btnPause.UseVisualStyleBackColor = False
        'btnZoomIn
        Me.btnZoomIn.BackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.FlatAppearance.BorderSize = 0
        Me.btnZoomIn.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZoomIn.Image = My.Resources.Resources.ZOOM_IN
        Me.btnZoomIn.Location = New System.Drawing.Point(536, 432)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(80, 30)
        Me.btnZoomIn.TabIndex = 109
        Me.ToolTip.SetToolTip(Me.btnZoomIn, "Zoom-Faktor erhöhen")
        Me.btnZoomIn.UseVisualStyleBackColor = False
        'btnZoomOut
        Me.btnZoomOut.BackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.FlatAppearance.BorderSize = 0
        Me.btnZoomOut.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZoomOut.Image = My.Resources.Resources.ZOOM_OUT
        Me.btnZoomOut.Location = New System.Drawing.Point(536, 458)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(80, 29)
        Me.btnZoomOut.TabIndex = 108
        Me.ToolTip.SetToolTip(Me.btnZoomOut, "Zoom-Faktor reduzieren")
        Me.btnZoomOut.UseVisualStyleBackColor = False
        'btnAutoZoom
        Me.btnAutoZoom.BackColor = System.Drawing.Color.Transparent
        Me.btnAutoZoom.FlatAppearance.BorderSize = 0
        Me.btnAutoZoom.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnAutoZoom.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAutoZoom.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnAutoZoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAutoZoom.Image = My.Resources.Resources.AUTOZOOM_ON
        Me.btnAutoZoom.Location = New System.Drawing.Point(428, 432)
        Me.btnAutoZoom.Name = "btnAutoZoom"
        Me.btnAutoZoom.Size = New System.Drawing.Size(116, 30)
        Me.btnAutoZoom.TabIndex = 106
        Me.ToolTip.SetToolTip(Me.btnAutoZoom, "Aktiviert oder deaktiviert das Autozoom-Feature")
        Me.btnAutoZoom.UseVisualStyleBackColor = False
        'btnLog
        Me.btnLog.BackColor = System.Drawing.Color.Transparent
        Me.btnLog.FlatAppearance.BorderSize = 0
        Me.btnLog.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnLog.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnLog.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLog.Image = My.Resources.Resources.LOG_OFF
        Me.btnLog.Location = New System.Drawing.Point(257, 432)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(72, 29)
        Me.btnLog.TabIndex = 105
        Me.ToolTip.SetToolTip(Me.btnLog, "Lädt die gespeicherte Vibrationsanalyse aus dem Modul")
        Me.btnLog.UseVisualStyleBackColor = False
        'btnMax
        Me.btnMax.BackColor = System.Drawing.Color.Transparent
        Me.btnMax.FlatAppearance.BorderSize = 0
        Me.btnMax.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnMax.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnMax.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMax.Image = My.Resources.Resources.MAX_OFF
        Me.btnMax.Location = New System.Drawing.Point(185, 431)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(72, 31)
        Me.btnMax.TabIndex = 104
        Me.ToolTip.SetToolTip(Me.btnMax, "Zeigt die Maximal-Werte an oder blendet diese aus / Rechtsklick löscht die Daten")
        Me.btnMax.UseVisualStyleBackColor = False
        'btnHideOptions
        Me.btnHideOptions.BackColor = System.Drawing.Color.Transparent
        Me.btnHideOptions.FlatAppearance.BorderSize = 0
        Me.btnHideOptions.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnHideOptions.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnHideOptions.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnHideOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHideOptions.Image = My.Resources.Resources.MINIMIZE
        Me.btnHideOptions.Location = New System.Drawing.Point(619, 458)
        Me.btnHideOptions.Name = "btnHideOptions"
        Me.btnHideOptions.Size = New System.Drawing.Size(55, 30)
        Me.btnHideOptions.TabIndex = 99
        Me.btnHideOptions.Tag = "<<"
        Me.ToolTip.SetToolTip(Me.btnHideOptions, "Blendet Optionen ein/aus")
        Me.btnHideOptions.UseVisualStyleBackColor = False
        'btnDOCViRA
        Me.btnDOCViRA.BackColor = System.Drawing.Color.Transparent
        Me.btnDOCViRA.FlatAppearance.BorderSize = 0
        Me.btnDOCViRA.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnDOCViRA.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnDOCViRA.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnDOCViRA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDOCViRA.Image = My.Resources.Resources.DOC_ViRA
        Me.btnDOCViRA.Location = New System.Drawing.Point(428, 0)
        Me.btnDOCViRA.Name = "btnDOCViRA"
        Me.btnDOCViRA.Size = New System.Drawing.Size(79, 31)
        Me.btnDOCViRA.TabIndex = 113
        Me.ToolTip.SetToolTip(Me.btnDOCViRA, "Öffnet DOC ViRA - den Assistent zur Beurteilung von Analysen")
        Me.btnDOCViRA.UseVisualStyleBackColor = False
        'lblTemperature
        Me.lblTemperature.AutoSize = True
        Me.lblTemperature.BackColor = System.Drawing.Color.Black
        Me.lblTemperature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTemperature.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.lblTemperature.Location = New System.Drawing.Point(562, 39)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.Size = New System.Drawing.Size(10, 13)
        Me.lblTemperature.TabIndex = 92
        Me.lblTemperature.Text = "-"
        Me.lblTemperature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'lblRMS
        Me.lblRMS.AutoSize = True
        Me.lblRMS.BackColor = System.Drawing.Color.Black
        Me.lblRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRMS.ForeColor = System.Drawing.Color.LimeGreen
        Me.lblRMS.Location = New System.Drawing.Point(459, 39)
        Me.lblRMS.Name = "lblRMS"
        Me.lblRMS.Size = New System.Drawing.Size(10, 13)
        Me.lblRMS.TabIndex = 96
        Me.lblRMS.Text = "-"
        Me.lblRMS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblRMS.Visible = False
        'lblYUnit
        Me.lblYUnit.AutoSize = True
        Me.lblYUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblYUnit.Location = New System.Drawing.Point(648, 210)
        Me.lblYUnit.Name = "lblYUnit"
        Me.lblYUnit.Size = New System.Drawing.Size(27, 13)
        Me.lblYUnit.TabIndex = 90
        Me.lblYUnit.Text = "[mg]"
        'lblDebug
        Me.lblDebug.AutoSize = True
        Me.lblDebug.Location = New System.Drawing.Point(628, 439)
        Me.lblDebug.Name = "lblDebug"
        Me.lblDebug.Size = New System.Drawing.Size(0, 13)
        Me.lblDebug.TabIndex = 115
        'pbDiagram
        Me.pbDiagram.BackColor = System.Drawing.Color.Black
        Me.pbDiagram.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDiagram.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pbDiagram.Location = New System.Drawing.Point(6, 65)
        Me.pbDiagram.Name = "pbDiagram"
        Me.pbDiagram.Size = New System.Drawing.Size(609, 348)
        Me.pbDiagram.TabIndex = 82
        Me.pbDiagram.TabStop = False
        'pbDiagramHeader
        Me.pbDiagramHeader.BackColor = System.Drawing.Color.Black
        Me.pbDiagramHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbDiagramHeader.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pbDiagramHeader.Location = New System.Drawing.Point(6, 30)
        Me.pbDiagramHeader.Name = "pbDiagramHeader"
        Me.pbDiagramHeader.Size = New System.Drawing.Size(609, 29)
        Me.pbDiagramHeader.TabIndex = 97
        Me.pbDiagramHeader.TabStop = False
        'FormMain
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1099, 535)
        Me.Controls.Add(Me.lblDebug)
        Me.Controls.Add(Me.btnIntegrator)
        Me.Controls.Add(Me.btnSaveScreenshot)
        Me.Controls.Add(Me.btnScreenshot)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnLive)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnAutoZoom)
        Me.Controls.Add(Me.btnLog)
        Me.Controls.Add(Me.btnMax)
        Me.Controls.Add(Me.btnHideOptions)
        Me.Controls.Add(Me.lblRMS)
        Me.Controls.Add(Me.lblTemperature)
        Me.Controls.Add(Me.lblXUnit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(tabCont)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.lblPeakInfo)
        Me.Controls.Add(Me.lblCursorInfo)
        Me.Controls.Add(Me.lblYUnit)
        Me.Controls.Add(Me.pbDiagram)
        Me.Controls.Add(Me.pbDiagramHeader)
        Me.Controls.Add(Me.btnDOCViRA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ViRA"
        tabCont.ResumeLayout(False)
        Me.tabpage0.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudMeanVal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudRMSAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTailRatio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMainRatio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAlarmMisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAlarmEngine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAlarmTail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAlarmHead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinEngineRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxEngineRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinTailRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxTailRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudModelId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudminRPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxRPM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nudSnapshotInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.nudGridLinesY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGridLinesX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSnapRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudScopeMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChannelColor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChannelColor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChannelColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChannelColor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChannelColorLive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.statusStrip.ResumeLayout(False)
        Me.statusStrip.PerformLayout()
        CType(Me.pbDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDiagramHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents cbShowRPM As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowHz As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDiagramScope As System.Windows.Forms.Label
    Friend WithEvents cbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudScopeMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCompD As System.Windows.Forms.Label
    Friend WithEvents lblCompC As System.Windows.Forms.Label
    Friend WithEvents lblXUnit As System.Windows.Forms.Label
    Friend WithEvents pbDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents colorDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnSearchCOMPorts As System.Windows.Forms.Button
    Friend WithEvents cbCOMPorts As System.Windows.Forms.ComboBox
    Friend WithEvents lblSerialPort As System.Windows.Forms.Label
    Friend WithEvents lblCompB As System.Windows.Forms.Label
    Friend WithEvents tabpage0 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCompA As System.Windows.Forms.Label
    Friend WithEvents tslblConnectionState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lblPeakInfo As System.Windows.Forms.Label
    Friend WithEvents lblCursorInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblTemperature As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFirmwareUpdate As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnFirmwareFileBrowse As System.Windows.Forms.Button
    Friend WithEvents txbFirmwareFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFirmwareVersion As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblRMS As System.Windows.Forms.Label
    Friend WithEvents lblYUnit As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents btnLoadSnapshot1 As System.Windows.Forms.Button
    Friend WithEvents btnSnapshotSave As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txbModelName As System.Windows.Forms.TextBox
    Friend WithEvents btnUpdateModule As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents nudMinEngineRPM As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents nudMaxEngineRPM As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCompCModel As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudMaxTailRPM As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCompBModel As System.Windows.Forms.Label
    Friend WithEvents lblCompBRatio As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents nudModelId As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudminRPM As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nudMaxRPM As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCompAModel As System.Windows.Forms.Label
    Friend WithEvents lblCompARatio As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txbSnapshotDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txbSnapshotSession As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseSnapshotDirectory As System.Windows.Forms.Button
    Friend WithEvents cbTakeScreenshot As System.Windows.Forms.CheckBox
    Friend WithEvents txbSnapshotVariant As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenSnapshotDir As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbSensorMode As System.Windows.Forms.ComboBox
    Friend WithEvents cbAxis As System.Windows.Forms.ComboBox
    Friend WithEvents cbGYScale As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cbRPMLimit As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cbShowDiagramTitle As System.Windows.Forms.CheckBox
    Friend WithEvents lblChannel4 As System.Windows.Forms.Label
    Friend WithEvents btnLoadSnapshot4 As System.Windows.Forms.Button
    Friend WithEvents lblChannel3 As System.Windows.Forms.Label
    Friend WithEvents btnLoadSnapshot3 As System.Windows.Forms.Button
    Friend WithEvents lblChannel2 As System.Windows.Forms.Label
    Friend WithEvents btnLoadSnapshot2 As System.Windows.Forms.Button
    Friend WithEvents lblChannel1 As System.Windows.Forms.Label
    Friend WithEvents cbChannel4 As System.Windows.Forms.CheckBox
    Friend WithEvents cbChannel3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbChannel2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbChannel1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbModuleEmulation As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents nudMeanVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txbVibIdle As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txbVibMisc As System.Windows.Forms.TextBox
    Friend WithEvents lblCompAlarmC As System.Windows.Forms.Label
    Friend WithEvents txbVibEngine As System.Windows.Forms.TextBox
    Friend WithEvents lblCompAlarmB As System.Windows.Forms.Label
    Friend WithEvents txbVibTail As System.Windows.Forms.TextBox
    Friend WithEvents lblCompAlarmA As System.Windows.Forms.Label
    Friend WithEvents txbVibMain As System.Windows.Forms.TextBox
    Friend WithEvents nudMinTailRPM As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVibLiveMisc As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveEngine As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveTail As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveHead As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents btnUpdateModuleConfiguration As System.Windows.Forms.Button
    Friend WithEvents nudSnapRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents nudGridLinesY As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents nudGridLinesX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents nudSnapshotInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTestAlarmMisc As System.Windows.Forms.Button
    Friend WithEvents nudAlarmMisc As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTestAlarmEngine As System.Windows.Forms.Button
    Friend WithEvents nudAlarmEngine As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTestAlarmTail As System.Windows.Forms.Button
    Friend WithEvents nudAlarmTail As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTestAlarmHead As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudAlarmHead As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSnapshotInfo4 As System.Windows.Forms.Label
    Friend WithEvents lblSnapshotInfo3 As System.Windows.Forms.Label
    Friend WithEvents lblSnapshotInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblSnapshotInfo1 As System.Windows.Forms.Label
    Friend WithEvents nudTailRatio As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMainRatio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents btnRecord As System.Windows.Forms.Button
    Friend WithEvents tsslblInformation As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblVibAvgMisc As System.Windows.Forms.Label
    Friend WithEvents lblVibAvgEngine As System.Windows.Forms.Label
    Friend WithEvents lblVibAvgTail As System.Windows.Forms.Label
    Friend WithEvents lblVibAvgHead As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents lblVibMaxMisc As System.Windows.Forms.Label
    Friend WithEvents lblVibMaxEngine As System.Windows.Forms.Label
    Friend WithEvents lblVibMaxTail As System.Windows.Forms.Label
    Friend WithEvents lblVibMaxHead As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveRPMMisc As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveRPMEngine As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveRPMTail As System.Windows.Forms.Label
    Friend WithEvents lblVibLiveRPMHead As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents lblRunState As System.Windows.Forms.Label
    Friend WithEvents lblRMSMax As System.Windows.Forms.Label
    Friend WithEvents lblRMSAvg As System.Windows.Forms.Label
    Friend WithEvents lblRMSLive As System.Windows.Forms.Label
    Friend WithEvents btnResetMax As System.Windows.Forms.Button
    Friend WithEvents btnResetAvg As System.Windows.Forms.Button
    Friend WithEvents cbShowViRAStyleMags As System.Windows.Forms.CheckBox
    Friend WithEvents cbACCScale As System.Windows.Forms.ComboBox
    Friend WithEvents pbDiagramHeader As System.Windows.Forms.PictureBox
    Friend WithEvents cbSnapshotDetailAsLegend As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAutoCheckUpdateOnStart As System.Windows.Forms.CheckBox
    Friend WithEvents btnCheckUpdateGUI As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents btnResetGForce As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpdateUseDi As System.Windows.Forms.Button
    Friend WithEvents cbUseDI As System.Windows.Forms.CheckBox
    Friend WithEvents cbUseDotLineStyle As System.Windows.Forms.CheckBox
    Friend WithEvents btnHideOptions As System.Windows.Forms.Button
    Friend WithEvents cbShowComponentNames As System.Windows.Forms.CheckBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnLive As System.Windows.Forms.Button
    Friend WithEvents btnMax As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents btnAutoZoom As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnScreenshot As System.Windows.Forms.Button
    Friend WithEvents cbUseSmoothing As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowCompMisc As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowCompEngine As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowCompTail As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowCompMain As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveSensorConfig As System.Windows.Forms.Button
    Friend WithEvents btnSaveScreenshot As System.Windows.Forms.Button
    Friend WithEvents cbIntegrationTime As System.Windows.Forms.ComboBox
    Friend WithEvents lblgForceMinZ As System.Windows.Forms.Label
    Friend WithEvents lblgForceMinY As System.Windows.Forms.Label
    Friend WithEvents lblgForceMinX As System.Windows.Forms.Label
    Friend WithEvents lblgforceMaxZ As System.Windows.Forms.Label
    Friend WithEvents lblgForceMaxY As System.Windows.Forms.Label
    Friend WithEvents lblgForceMaxX As System.Windows.Forms.Label
    Friend WithEvents btnAutoSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAutoConfHC06 As System.Windows.Forms.Button
    Friend WithEvents btnModuleInfo As System.Windows.Forms.Button
    Friend WithEvents btnWebsite As System.Windows.Forms.Button
    Friend WithEvents btnWebsite2 As System.Windows.Forms.Button
    Friend WithEvents btnLicense As System.Windows.Forms.Button
    Friend WithEvents txbPinCode As System.Windows.Forms.TextBox
    Friend WithEvents cbSetBTPin As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowMeasDots As System.Windows.Forms.CheckBox
    Friend WithEvents btnInstallDriver As System.Windows.Forms.Button
    Friend WithEvents btnDOCViRA As System.Windows.Forms.Button
    Friend WithEvents btnIntegrator As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents lblIntegratorState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbAnalyseType As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents nudRMSAlarm As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents pbChannelColorLive As System.Windows.Forms.PictureBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents pbChannelColor4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents pbChannelColor3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents pbChannelColor2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents pbChannelColor1 As System.Windows.Forms.PictureBox
End Class
