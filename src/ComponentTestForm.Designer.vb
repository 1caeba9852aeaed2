Partial Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ComponentTestForm))
        Me.btOpenCalibration = New System.Windows.Forms.Button()
        Me.LabelOpenCalibration = New System.Windows.Forms.Label()
        Me.LabelShortCalibration = New System.Windows.Forms.Label()
        Me.btShortCalibration = New System.Windows.Forms.Button()
        Me.LabelTimeout = New System.Windows.Forms.Label()
        Me.LabelSound = New System.Windows.Forms.Label()
        Me.LabelDisplay = New System.Windows.Forms.Label()
        Me.lbPhaseAngle = New System.Windows.Forms.Label()
        Me.nudLoggingInterval = New System.Windows.Forms.NumericUpDown()
        Me.nudLoggingCount = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanelMainForm = New System.Windows.Forms.TableLayoutPanel()
        Me.tabDataView = New System.Windows.Forms.TabControl()
        Me.TabPageLCRZDataView = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanelLCRZDataView = New System.Windows.Forms.TableLayoutPanel()
        Me.picConfig = New System.Windows.Forms.PictureBox()
        Me.ComponentGridView = New System.Windows.Forms.DataGridView()
        Me.TabControlSettings = New System.Windows.Forms.TabControl()
        Me.tabPageLogging = New System.Windows.Forms.TabPage()
        Me.tlyLogging = New System.Windows.Forms.TableLayoutPanel()
        Me.btStartLogging = New System.Windows.Forms.Button()
        Me.tlyDUTandResult = New System.Windows.Forms.TableLayoutPanel()
        Me.btExport = New System.Windows.Forms.Button()
        Me.btHold = New System.Windows.Forms.Button()
        Me.btClear = New System.Windows.Forms.Button()
        Me.tlyLoggingSetup = New System.Windows.Forms.TableLayoutPanel()
        Me.cbDataFilter = New System.Windows.Forms.ComboBox()
        Me.lbLoggingSetup = New System.Windows.Forms.Label()
        Me.lbLoggingMode = New System.Windows.Forms.Label()
        Me.lbLoggingInterval = New System.Windows.Forms.Label()
        Me.lbLoggingCount = New System.Windows.Forms.Label()
        Me.lbDataFilter = New System.Windows.Forms.Label()
        Me.cbLoggingMode = New System.Windows.Forms.ComboBox()
        Me.lbDUT = New System.Windows.Forms.Label()
        Me.txbDUT = New System.Windows.Forms.TextBox()
        Me.btAutoSetLogging = New System.Windows.Forms.Button()
        Me.cbMIDmode = New System.Windows.Forms.ComboBox()
        Me.txbResult = New System.Windows.Forms.TextBox()
        Me.tabPageConfiguration = New System.Windows.Forms.TabPage()
        Me.tlyConfigs = New System.Windows.Forms.TableLayoutPanel()
        Me.tlySortSetup = New System.Windows.Forms.TableLayoutPanel()
        Me.cbCUnit = New System.Windows.Forms.ComboBox()
        Me.cbLUnit = New System.Windows.Forms.ComboBox()
        Me.cbRUnit = New System.Windows.Forms.ComboBox()
        Me.cbTolerance = New System.Windows.Forms.ComboBox()
        Me.lbGetNewValue = New System.Windows.Forms.Label()
        Me.lbTolerance = New System.Windows.Forms.Label()
        Me.lbReferenceValues = New System.Windows.Forms.Label()
        Me.lbInputNewC = New System.Windows.Forms.Label()
        Me.lbInputNewL = New System.Windows.Forms.Label()
        Me.lbInputNewR = New System.Windows.Forms.Label()
        Me.lbCurrentValue = New System.Windows.Forms.Label()
        Me.lbCurrentLValue = New System.Windows.Forms.Label()
        Me.lbCurrentCValue = New System.Windows.Forms.Label()
        Me.txbInputR = New System.Windows.Forms.TextBox()
        Me.txbInputL = New System.Windows.Forms.TextBox()
        Me.txbInputC = New System.Windows.Forms.TextBox()
        Me.txbNewValue = New System.Windows.Forms.TextBox()
        Me.btSaveInputR = New System.Windows.Forms.Button()
        Me.btSaveInputL = New System.Windows.Forms.Button()
        Me.btSaveInputC = New System.Windows.Forms.Button()
        Me.btSaveNewValue = New System.Windows.Forms.Button()
        Me.btStartNewValue = New System.Windows.Forms.Button()
        Me.lbSortSetup = New System.Windows.Forms.Label()
        Me.lbMeasureSetup = New System.Windows.Forms.Label()
        Me.tlyMeasureSetup = New System.Windows.Forms.TableLayoutPanel()
        Me.lbCircuit = New System.Windows.Forms.Label()
        Me.btAutoSet = New System.Windows.Forms.Button()
        Me.cbPhaseAngle = New System.Windows.Forms.ComboBox()
        Me.lbContinuityThreshold = New System.Windows.Forms.Label()
        Me.cbContinuityThreshold = New System.Windows.Forms.ComboBox()
        Me.lbTestV = New System.Windows.Forms.Label()
        Me.lbTestFreq = New System.Windows.Forms.Label()
        Me.lbSecondarySetting = New System.Windows.Forms.Label()
        Me.lbPrimarySetting = New System.Windows.Forms.Label()
        Me.lbMeasurementType = New System.Windows.Forms.Label()
        Me.cbVoltage = New System.Windows.Forms.ComboBox()
        Me.cbFreq = New System.Windows.Forms.ComboBox()
        Me.cbSecondary = New System.Windows.Forms.ComboBox()
        Me.cbPrimary = New System.Windows.Forms.ComboBox()
        Me.cbMeasurementType = New System.Windows.Forms.ComboBox()
        Me.lbCompDesignator = New System.Windows.Forms.Label()
        Me.txbCompDesignator = New System.Windows.Forms.TextBox()
        Me.cbCircuit = New System.Windows.Forms.ComboBox()
        Me.btStartStopRecording = New System.Windows.Forms.Button()
        Me.tabPageSystem = New System.Windows.Forms.TabPage()
        Me.tlySystem = New System.Windows.Forms.TableLayoutPanel()
        Me.tlySystemSetup = New System.Windows.Forms.TableLayoutPanel()
        Me.lbMeasureSpeed = New System.Windows.Forms.Label()
        Me.cbSound = New System.Windows.Forms.ComboBox()
        Me.cbContrast = New System.Windows.Forms.ComboBox()
        Me.lbSystemSetup = New System.Windows.Forms.Label()
        Me.lbContrast = New System.Windows.Forms.Label()
        Me.cbTimeout = New System.Windows.Forms.ComboBox()
        Me.cbDisplayMode = New System.Windows.Forms.ComboBox()
        Me.cbSpeed = New System.Windows.Forms.ComboBox()
        Me.btSystemAutoset = New System.Windows.Forms.Button()
        Me.btDisplayOnOff = New System.Windows.Forms.Button()
        Me.btTestDisp = New System.Windows.Forms.Button()
        Me.tlyDeviceInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.lbDeviceModel = New System.Windows.Forms.Label()
        Me.lbDeviceInfo = New System.Windows.Forms.Label()
        Me.lbHardwareV = New System.Windows.Forms.Label()
        Me.lbSoftwareV = New System.Windows.Forms.Label()
        Me.tlySelfCalibration = New System.Windows.Forms.TableLayoutPanel()
        Me.lbSelfCalibration = New System.Windows.Forms.Label()
        Me.tlyOthers = New System.Windows.Forms.TableLayoutPanel()
        Me.lbGUI = New System.Windows.Forms.Label()
        Me.lbGUIVersion = New System.Windows.Forms.Label()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.tabPageMultipleID = New System.Windows.Forms.TabPage()
        Me.tlyMIConfig = New System.Windows.Forms.TableLayoutPanel()
        Me.lbMIMeasureSetup = New System.Windows.Forms.Label()
        Me.btTestAllComponents = New System.Windows.Forms.Button()
        Me.btTestSelectedComp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btMIExport = New System.Windows.Forms.Button()
        Me.btStopTest = New System.Windows.Forms.Button()
        Me.btClearTestResults = New System.Windows.Forms.Button()
        Me.tlyMIMeasureSetup = New System.Windows.Forms.TableLayoutPanel()
        Me.btAddComponent = New System.Windows.Forms.Button()
        Me.btDeleteItem = New System.Windows.Forms.Button()
        Me.btSaveProfile = New System.Windows.Forms.Button()
        Me.lbMITolerance = New System.Windows.Forms.Label()
        Me.txbMIStatus = New System.Windows.Forms.TextBox()
        Me.cbMITolerance = New System.Windows.Forms.ComboBox()
        Me.btOpenProfile = New System.Windows.Forms.Button()
        Me.lbMIInputNewR = New System.Windows.Forms.Label()
        Me.lbMITestVoltage = New System.Windows.Forms.Label()
        Me.lbMITestFreq = New System.Windows.Forms.Label()
        Me.cbMITestVoltage = New System.Windows.Forms.ComboBox()
        Me.cbMIFreq = New System.Windows.Forms.ComboBox()
        Me.cbMIRUnit = New System.Windows.Forms.ComboBox()
        Me.btNewProfile = New System.Windows.Forms.Button()
        Me.lbComponentDesignator = New System.Windows.Forms.Label()
        Me.txbMIComponent = New System.Windows.Forms.TextBox()
        Me.cbMIPrimary = New System.Windows.Forms.ComboBox()
        Me.btMIPrevComp = New System.Windows.Forms.Button()
        Me.lbMIInputNewC = New System.Windows.Forms.Label()
        Me.lbMIInputNewL = New System.Windows.Forms.Label()
        Me.cbMICUnit = New System.Windows.Forms.ComboBox()
        Me.txbMIInputC = New System.Windows.Forms.TextBox()
        Me.txbMIInputL = New System.Windows.Forms.TextBox()
        Me.cbMILUnit = New System.Windows.Forms.ComboBox()
        Me.lbMIPrimary = New System.Windows.Forms.Label()
        Me.txbMIInputR = New System.Windows.Forms.TextBox()
        Me.btPcbImage = New System.Windows.Forms.Button()
        Me.chbProfileLock = New System.Windows.Forms.CheckBox()
        Me.btSaveComponent = New System.Windows.Forms.Button()
        Me.btPause = New System.Windows.Forms.Button()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.readTimer = New System.Windows.Forms.Timer(Me.components)
        Me.measureTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.nudLoggingInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLoggingCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelMainForm.SuspendLayout()
        Me.tabDataView.SuspendLayout()
        Me.TabPageLCRZDataView.SuspendLayout()
        Me.TableLayoutPanelLCRZDataView.SuspendLayout()
        CType(Me.picConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComponentGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlSettings.SuspendLayout()
        Me.tabPageLogging.SuspendLayout()
        Me.tlyLogging.SuspendLayout()
        Me.tlyDUTandResult.SuspendLayout()
        Me.tlyLoggingSetup.SuspendLayout()
        Me.tabPageConfiguration.SuspendLayout()
        Me.tlyConfigs.SuspendLayout()
        Me.tlySortSetup.SuspendLayout()
        Me.tlyMeasureSetup.SuspendLayout()
        Me.tabPageSystem.SuspendLayout()
        Me.tlySystem.SuspendLayout()
        Me.tlySystemSetup.SuspendLayout()
        Me.tlyDeviceInfo.SuspendLayout()
        Me.tlySelfCalibration.SuspendLayout()
        Me.tlyOthers.SuspendLayout()
        Me.tabPageMultipleID.SuspendLayout()
        Me.tlyMIConfig.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tlyMIMeasureSetup.SuspendLayout()
        Me.SuspendLayout()
        '
        'btOpenCalibration
        '
        Me.btOpenCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btOpenCalibration.Location = New System.Drawing.Point(224, 26)
        Me.btOpenCalibration.Margin = New System.Windows.Forms.Padding(0)
        Me.btOpenCalibration.Name = "btOpenCalibration"
        Me.btOpenCalibration.Size = New System.Drawing.Size(153, 25)
        Me.btOpenCalibration.TabIndex = 18
        Me.btOpenCalibration.Text = "Start"
        Me.btOpenCalibration.UseVisualStyleBackColor = True
        '
        'LabelOpenCalibration
        '
        Me.LabelOpenCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LabelOpenCalibration.AutoSize = True
        Me.LabelOpenCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOpenCalibration.Location = New System.Drawing.Point(3, 26)
        Me.LabelOpenCalibration.Name = "LabelOpenCalibration"
        Me.LabelOpenCalibration.Size = New System.Drawing.Size(182, 25)
        Me.LabelOpenCalibration.TabIndex = 1
        Me.LabelOpenCalibration.Text = "Open Caliration"
        '
        'LabelShortCalibration
        '
        Me.LabelShortCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LabelShortCalibration.AutoSize = True
        Me.LabelShortCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelShortCalibration.Location = New System.Drawing.Point(3, 51)
        Me.LabelShortCalibration.Name = "LabelShortCalibration"
        Me.LabelShortCalibration.Size = New System.Drawing.Size(182, 27)
        Me.LabelShortCalibration.TabIndex = 2
        Me.LabelShortCalibration.Text = "Short Calibration"
        '
        'btShortCalibration
        '
        Me.btShortCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btShortCalibration.Location = New System.Drawing.Point(224, 51)
        Me.btShortCalibration.Margin = New System.Windows.Forms.Padding(0)
        Me.btShortCalibration.Name = "btShortCalibration"
        Me.btShortCalibration.Size = New System.Drawing.Size(153, 27)
        Me.btShortCalibration.TabIndex = 17
        Me.btShortCalibration.Text = "Start"
        Me.btShortCalibration.UseVisualStyleBackColor = True
        '
        'LabelTimeout
        '
        Me.LabelTimeout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LabelTimeout.AutoSize = True
        Me.LabelTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTimeout.Location = New System.Drawing.Point(3, 134)
        Me.LabelTimeout.Name = "LabelTimeout"
        Me.LabelTimeout.Size = New System.Drawing.Size(107, 26)
        Me.LabelTimeout.TabIndex = 5
        Me.LabelTimeout.Text = "Timeout (Seconds)"
        '
        'LabelSound
        '
        Me.LabelSound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LabelSound.AutoSize = True
        Me.LabelSound.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSound.Location = New System.Drawing.Point(3, 108)
        Me.LabelSound.Name = "LabelSound"
        Me.LabelSound.Size = New System.Drawing.Size(107, 26)
        Me.LabelSound.TabIndex = 4
        Me.LabelSound.Text = "Sound"
        '
        'LabelDisplay
        '
        Me.LabelDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LabelDisplay.AutoSize = True
        Me.LabelDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDisplay.Location = New System.Drawing.Point(3, 56)
        Me.LabelDisplay.Name = "LabelDisplay"
        Me.LabelDisplay.Size = New System.Drawing.Size(107, 26)
        Me.LabelDisplay.TabIndex = 3
        Me.LabelDisplay.Text = "Display"
        '
        'lbPhaseAngle
        '
        Me.lbPhaseAngle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbPhaseAngle.AutoSize = True
        Me.lbPhaseAngle.Location = New System.Drawing.Point(3, 182)
        Me.lbPhaseAngle.Name = "lbPhaseAngle"
        Me.lbPhaseAngle.Size = New System.Drawing.Size(109, 26)
        Me.lbPhaseAngle.TabIndex = 0
        Me.lbPhaseAngle.Text = "Phase Angle"
        Me.lbPhaseAngle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudLoggingInterval
        '
        Me.nudLoggingInterval.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudLoggingInterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudLoggingInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudLoggingInterval.Location = New System.Drawing.Point(192, 129)
        Me.nudLoggingInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLoggingInterval.Name = "nudLoggingInterval"
        Me.nudLoggingInterval.Size = New System.Drawing.Size(101, 22)
        Me.nudLoggingInterval.TabIndex = 19
        Me.nudLoggingInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudLoggingInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudLoggingCount
        '
        Me.nudLoggingCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudLoggingCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudLoggingCount.Enabled = False
        Me.nudLoggingCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudLoggingCount.Location = New System.Drawing.Point(192, 169)
        Me.nudLoggingCount.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudLoggingCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLoggingCount.Name = "nudLoggingCount"
        Me.nudLoggingCount.Size = New System.Drawing.Size(101, 22)
        Me.nudLoggingCount.TabIndex = 22
        Me.nudLoggingCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudLoggingCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TableLayoutPanelMainForm
        '
        Me.TableLayoutPanelMainForm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelMainForm.ColumnCount = 2
        Me.TableLayoutPanelMainForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.TableLayoutPanelMainForm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 624.0!))
        Me.TableLayoutPanelMainForm.Controls.Add(Me.tabDataView, 1, 0)
        Me.TableLayoutPanelMainForm.Controls.Add(Me.TabControlSettings, 0, 0)
        Me.TableLayoutPanelMainForm.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMainForm.Name = "TableLayoutPanelMainForm"
        Me.TableLayoutPanelMainForm.RowCount = 1
        Me.TableLayoutPanelMainForm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMainForm.Size = New System.Drawing.Size(1008, 586)
        Me.TableLayoutPanelMainForm.TabIndex = 17
        '
        'tabDataView
        '
        Me.tabDataView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDataView.Controls.Add(Me.TabPageLCRZDataView)
        Me.tabDataView.Location = New System.Drawing.Point(400, 0)
        Me.tabDataView.Margin = New System.Windows.Forms.Padding(0)
        Me.tabDataView.Name = "tabDataView"
        Me.tabDataView.Padding = New System.Drawing.Point(0, 0)
        Me.tabDataView.SelectedIndex = 0
        Me.tabDataView.Size = New System.Drawing.Size(624, 586)
        Me.tabDataView.TabIndex = 18
        '
        'TabPageLCRZDataView
        '
        Me.TabPageLCRZDataView.AutoScroll = True
        Me.TabPageLCRZDataView.Controls.Add(Me.TableLayoutPanelLCRZDataView)
        Me.TabPageLCRZDataView.Location = New System.Drawing.Point(4, 25)
        Me.TabPageLCRZDataView.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPageLCRZDataView.Name = "TabPageLCRZDataView"
        Me.TabPageLCRZDataView.Size = New System.Drawing.Size(616, 557)
        Me.TabPageLCRZDataView.TabIndex = 0
        Me.TabPageLCRZDataView.Text = "DataView"
        Me.TabPageLCRZDataView.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelLCRZDataView
        '
        Me.TableLayoutPanelLCRZDataView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelLCRZDataView.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanelLCRZDataView.ColumnCount = 1
        Me.TableLayoutPanelLCRZDataView.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelLCRZDataView.Controls.Add(Me.picConfig, 0, 1)
        Me.TableLayoutPanelLCRZDataView.Controls.Add(Me.ComponentGridView, 0, 0)
        Me.TableLayoutPanelLCRZDataView.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanelLCRZDataView.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelLCRZDataView.Name = "TableLayoutPanelLCRZDataView"
        Me.TableLayoutPanelLCRZDataView.RowCount = 2
        Me.TableLayoutPanelLCRZDataView.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelLCRZDataView.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 147.0!))
        Me.TableLayoutPanelLCRZDataView.Size = New System.Drawing.Size(610, 557)
        Me.TableLayoutPanelLCRZDataView.TabIndex = 13
        '
        'picConfig
        '
        Me.picConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picConfig.BackColor = System.Drawing.Color.DimGray
        Me.picConfig.Location = New System.Drawing.Point(4, 412)
        Me.picConfig.Name = "picConfig"
        Me.picConfig.Size = New System.Drawing.Size(602, 141)
        Me.picConfig.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picConfig.TabIndex = 13
        Me.picConfig.TabStop = False
        '
        'ComponentGridView
        '
        Me.ComponentGridView.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ComponentGridView.AllowUserToAddRows = False
        Me.ComponentGridView.AllowUserToDeleteRows = False
        Me.ComponentGridView.AllowUserToResizeRows = False
        Me.ComponentGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.ComponentGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ComponentGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ComponentGridView.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ComponentGridView.GridColor = System.Drawing.SystemColors.Control
        Me.ComponentGridView.Location = New System.Drawing.Point(4, 4)
        Me.ComponentGridView.MultiSelect = False
        Me.ComponentGridView.Name = "ComponentGridView"
        Me.ComponentGridView.RowHeadersVisible = False
        Me.ComponentGridView.Size = New System.Drawing.Size(602, 401)
        Me.ComponentGridView.TabIndex = 14
        '
        'TabControlSettings
        '
        Me.TabControlSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlSettings.Controls.Add(Me.tabPageLogging)
        Me.TabControlSettings.Controls.Add(Me.tabPageConfiguration)
        Me.TabControlSettings.Controls.Add(Me.tabPageSystem)
        Me.TabControlSettings.Controls.Add(Me.tabPageMultipleID)
        Me.TabControlSettings.Location = New System.Drawing.Point(3, 3)
        Me.TabControlSettings.Name = "TabControlSettings"
        Me.TabControlSettings.SelectedIndex = 0
        Me.TabControlSettings.Size = New System.Drawing.Size(394, 580)
        Me.TabControlSettings.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControlSettings.TabIndex = 14
        '
        'tabPageLogging
        '
        Me.tabPageLogging.Controls.Add(Me.tlyLogging)
        Me.tabPageLogging.Location = New System.Drawing.Point(4, 25)
        Me.tabPageLogging.Name = "tabPageLogging"
        Me.tabPageLogging.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageLogging.Size = New System.Drawing.Size(386, 551)
        Me.tabPageLogging.TabIndex = 0
        Me.tabPageLogging.Text = "Logging"
        Me.tabPageLogging.UseVisualStyleBackColor = True
        '
        'tlyLogging
        '
        Me.tlyLogging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlyLogging.ColumnCount = 1
        Me.tlyLogging.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlyLogging.Controls.Add(Me.btStartLogging, 0, 1)
        Me.tlyLogging.Controls.Add(Me.tlyDUTandResult, 0, 2)
        Me.tlyLogging.Controls.Add(Me.tlyLoggingSetup, 0, 0)
        Me.tlyLogging.Controls.Add(Me.txbResult, 0, 3)
        Me.tlyLogging.Location = New System.Drawing.Point(0, 0)
        Me.tlyLogging.Name = "tlyLogging"
        Me.tlyLogging.RowCount = 4
        Me.tlyLogging.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.01645!))
        Me.tlyLogging.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.4223!))
        Me.tlyLogging.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.506398!))
        Me.tlyLogging.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.60329!))
        Me.tlyLogging.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlyLogging.Size = New System.Drawing.Size(383, 547)
        Me.tlyLogging.TabIndex = 0
        '
        'btStartLogging
        '
        Me.btStartLogging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btStartLogging.Location = New System.Drawing.Point(0, 368)
        Me.btStartLogging.Margin = New System.Windows.Forms.Padding(0)
        Me.btStartLogging.Name = "btStartLogging"
        Me.btStartLogging.Size = New System.Drawing.Size(383, 69)
        Me.btStartLogging.TabIndex = 1
        Me.btStartLogging.Text = "Start Logging"
        Me.btStartLogging.UseVisualStyleBackColor = True
        '
        'tlyDUTandResult
        '
        Me.tlyDUTandResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlyDUTandResult.ColumnCount = 3
        Me.tlyDUTandResult.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlyDUTandResult.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlyDUTandResult.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlyDUTandResult.Controls.Add(Me.btExport, 2, 0)
        Me.tlyDUTandResult.Controls.Add(Me.btHold, 0, 0)
        Me.tlyDUTandResult.Controls.Add(Me.btClear, 1, 0)
        Me.tlyDUTandResult.Location = New System.Drawing.Point(0, 437)
        Me.tlyDUTandResult.Margin = New System.Windows.Forms.Padding(0)
        Me.tlyDUTandResult.Name = "tlyDUTandResult"
        Me.tlyDUTandResult.RowCount = 1
        Me.tlyDUTandResult.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlyDUTandResult.Size = New System.Drawing.Size(383, 51)
        Me.tlyDUTandResult.TabIndex = 4
        '
        'btExport
        '
        Me.btExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(254, 0)
        Me.btExport.Margin = New System.Windows.Forms.Padding(0)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(129, 51)
        Me.btExport.TabIndex = 0
        Me.btExport.Text = "Export"
        Me.btExport.UseVisualStyleBackColor = True
        '
        'btHold
        '
        Me.btHold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btHold.Location = New System.Drawing.Point(0, 0)
        Me.btHold.Margin = New System.Windows.Forms.Padding(0)
        Me.btHold.Name = "btHold"
        Me.btHold.Size = New System.Drawing.Size(127, 51)
        Me.btHold.TabIndex = 4
        Me.btHold.Text = "Hold"
        Me.btHold.UseVisualStyleBackColor = True
        '
        'btClear
        '
        Me.btClear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btClear.Location = New System.Drawing.Point(127, 0)
        Me.btClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(127, 51)
        Me.btClear.TabIndex = 1
        Me.btClear.Text = "Clear"
        Me.btClear.UseVisualStyleBackColor = True
        '
        'tlyLoggingSetup
        '
        Me.tlyLoggingSetup.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.tlyLoggingSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlyLoggingSetup.BackColor = System.Drawing.Color.Transparent
        Me.tlyLoggingSetup.ColumnCount = 3
        Me.tlyLoggingSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlyLoggingSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.34225!))
        Me.tlyLoggingSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.39038!))
        Me.tlyLoggingSetup.Controls.Add(Me.cbDataFilter, 1, 5)
        Me.tlyLoggingSetup.Controls.Add(Me.lbLoggingSetup, 0, 0)
        Me.tlyLoggingSetup.Controls.Add(Me.nudLoggingCount, 1, 4)
        Me.tlyLoggingSetup.Controls.Add(Me.lbLoggingMode, 0, 2)
        Me.tlyLoggingSetup.Controls.Add(Me.lbLoggingInterval, 0, 3)
        Me.tlyLoggingSetup.Controls.Add(Me.lbLoggingCount, 0, 4)
        Me.tlyLoggingSetup.Controls.Add(Me.lbDataFilter, 0, 5)
        Me.tlyLoggingSetup.Controls.Add(Me.nudLoggingInterval, 1, 3)
        Me.tlyLoggingSetup.Controls.Add(Me.cbLoggingMode, 1, 2)
        Me.tlyLoggingSetup.Controls.Add(Me.lbDUT, 0, 6)
        Me.tlyLoggingSetup.Controls.Add(Me.txbDUT, 1, 6)
        Me.tlyLoggingSetup.Controls.Add(Me.btAutoSetLogging, 1, 1)
        Me.tlyLoggingSetup.Controls.Add(Me.cbMIDmode, 2, 6)
        Me.tlyLoggingSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlyLoggingSetup.Location = New System.Drawing.Point(3, 3)
        Me.tlyLoggingSetup.Name = "tlyLoggingSetup"
        Me.tlyLoggingSetup.RowCount = 7
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlyLoggingSetup.Size = New System.Drawing.Size(377, 282)
        Me.tlyLoggingSetup.TabIndex = 0
        '
        'cbDataFilter
        '
        Me.cbDataFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDataFilter.DisplayMember = "30 Seconds"
        Me.cbDataFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDataFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDataFilter.FormattingEnabled = True
        Me.cbDataFilter.Items.AddRange(New Object() {"Off", "1%", "2%", "3%", "4%", "5%", "6%", "7%", "8%", "9%", "10%"})
        Me.cbDataFilter.Location = New System.Drawing.Point(192, 208)
        Me.cbDataFilter.Name = "cbDataFilter"
        Me.cbDataFilter.Size = New System.Drawing.Size(101, 24)
        Me.cbDataFilter.TabIndex = 30
        '
        'lbLoggingSetup
        '
        Me.lbLoggingSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbLoggingSetup.AutoSize = True
        Me.lbLoggingSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLoggingSetup.Location = New System.Drawing.Point(0, 0)
        Me.lbLoggingSetup.Margin = New System.Windows.Forms.Padding(0)
        Me.lbLoggingSetup.Name = "lbLoggingSetup"
        Me.lbLoggingSetup.Size = New System.Drawing.Size(189, 40)
        Me.lbLoggingSetup.TabIndex = 0
        Me.lbLoggingSetup.Text = "Logging Setup"
        Me.lbLoggingSetup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbLoggingMode
        '
        Me.lbLoggingMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbLoggingMode.AutoSize = True
        Me.lbLoggingMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLoggingMode.Location = New System.Drawing.Point(0, 80)
        Me.lbLoggingMode.Margin = New System.Windows.Forms.Padding(0)
        Me.lbLoggingMode.Name = "lbLoggingMode"
        Me.lbLoggingMode.Size = New System.Drawing.Size(189, 40)
        Me.lbLoggingMode.TabIndex = 1
        Me.lbLoggingMode.Text = "Logging Mode"
        Me.lbLoggingMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbLoggingInterval
        '
        Me.lbLoggingInterval.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbLoggingInterval.AutoSize = True
        Me.lbLoggingInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLoggingInterval.Location = New System.Drawing.Point(0, 120)
        Me.lbLoggingInterval.Margin = New System.Windows.Forms.Padding(0)
        Me.lbLoggingInterval.Name = "lbLoggingInterval"
        Me.lbLoggingInterval.Size = New System.Drawing.Size(189, 40)
        Me.lbLoggingInterval.TabIndex = 2
        Me.lbLoggingInterval.Text = "Logging Interval (second)"
        Me.lbLoggingInterval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbLoggingCount
        '
        Me.lbLoggingCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbLoggingCount.AutoSize = True
        Me.lbLoggingCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLoggingCount.Location = New System.Drawing.Point(0, 160)
        Me.lbLoggingCount.Margin = New System.Windows.Forms.Padding(0)
        Me.lbLoggingCount.Name = "lbLoggingCount"
        Me.lbLoggingCount.Size = New System.Drawing.Size(189, 40)
        Me.lbLoggingCount.TabIndex = 3
        Me.lbLoggingCount.Text = "Logging Count"
        Me.lbLoggingCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDataFilter
        '
        Me.lbDataFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbDataFilter.AutoSize = True
        Me.lbDataFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDataFilter.Location = New System.Drawing.Point(0, 200)
        Me.lbDataFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.lbDataFilter.Name = "lbDataFilter"
        Me.lbDataFilter.Size = New System.Drawing.Size(189, 40)
        Me.lbDataFilter.TabIndex = 4
        Me.lbDataFilter.Text = "Data Filter"
        Me.lbDataFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbLoggingMode
        '
        Me.cbLoggingMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLoggingMode.DisplayMember = "30 Seconds"
        Me.cbLoggingMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLoggingMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoggingMode.FormattingEnabled = True
        Me.cbLoggingMode.Items.AddRange(New Object() {"Continuous", "Upto X Count", "Press R Key"})
        Me.cbLoggingMode.Location = New System.Drawing.Point(189, 88)
        Me.cbLoggingMode.Margin = New System.Windows.Forms.Padding(0)
        Me.cbLoggingMode.Name = "cbLoggingMode"
        Me.cbLoggingMode.Size = New System.Drawing.Size(107, 24)
        Me.cbLoggingMode.TabIndex = 32
        '
        'lbDUT
        '
        Me.lbDUT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbDUT.AutoSize = True
        Me.lbDUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDUT.Location = New System.Drawing.Point(0, 240)
        Me.lbDUT.Margin = New System.Windows.Forms.Padding(0)
        Me.lbDUT.Name = "lbDUT"
        Me.lbDUT.Size = New System.Drawing.Size(189, 42)
        Me.lbDUT.TabIndex = 5
        Me.lbDUT.Text = "Component Designator"
        Me.lbDUT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDUT
        '
        Me.txbDUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbDUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDUT.Location = New System.Drawing.Point(189, 248)
        Me.txbDUT.Margin = New System.Windows.Forms.Padding(0)
        Me.txbDUT.Multiline = True
        Me.txbDUT.Name = "txbDUT"
        Me.txbDUT.Size = New System.Drawing.Size(107, 25)
        Me.txbDUT.TabIndex = 2
        '
        'btAutoSetLogging
        '
        Me.btAutoSetLogging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btAutoSetLogging.Location = New System.Drawing.Point(189, 40)
        Me.btAutoSetLogging.Margin = New System.Windows.Forms.Padding(0)
        Me.btAutoSetLogging.Name = "btAutoSetLogging"
        Me.btAutoSetLogging.Size = New System.Drawing.Size(107, 40)
        Me.btAutoSetLogging.TabIndex = 24
        Me.btAutoSetLogging.Text = "Logging Autoset"
        Me.btAutoSetLogging.UseVisualStyleBackColor = True
        '
        'cbMIDmode
        '
        Me.cbMIDmode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMIDmode.DisplayMember = "30 Seconds"
        Me.cbMIDmode.FormattingEnabled = True
        Me.cbMIDmode.Items.AddRange(New Object() {"On", "Off"})
        Me.cbMIDmode.Location = New System.Drawing.Point(299, 243)
        Me.cbMIDmode.Name = "cbMIDmode"
        Me.cbMIDmode.Size = New System.Drawing.Size(75, 21)
        Me.cbMIDmode.TabIndex = 31
        Me.cbMIDmode.Text = "Off"
        Me.cbMIDmode.Visible = False
        '
        'txbResult
        '
        Me.txbResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbResult.Location = New System.Drawing.Point(0, 488)
        Me.txbResult.Margin = New System.Windows.Forms.Padding(0)
        Me.txbResult.Multiline = True
        Me.txbResult.Name = "txbResult"
        Me.txbResult.Size = New System.Drawing.Size(383, 59)
        Me.txbResult.TabIndex = 3
        '
        'tabPageConfiguration
        '
        Me.tabPageConfiguration.Controls.Add(Me.tlyConfigs)
        Me.tabPageConfiguration.Location = New System.Drawing.Point(4, 25)
        Me.tabPageConfiguration.Name = "tabPageConfiguration"
        Me.tabPageConfiguration.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageConfiguration.Size = New System.Drawing.Size(386, 551)
        Me.tabPageConfiguration.TabIndex = 1
        Me.tabPageConfiguration.Text = "Configuration"
        Me.tabPageConfiguration.UseVisualStyleBackColor = True
        '
        'tlyConfigs
        '
        Me.tlyConfigs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyConfigs.ColumnCount = 1
        Me.tlyConfigs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlyConfigs.Controls.Add(Me.tlySortSetup, 0, 3)
        Me.tlyConfigs.Controls.Add(Me.lbSortSetup, 0, 2)
        Me.tlyConfigs.Controls.Add(Me.lbMeasureSetup, 0, 0)
        Me.tlyConfigs.Controls.Add(Me.tlyMeasureSetup, 0, 1)
        Me.tlyConfigs.Location = New System.Drawing.Point(-4, 0)
        Me.tlyConfigs.Name = "tlyConfigs"
        Me.tlyConfigs.RowCount = 4
        Me.tlyConfigs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlyConfigs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlyConfigs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlyConfigs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlyConfigs.Size = New System.Drawing.Size(390, 550)
        Me.tlyConfigs.TabIndex = 0
        '
        'tlySortSetup
        '
        Me.tlySortSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlySortSetup.ColumnCount = 4
        Me.tlySortSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlySortSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlySortSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlySortSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlySortSetup.Controls.Add(Me.cbCUnit, 2, 6)
        Me.tlySortSetup.Controls.Add(Me.cbLUnit, 2, 5)
        Me.tlySortSetup.Controls.Add(Me.cbRUnit, 2, 4)
        Me.tlySortSetup.Controls.Add(Me.cbTolerance, 1, 0)
        Me.tlySortSetup.Controls.Add(Me.lbGetNewValue, 0, 7)
        Me.tlySortSetup.Controls.Add(Me.lbTolerance, 0, 0)
        Me.tlySortSetup.Controls.Add(Me.lbReferenceValues, 0, 1)
        Me.tlySortSetup.Controls.Add(Me.lbInputNewC, 0, 6)
        Me.tlySortSetup.Controls.Add(Me.lbInputNewL, 0, 5)
        Me.tlySortSetup.Controls.Add(Me.lbInputNewR, 0, 4)
        Me.tlySortSetup.Controls.Add(Me.lbCurrentValue, 1, 1)
        Me.tlySortSetup.Controls.Add(Me.lbCurrentLValue, 1, 2)
        Me.tlySortSetup.Controls.Add(Me.lbCurrentCValue, 1, 3)
        Me.tlySortSetup.Controls.Add(Me.txbInputR, 1, 4)
        Me.tlySortSetup.Controls.Add(Me.txbInputL, 1, 5)
        Me.tlySortSetup.Controls.Add(Me.txbInputC, 1, 6)
        Me.tlySortSetup.Controls.Add(Me.txbNewValue, 1, 7)
        Me.tlySortSetup.Controls.Add(Me.btSaveInputR, 3, 4)
        Me.tlySortSetup.Controls.Add(Me.btSaveInputL, 3, 5)
        Me.tlySortSetup.Controls.Add(Me.btSaveInputC, 3, 6)
        Me.tlySortSetup.Controls.Add(Me.btSaveNewValue, 3, 7)
        Me.tlySortSetup.Controls.Add(Me.btStartNewValue, 2, 7)
        Me.tlySortSetup.Location = New System.Drawing.Point(3, 332)
        Me.tlySortSetup.Name = "tlySortSetup"
        Me.tlySortSetup.RowCount = 8
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlySortSetup.Size = New System.Drawing.Size(384, 215)
        Me.tlySortSetup.TabIndex = 0
        '
        'cbCUnit
        '
        Me.cbCUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbCUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCUnit.FormattingEnabled = True
        Me.cbCUnit.Items.AddRange(New Object() {"pF", "nF", "uF", "mF"})
        Me.cbCUnit.Location = New System.Drawing.Point(233, 159)
        Me.cbCUnit.Name = "cbCUnit"
        Me.cbCUnit.Size = New System.Drawing.Size(70, 24)
        Me.cbCUnit.TabIndex = 33
        '
        'cbLUnit
        '
        Me.cbLUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbLUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLUnit.FormattingEnabled = True
        Me.cbLUnit.Items.AddRange(New Object() {"nH", "uH", "mH"})
        Me.cbLUnit.Location = New System.Drawing.Point(233, 133)
        Me.cbLUnit.Name = "cbLUnit"
        Me.cbLUnit.Size = New System.Drawing.Size(70, 24)
        Me.cbLUnit.TabIndex = 34
        '
        'cbRUnit
        '
        Me.cbRUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbRUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRUnit.FormattingEnabled = True
        Me.cbRUnit.Items.AddRange(New Object() {"mΩ", "Ω", "KΩ", "MΩ"})
        Me.cbRUnit.Location = New System.Drawing.Point(233, 107)
        Me.cbRUnit.Name = "cbRUnit"
        Me.cbRUnit.Size = New System.Drawing.Size(70, 24)
        Me.cbRUnit.TabIndex = 35
        '
        'cbTolerance
        '
        Me.cbTolerance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbTolerance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTolerance.FormattingEnabled = True
        Me.cbTolerance.Items.AddRange(New Object() {"0.5%", "1%", "5%", "10%", "20%", "30%"})
        Me.cbTolerance.Location = New System.Drawing.Point(118, 3)
        Me.cbTolerance.Name = "cbTolerance"
        Me.cbTolerance.Size = New System.Drawing.Size(109, 24)
        Me.cbTolerance.TabIndex = 33
        '
        'lbGetNewValue
        '
        Me.lbGetNewValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbGetNewValue.AutoSize = True
        Me.lbGetNewValue.Location = New System.Drawing.Point(3, 182)
        Me.lbGetNewValue.Name = "lbGetNewValue"
        Me.lbGetNewValue.Size = New System.Drawing.Size(109, 33)
        Me.lbGetNewValue.TabIndex = 6
        Me.lbGetNewValue.Text = "Get New Value"
        Me.lbGetNewValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTolerance
        '
        Me.lbTolerance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbTolerance.AutoSize = True
        Me.lbTolerance.Location = New System.Drawing.Point(3, 0)
        Me.lbTolerance.Name = "lbTolerance"
        Me.lbTolerance.Size = New System.Drawing.Size(109, 26)
        Me.lbTolerance.TabIndex = 1
        Me.lbTolerance.Text = "Tolerance Ranges"
        Me.lbTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbReferenceValues
        '
        Me.lbReferenceValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbReferenceValues.AutoSize = True
        Me.lbReferenceValues.Location = New System.Drawing.Point(3, 26)
        Me.lbReferenceValues.Name = "lbReferenceValues"
        Me.lbReferenceValues.Size = New System.Drawing.Size(109, 26)
        Me.lbReferenceValues.TabIndex = 2
        Me.lbReferenceValues.Text = "Reference Values"
        Me.lbReferenceValues.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbInputNewC
        '
        Me.lbInputNewC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbInputNewC.AutoSize = True
        Me.lbInputNewC.Location = New System.Drawing.Point(3, 156)
        Me.lbInputNewC.Name = "lbInputNewC"
        Me.lbInputNewC.Size = New System.Drawing.Size(109, 26)
        Me.lbInputNewC.TabIndex = 3
        Me.lbInputNewC.Text = "Ref. Value C"
        Me.lbInputNewC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbInputNewL
        '
        Me.lbInputNewL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbInputNewL.AutoSize = True
        Me.lbInputNewL.Location = New System.Drawing.Point(3, 130)
        Me.lbInputNewL.Name = "lbInputNewL"
        Me.lbInputNewL.Size = New System.Drawing.Size(109, 26)
        Me.lbInputNewL.TabIndex = 4
        Me.lbInputNewL.Text = "Ref. Value L"
        Me.lbInputNewL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbInputNewR
        '
        Me.lbInputNewR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbInputNewR.AutoSize = True
        Me.lbInputNewR.Location = New System.Drawing.Point(3, 104)
        Me.lbInputNewR.Name = "lbInputNewR"
        Me.lbInputNewR.Size = New System.Drawing.Size(109, 26)
        Me.lbInputNewR.TabIndex = 5
        Me.lbInputNewR.Text = "Ref. Value R"
        Me.lbInputNewR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCurrentValue
        '
        Me.lbCurrentValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbCurrentValue.AutoSize = True
        Me.lbCurrentValue.Location = New System.Drawing.Point(118, 29)
        Me.lbCurrentValue.Margin = New System.Windows.Forms.Padding(3)
        Me.lbCurrentValue.Name = "lbCurrentValue"
        Me.lbCurrentValue.Size = New System.Drawing.Size(109, 20)
        Me.lbCurrentValue.TabIndex = 7
        Me.lbCurrentValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCurrentLValue
        '
        Me.lbCurrentLValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbCurrentLValue.AutoSize = True
        Me.lbCurrentLValue.Location = New System.Drawing.Point(118, 55)
        Me.lbCurrentLValue.Margin = New System.Windows.Forms.Padding(3)
        Me.lbCurrentLValue.Name = "lbCurrentLValue"
        Me.lbCurrentLValue.Size = New System.Drawing.Size(109, 20)
        Me.lbCurrentLValue.TabIndex = 8
        Me.lbCurrentLValue.Text = "L=xxxx.xx uH"
        Me.lbCurrentLValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCurrentLValue.Visible = False
        '
        'lbCurrentCValue
        '
        Me.lbCurrentCValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbCurrentCValue.AutoSize = True
        Me.lbCurrentCValue.Location = New System.Drawing.Point(118, 81)
        Me.lbCurrentCValue.Margin = New System.Windows.Forms.Padding(3)
        Me.lbCurrentCValue.Name = "lbCurrentCValue"
        Me.lbCurrentCValue.Size = New System.Drawing.Size(109, 20)
        Me.lbCurrentCValue.TabIndex = 9
        Me.lbCurrentCValue.Text = "C=xxxx.xx uF"
        Me.lbCurrentCValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCurrentCValue.Visible = False
        '
        'txbInputR
        '
        Me.txbInputR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbInputR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbInputR.Location = New System.Drawing.Point(118, 107)
        Me.txbInputR.Multiline = True
        Me.txbInputR.Name = "txbInputR"
        Me.txbInputR.Size = New System.Drawing.Size(109, 20)
        Me.txbInputR.TabIndex = 10
        '
        'txbInputL
        '
        Me.txbInputL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbInputL.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbInputL.Location = New System.Drawing.Point(118, 133)
        Me.txbInputL.Multiline = True
        Me.txbInputL.Name = "txbInputL"
        Me.txbInputL.Size = New System.Drawing.Size(109, 20)
        Me.txbInputL.TabIndex = 11
        '
        'txbInputC
        '
        Me.txbInputC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbInputC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbInputC.Location = New System.Drawing.Point(118, 159)
        Me.txbInputC.Multiline = True
        Me.txbInputC.Name = "txbInputC"
        Me.txbInputC.Size = New System.Drawing.Size(109, 20)
        Me.txbInputC.TabIndex = 12
        '
        'txbNewValue
        '
        Me.txbNewValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbNewValue.Enabled = False
        Me.txbNewValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbNewValue.Location = New System.Drawing.Point(118, 185)
        Me.txbNewValue.Multiline = True
        Me.txbNewValue.Name = "txbNewValue"
        Me.txbNewValue.Size = New System.Drawing.Size(109, 27)
        Me.txbNewValue.TabIndex = 13
        '
        'btSaveInputR
        '
        Me.btSaveInputR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSaveInputR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveInputR.Location = New System.Drawing.Point(307, 105)
        Me.btSaveInputR.Margin = New System.Windows.Forms.Padding(1)
        Me.btSaveInputR.Name = "btSaveInputR"
        Me.btSaveInputR.Size = New System.Drawing.Size(76, 24)
        Me.btSaveInputR.TabIndex = 26
        Me.btSaveInputR.Text = "Save"
        Me.btSaveInputR.UseVisualStyleBackColor = True
        '
        'btSaveInputL
        '
        Me.btSaveInputL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSaveInputL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveInputL.Location = New System.Drawing.Point(307, 131)
        Me.btSaveInputL.Margin = New System.Windows.Forms.Padding(1)
        Me.btSaveInputL.Name = "btSaveInputL"
        Me.btSaveInputL.Size = New System.Drawing.Size(76, 24)
        Me.btSaveInputL.TabIndex = 27
        Me.btSaveInputL.Text = "Save"
        Me.btSaveInputL.UseVisualStyleBackColor = True
        '
        'btSaveInputC
        '
        Me.btSaveInputC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSaveInputC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveInputC.Location = New System.Drawing.Point(307, 157)
        Me.btSaveInputC.Margin = New System.Windows.Forms.Padding(1)
        Me.btSaveInputC.Name = "btSaveInputC"
        Me.btSaveInputC.Size = New System.Drawing.Size(76, 24)
        Me.btSaveInputC.TabIndex = 28
        Me.btSaveInputC.Text = "Save"
        Me.btSaveInputC.UseVisualStyleBackColor = True
        '
        'btSaveNewValue
        '
        Me.btSaveNewValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSaveNewValue.Enabled = False
        Me.btSaveNewValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveNewValue.Location = New System.Drawing.Point(307, 183)
        Me.btSaveNewValue.Margin = New System.Windows.Forms.Padding(1)
        Me.btSaveNewValue.Name = "btSaveNewValue"
        Me.btSaveNewValue.Size = New System.Drawing.Size(76, 31)
        Me.btSaveNewValue.TabIndex = 29
        Me.btSaveNewValue.Text = "Save"
        Me.btSaveNewValue.UseVisualStyleBackColor = True
        '
        'btStartNewValue
        '
        Me.btStartNewValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btStartNewValue.Enabled = False
        Me.btStartNewValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btStartNewValue.Location = New System.Drawing.Point(231, 183)
        Me.btStartNewValue.Margin = New System.Windows.Forms.Padding(1)
        Me.btStartNewValue.Name = "btStartNewValue"
        Me.btStartNewValue.Size = New System.Drawing.Size(74, 31)
        Me.btStartNewValue.TabIndex = 30
        Me.btStartNewValue.Text = "Start"
        Me.btStartNewValue.UseVisualStyleBackColor = True
        '
        'lbSortSetup
        '
        Me.lbSortSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbSortSetup.AutoSize = True
        Me.lbSortSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSortSetup.Location = New System.Drawing.Point(3, 302)
        Me.lbSortSetup.Name = "lbSortSetup"
        Me.lbSortSetup.Size = New System.Drawing.Size(384, 27)
        Me.lbSortSetup.TabIndex = 5
        Me.lbSortSetup.Text = "Sorting Setup"
        Me.lbSortSetup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMeasureSetup
        '
        Me.lbMeasureSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMeasureSetup.AutoSize = True
        Me.lbMeasureSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMeasureSetup.Location = New System.Drawing.Point(3, 0)
        Me.lbMeasureSetup.Name = "lbMeasureSetup"
        Me.lbMeasureSetup.Size = New System.Drawing.Size(384, 27)
        Me.lbMeasureSetup.TabIndex = 4
        Me.lbMeasureSetup.Text = "Measurement Setup"
        Me.lbMeasureSetup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlyMeasureSetup
        '
        Me.tlyMeasureSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyMeasureSetup.ColumnCount = 3
        Me.tlyMeasureSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlyMeasureSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlyMeasureSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlyMeasureSetup.Controls.Add(Me.lbCircuit, 0, 9)
        Me.tlyMeasureSetup.Controls.Add(Me.btAutoSet, 1, 0)
        Me.tlyMeasureSetup.Controls.Add(Me.cbPhaseAngle, 1, 7)
        Me.tlyMeasureSetup.Controls.Add(Me.lbPhaseAngle, 0, 7)
        Me.tlyMeasureSetup.Controls.Add(Me.lbContinuityThreshold, 0, 8)
        Me.tlyMeasureSetup.Controls.Add(Me.cbContinuityThreshold, 1, 8)
        Me.tlyMeasureSetup.Controls.Add(Me.lbTestV, 0, 6)
        Me.tlyMeasureSetup.Controls.Add(Me.lbTestFreq, 0, 5)
        Me.tlyMeasureSetup.Controls.Add(Me.lbSecondarySetting, 0, 4)
        Me.tlyMeasureSetup.Controls.Add(Me.lbPrimarySetting, 0, 3)
        Me.tlyMeasureSetup.Controls.Add(Me.lbMeasurementType, 0, 2)
        Me.tlyMeasureSetup.Controls.Add(Me.cbVoltage, 1, 6)
        Me.tlyMeasureSetup.Controls.Add(Me.cbFreq, 1, 5)
        Me.tlyMeasureSetup.Controls.Add(Me.cbSecondary, 1, 4)
        Me.tlyMeasureSetup.Controls.Add(Me.cbPrimary, 1, 3)
        Me.tlyMeasureSetup.Controls.Add(Me.cbMeasurementType, 1, 2)
        Me.tlyMeasureSetup.Controls.Add(Me.lbCompDesignator, 0, 1)
        Me.tlyMeasureSetup.Controls.Add(Me.txbCompDesignator, 1, 1)
        Me.tlyMeasureSetup.Controls.Add(Me.cbCircuit, 1, 9)
        Me.tlyMeasureSetup.Controls.Add(Me.btStartStopRecording, 2, 2)
        Me.tlyMeasureSetup.Location = New System.Drawing.Point(3, 30)
        Me.tlyMeasureSetup.Name = "tlyMeasureSetup"
        Me.tlyMeasureSetup.RowCount = 10
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlyMeasureSetup.Size = New System.Drawing.Size(384, 269)
        Me.tlyMeasureSetup.TabIndex = 6
        '
        'lbCircuit
        '
        Me.lbCircuit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbCircuit.AutoSize = True
        Me.lbCircuit.Location = New System.Drawing.Point(3, 234)
        Me.lbCircuit.Name = "lbCircuit"
        Me.lbCircuit.Size = New System.Drawing.Size(109, 35)
        Me.lbCircuit.TabIndex = 39
        Me.lbCircuit.Text = "Circuit Mode"
        Me.lbCircuit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btAutoSet
        '
        Me.btAutoSet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btAutoSet.Location = New System.Drawing.Point(118, 0)
        Me.btAutoSet.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btAutoSet.Name = "btAutoSet"
        Me.btAutoSet.Size = New System.Drawing.Size(109, 26)
        Me.btAutoSet.TabIndex = 25
        Me.btAutoSet.Text = "Autoset"
        Me.btAutoSet.UseVisualStyleBackColor = True
        '
        'cbPhaseAngle
        '
        Me.cbPhaseAngle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbPhaseAngle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPhaseAngle.FormattingEnabled = True
        Me.cbPhaseAngle.Items.AddRange(New Object() {"Auto", "5°", "10°", "15°", "20°", "30°", "45°"})
        Me.cbPhaseAngle.Location = New System.Drawing.Point(118, 185)
        Me.cbPhaseAngle.Name = "cbPhaseAngle"
        Me.cbPhaseAngle.Size = New System.Drawing.Size(109, 24)
        Me.cbPhaseAngle.TabIndex = 34
        '
        'lbContinuityThreshold
        '
        Me.lbContinuityThreshold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbContinuityThreshold.AutoSize = True
        Me.lbContinuityThreshold.Location = New System.Drawing.Point(3, 208)
        Me.lbContinuityThreshold.Name = "lbContinuityThreshold"
        Me.lbContinuityThreshold.Size = New System.Drawing.Size(109, 26)
        Me.lbContinuityThreshold.TabIndex = 31
        Me.lbContinuityThreshold.Text = "Continuity Thr."
        Me.lbContinuityThreshold.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbContinuityThreshold
        '
        Me.cbContinuityThreshold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbContinuityThreshold.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbContinuityThreshold.FormattingEnabled = True
        Me.cbContinuityThreshold.Items.AddRange(New Object() {"0.1 Ω", "0.5 Ω", "1 Ω", "10 Ω", "100 Ω", "1K Ω"})
        Me.cbContinuityThreshold.Location = New System.Drawing.Point(118, 211)
        Me.cbContinuityThreshold.Name = "cbContinuityThreshold"
        Me.cbContinuityThreshold.Size = New System.Drawing.Size(109, 24)
        Me.cbContinuityThreshold.TabIndex = 33
        '
        'lbTestV
        '
        Me.lbTestV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbTestV.AutoSize = True
        Me.lbTestV.Location = New System.Drawing.Point(3, 156)
        Me.lbTestV.Name = "lbTestV"
        Me.lbTestV.Size = New System.Drawing.Size(109, 26)
        Me.lbTestV.TabIndex = 30
        Me.lbTestV.Text = "Test Voltage"
        Me.lbTestV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTestFreq
        '
        Me.lbTestFreq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbTestFreq.AutoSize = True
        Me.lbTestFreq.Location = New System.Drawing.Point(3, 130)
        Me.lbTestFreq.Name = "lbTestFreq"
        Me.lbTestFreq.Size = New System.Drawing.Size(109, 26)
        Me.lbTestFreq.TabIndex = 29
        Me.lbTestFreq.Text = "Test Frequency"
        Me.lbTestFreq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbSecondarySetting
        '
        Me.lbSecondarySetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbSecondarySetting.AutoSize = True
        Me.lbSecondarySetting.Location = New System.Drawing.Point(3, 104)
        Me.lbSecondarySetting.Name = "lbSecondarySetting"
        Me.lbSecondarySetting.Size = New System.Drawing.Size(109, 26)
        Me.lbSecondarySetting.TabIndex = 28
        Me.lbSecondarySetting.Text = "Sec. Setting"
        Me.lbSecondarySetting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPrimarySetting
        '
        Me.lbPrimarySetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbPrimarySetting.AutoSize = True
        Me.lbPrimarySetting.Location = New System.Drawing.Point(3, 78)
        Me.lbPrimarySetting.Name = "lbPrimarySetting"
        Me.lbPrimarySetting.Size = New System.Drawing.Size(109, 26)
        Me.lbPrimarySetting.TabIndex = 27
        Me.lbPrimarySetting.Text = "Primary Setting"
        Me.lbPrimarySetting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMeasurementType
        '
        Me.lbMeasurementType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMeasurementType.AutoSize = True
        Me.lbMeasurementType.Location = New System.Drawing.Point(3, 52)
        Me.lbMeasurementType.Name = "lbMeasurementType"
        Me.lbMeasurementType.Size = New System.Drawing.Size(109, 26)
        Me.lbMeasurementType.TabIndex = 26
        Me.lbMeasurementType.Text = "Measurement Type"
        Me.lbMeasurementType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbVoltage
        '
        Me.cbVoltage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbVoltage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVoltage.FormattingEnabled = True
        Me.cbVoltage.Items.AddRange(New Object() {"1.0Vrms", "0.5Vrms", "0.2Vrms"})
        Me.cbVoltage.Location = New System.Drawing.Point(118, 159)
        Me.cbVoltage.Name = "cbVoltage"
        Me.cbVoltage.Size = New System.Drawing.Size(109, 24)
        Me.cbVoltage.TabIndex = 34
        '
        'cbFreq
        '
        Me.cbFreq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFreq.FormattingEnabled = True
        Me.cbFreq.Items.AddRange(New Object() {"Auto", "100Hz", "120Hz", "1KHz", "10KHz", "100KHz"})
        Me.cbFreq.Location = New System.Drawing.Point(118, 133)
        Me.cbFreq.Name = "cbFreq"
        Me.cbFreq.Size = New System.Drawing.Size(109, 24)
        Me.cbFreq.TabIndex = 35
        '
        'cbSecondary
        '
        Me.cbSecondary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbSecondary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSecondary.FormattingEnabled = True
        Me.cbSecondary.Items.AddRange(New Object() {"Rs/Rp", "D/Q/θ"})
        Me.cbSecondary.Location = New System.Drawing.Point(118, 107)
        Me.cbSecondary.Name = "cbSecondary"
        Me.cbSecondary.Size = New System.Drawing.Size(109, 24)
        Me.cbSecondary.TabIndex = 34
        '
        'cbPrimary
        '
        Me.cbPrimary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbPrimary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrimary.FormattingEnabled = True
        Me.cbPrimary.Items.AddRange(New Object() {"Auto", "R", "L", "C", "Z"})
        Me.cbPrimary.Location = New System.Drawing.Point(118, 81)
        Me.cbPrimary.Name = "cbPrimary"
        Me.cbPrimary.Size = New System.Drawing.Size(109, 24)
        Me.cbPrimary.TabIndex = 33
        '
        'cbMeasurementType
        '
        Me.cbMeasurementType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMeasurementType.DisplayMember = "0"
        Me.cbMeasurementType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMeasurementType.FormattingEnabled = True
        Me.cbMeasurementType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbMeasurementType.Items.AddRange(New Object() {"LCRZ", "ESR", "DCR", "Diode", "Sorting", "Recording", "Continuity"})
        Me.cbMeasurementType.Location = New System.Drawing.Point(118, 55)
        Me.cbMeasurementType.Name = "cbMeasurementType"
        Me.cbMeasurementType.Size = New System.Drawing.Size(109, 24)
        Me.cbMeasurementType.TabIndex = 32
        Me.cbMeasurementType.ValueMember = "0"
        '
        'lbCompDesignator
        '
        Me.lbCompDesignator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbCompDesignator.AutoSize = True
        Me.lbCompDesignator.Location = New System.Drawing.Point(3, 26)
        Me.lbCompDesignator.Name = "lbCompDesignator"
        Me.lbCompDesignator.Size = New System.Drawing.Size(109, 26)
        Me.lbCompDesignator.TabIndex = 36
        Me.lbCompDesignator.Text = "Component Designator"
        Me.lbCompDesignator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbCompDesignator.Visible = False
        '
        'txbCompDesignator
        '
        Me.txbCompDesignator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbCompDesignator.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbCompDesignator.Location = New System.Drawing.Point(118, 29)
        Me.txbCompDesignator.Multiline = True
        Me.txbCompDesignator.Name = "txbCompDesignator"
        Me.txbCompDesignator.Size = New System.Drawing.Size(109, 20)
        Me.txbCompDesignator.TabIndex = 37
        Me.txbCompDesignator.Visible = False
        '
        'cbCircuit
        '
        Me.cbCircuit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbCircuit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCircuit.FormattingEnabled = True
        Me.cbCircuit.Items.AddRange(New Object() {"Auto", "Series", "Parallel"})
        Me.cbCircuit.Location = New System.Drawing.Point(118, 237)
        Me.cbCircuit.Name = "cbCircuit"
        Me.cbCircuit.Size = New System.Drawing.Size(109, 24)
        Me.cbCircuit.TabIndex = 40
        '
        'btStartStopRecording
        '
        Me.btStartStopRecording.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btStartStopRecording.Location = New System.Drawing.Point(233, 52)
        Me.btStartStopRecording.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btStartStopRecording.Name = "btStartStopRecording"
        Me.btStartStopRecording.Size = New System.Drawing.Size(148, 26)
        Me.btStartStopRecording.TabIndex = 41
        Me.btStartStopRecording.Text = "Start Recording"
        Me.btStartStopRecording.UseVisualStyleBackColor = True
        '
        'tabPageSystem
        '
        Me.tabPageSystem.Controls.Add(Me.tlySystem)
        Me.tabPageSystem.Location = New System.Drawing.Point(4, 25)
        Me.tabPageSystem.Name = "tabPageSystem"
        Me.tabPageSystem.Size = New System.Drawing.Size(386, 551)
        Me.tabPageSystem.TabIndex = 2
        Me.tabPageSystem.Text = "System"
        Me.tabPageSystem.UseVisualStyleBackColor = True
        '
        'tlySystem
        '
        Me.tlySystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlySystem.ColumnCount = 1
        Me.tlySystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlySystem.Controls.Add(Me.tlySystemSetup, 0, 0)
        Me.tlySystem.Controls.Add(Me.tlyDeviceInfo, 0, 1)
        Me.tlySystem.Controls.Add(Me.tlySelfCalibration, 0, 2)
        Me.tlySystem.Controls.Add(Me.tlyOthers, 0, 3)
        Me.tlySystem.Location = New System.Drawing.Point(3, 3)
        Me.tlySystem.Margin = New System.Windows.Forms.Padding(0)
        Me.tlySystem.Name = "tlySystem"
        Me.tlySystem.RowCount = 4
        Me.tlySystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlySystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlySystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlySystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlySystem.Size = New System.Drawing.Size(383, 561)
        Me.tlySystem.TabIndex = 0
        '
        'tlySystemSetup
        '
        Me.tlySystemSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlySystemSetup.ColumnCount = 3
        Me.tlySystemSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlySystemSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlySystemSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlySystemSetup.Controls.Add(Me.lbMeasureSpeed, 0, 6)
        Me.tlySystemSetup.Controls.Add(Me.cbSound, 1, 4)
        Me.tlySystemSetup.Controls.Add(Me.cbContrast, 1, 3)
        Me.tlySystemSetup.Controls.Add(Me.lbSystemSetup, 0, 0)
        Me.tlySystemSetup.Controls.Add(Me.LabelDisplay, 0, 2)
        Me.tlySystemSetup.Controls.Add(Me.LabelTimeout, 0, 5)
        Me.tlySystemSetup.Controls.Add(Me.LabelSound, 0, 4)
        Me.tlySystemSetup.Controls.Add(Me.lbContrast, 0, 3)
        Me.tlySystemSetup.Controls.Add(Me.cbTimeout, 1, 5)
        Me.tlySystemSetup.Controls.Add(Me.cbDisplayMode, 1, 2)
        Me.tlySystemSetup.Controls.Add(Me.cbSpeed, 1, 6)
        Me.tlySystemSetup.Controls.Add(Me.btSystemAutoset, 2, 0)
        Me.tlySystemSetup.Controls.Add(Me.btDisplayOnOff, 2, 2)
        Me.tlySystemSetup.Controls.Add(Me.btTestDisp, 2, 3)
        Me.tlySystemSetup.Location = New System.Drawing.Point(3, 3)
        Me.tlySystemSetup.Name = "tlySystemSetup"
        Me.tlySystemSetup.RowCount = 7
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.0!))
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.0!))
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.0!))
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.0!))
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.0!))
        Me.tlySystemSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.0!))
        Me.tlySystemSetup.Size = New System.Drawing.Size(377, 190)
        Me.tlySystemSetup.TabIndex = 0
        '
        'lbMeasureSpeed
        '
        Me.lbMeasureSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbMeasureSpeed.AutoSize = True
        Me.lbMeasureSpeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMeasureSpeed.Location = New System.Drawing.Point(3, 160)
        Me.lbMeasureSpeed.Name = "lbMeasureSpeed"
        Me.lbMeasureSpeed.Size = New System.Drawing.Size(85, 30)
        Me.lbMeasureSpeed.TabIndex = 30
        Me.lbMeasureSpeed.Text = "Test Speed (sec)"
        Me.lbMeasureSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbSound
        '
        Me.cbSound.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSound.DisplayMember = "30 Seconds"
        Me.cbSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSound.FormattingEnabled = True
        Me.cbSound.Items.AddRange(New Object() {"Off", "On"})
        Me.cbSound.Location = New System.Drawing.Point(113, 109)
        Me.cbSound.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSound.Name = "cbSound"
        Me.cbSound.Size = New System.Drawing.Size(113, 24)
        Me.cbSound.TabIndex = 29
        '
        'cbContrast
        '
        Me.cbContrast.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbContrast.DisplayMember = "30 Seconds"
        Me.cbContrast.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbContrast.FormattingEnabled = True
        Me.cbContrast.Items.AddRange(New Object() {"20%", "30%", "40%", "50%", "60%", "70%", "80%", "90%", "100%"})
        Me.cbContrast.Location = New System.Drawing.Point(113, 83)
        Me.cbContrast.Margin = New System.Windows.Forms.Padding(0)
        Me.cbContrast.Name = "cbContrast"
        Me.cbContrast.Size = New System.Drawing.Size(113, 24)
        Me.cbContrast.TabIndex = 29
        '
        'lbSystemSetup
        '
        Me.lbSystemSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbSystemSetup.AutoSize = True
        Me.lbSystemSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSystemSetup.Location = New System.Drawing.Point(3, 0)
        Me.lbSystemSetup.Name = "lbSystemSetup"
        Me.lbSystemSetup.Size = New System.Drawing.Size(107, 30)
        Me.lbSystemSetup.TabIndex = 5
        Me.lbSystemSetup.Text = "System Setup"
        '
        'lbContrast
        '
        Me.lbContrast.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbContrast.AutoSize = True
        Me.lbContrast.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbContrast.Location = New System.Drawing.Point(3, 82)
        Me.lbContrast.Name = "lbContrast"
        Me.lbContrast.Size = New System.Drawing.Size(107, 26)
        Me.lbContrast.TabIndex = 17
        Me.lbContrast.Text = "Contrast"
        '
        'cbTimeout
        '
        Me.cbTimeout.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTimeout.DisplayMember = "30 Seconds"
        Me.cbTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimeout.FormattingEnabled = True
        Me.cbTimeout.Items.AddRange(New Object() {"30 Seconds", "1 Minute", "2 Minutes", "4 Minutes"})
        Me.cbTimeout.Location = New System.Drawing.Point(113, 135)
        Me.cbTimeout.Margin = New System.Windows.Forms.Padding(0)
        Me.cbTimeout.Name = "cbTimeout"
        Me.cbTimeout.Size = New System.Drawing.Size(113, 24)
        Me.cbTimeout.TabIndex = 27
        '
        'cbDisplayMode
        '
        Me.cbDisplayMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDisplayMode.DisplayMember = "30 Seconds"
        Me.cbDisplayMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDisplayMode.FormattingEnabled = True
        Me.cbDisplayMode.Items.AddRange(New Object() {"Right Hand", "Left Hand"})
        Me.cbDisplayMode.Location = New System.Drawing.Point(113, 57)
        Me.cbDisplayMode.Margin = New System.Windows.Forms.Padding(0)
        Me.cbDisplayMode.Name = "cbDisplayMode"
        Me.cbDisplayMode.Size = New System.Drawing.Size(113, 24)
        Me.cbDisplayMode.TabIndex = 28
        '
        'cbSpeed
        '
        Me.cbSpeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSpeed.FormattingEnabled = True
        Me.cbSpeed.Items.AddRange(New Object() {"0.5 Second", "1.0 Second", "2.0 Second"})
        Me.cbSpeed.Location = New System.Drawing.Point(113, 163)
        Me.cbSpeed.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSpeed.Name = "cbSpeed"
        Me.cbSpeed.Size = New System.Drawing.Size(113, 24)
        Me.cbSpeed.TabIndex = 34
        '
        'btSystemAutoset
        '
        Me.btSystemAutoset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSystemAutoset.Location = New System.Drawing.Point(226, 0)
        Me.btSystemAutoset.Margin = New System.Windows.Forms.Padding(0)
        Me.btSystemAutoset.Name = "btSystemAutoset"
        Me.btSystemAutoset.Size = New System.Drawing.Size(151, 30)
        Me.btSystemAutoset.TabIndex = 26
        Me.btSystemAutoset.Text = "System Autoset"
        Me.btSystemAutoset.UseVisualStyleBackColor = True
        '
        'btDisplayOnOff
        '
        Me.btDisplayOnOff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btDisplayOnOff.Location = New System.Drawing.Point(226, 56)
        Me.btDisplayOnOff.Margin = New System.Windows.Forms.Padding(0)
        Me.btDisplayOnOff.Name = "btDisplayOnOff"
        Me.btDisplayOnOff.Size = New System.Drawing.Size(151, 26)
        Me.btDisplayOnOff.TabIndex = 35
        Me.btDisplayOnOff.Text = "Turn Display Off"
        Me.btDisplayOnOff.UseVisualStyleBackColor = True
        '
        'btTestDisp
        '
        Me.btTestDisp.Enabled = False
        Me.btTestDisp.Location = New System.Drawing.Point(229, 85)
        Me.btTestDisp.Name = "btTestDisp"
        Me.btTestDisp.Size = New System.Drawing.Size(145, 20)
        Me.btTestDisp.TabIndex = 36
        Me.btTestDisp.Text = "btTestDisp"
        Me.btTestDisp.UseVisualStyleBackColor = True
        Me.btTestDisp.Visible = False
        '
        'tlyDeviceInfo
        '
        Me.tlyDeviceInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyDeviceInfo.ColumnCount = 1
        Me.tlyDeviceInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlyDeviceInfo.Controls.Add(Me.lbDeviceModel, 0, 3)
        Me.tlyDeviceInfo.Controls.Add(Me.lbDeviceInfo, 0, 0)
        Me.tlyDeviceInfo.Controls.Add(Me.lbHardwareV, 0, 1)
        Me.tlyDeviceInfo.Controls.Add(Me.lbSoftwareV, 0, 2)
        Me.tlyDeviceInfo.Location = New System.Drawing.Point(3, 199)
        Me.tlyDeviceInfo.Name = "tlyDeviceInfo"
        Me.tlyDeviceInfo.RowCount = 4
        Me.tlyDeviceInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlyDeviceInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlyDeviceInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlyDeviceInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlyDeviceInfo.Size = New System.Drawing.Size(377, 78)
        Me.tlyDeviceInfo.TabIndex = 1
        '
        'lbDeviceModel
        '
        Me.lbDeviceModel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbDeviceModel.AutoSize = True
        Me.lbDeviceModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDeviceModel.Location = New System.Drawing.Point(3, 57)
        Me.lbDeviceModel.Name = "lbDeviceModel"
        Me.lbDeviceModel.Size = New System.Drawing.Size(371, 21)
        Me.lbDeviceModel.TabIndex = 4
        Me.lbDeviceModel.Text = "Device Model:"
        Me.lbDeviceModel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDeviceInfo
        '
        Me.lbDeviceInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbDeviceInfo.AutoSize = True
        Me.lbDeviceInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDeviceInfo.Location = New System.Drawing.Point(3, 0)
        Me.lbDeviceInfo.Name = "lbDeviceInfo"
        Me.lbDeviceInfo.Size = New System.Drawing.Size(371, 19)
        Me.lbDeviceInfo.TabIndex = 0
        Me.lbDeviceInfo.Text = "Device Infomation"
        Me.lbDeviceInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbHardwareV
        '
        Me.lbHardwareV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbHardwareV.AutoSize = True
        Me.lbHardwareV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHardwareV.Location = New System.Drawing.Point(3, 19)
        Me.lbHardwareV.Name = "lbHardwareV"
        Me.lbHardwareV.Size = New System.Drawing.Size(371, 19)
        Me.lbHardwareV.TabIndex = 2
        Me.lbHardwareV.Text = "Hardware Version:"
        Me.lbHardwareV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbSoftwareV
        '
        Me.lbSoftwareV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbSoftwareV.AutoSize = True
        Me.lbSoftwareV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSoftwareV.Location = New System.Drawing.Point(3, 38)
        Me.lbSoftwareV.Name = "lbSoftwareV"
        Me.lbSoftwareV.Size = New System.Drawing.Size(371, 19)
        Me.lbSoftwareV.TabIndex = 3
        Me.lbSoftwareV.Text = "Software Version:"
        Me.lbSoftwareV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlySelfCalibration
        '
        Me.tlySelfCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlySelfCalibration.ColumnCount = 3
        Me.tlySelfCalibration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlySelfCalibration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.814323!))
        Me.tlySelfCalibration.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.3183!))
        Me.tlySelfCalibration.Controls.Add(Me.lbSelfCalibration, 0, 0)
        Me.tlySelfCalibration.Controls.Add(Me.LabelShortCalibration, 0, 2)
        Me.tlySelfCalibration.Controls.Add(Me.LabelOpenCalibration, 0, 1)
        Me.tlySelfCalibration.Controls.Add(Me.btOpenCalibration, 2, 1)
        Me.tlySelfCalibration.Controls.Add(Me.btShortCalibration, 2, 2)
        Me.tlySelfCalibration.Location = New System.Drawing.Point(3, 283)
        Me.tlySelfCalibration.Name = "tlySelfCalibration"
        Me.tlySelfCalibration.RowCount = 3
        Me.tlySelfCalibration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.tlySelfCalibration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlySelfCalibration.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlySelfCalibration.Size = New System.Drawing.Size(377, 78)
        Me.tlySelfCalibration.TabIndex = 2
        '
        'lbSelfCalibration
        '
        Me.lbSelfCalibration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbSelfCalibration.AutoSize = True
        Me.lbSelfCalibration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSelfCalibration.Location = New System.Drawing.Point(3, 0)
        Me.lbSelfCalibration.Name = "lbSelfCalibration"
        Me.lbSelfCalibration.Size = New System.Drawing.Size(182, 26)
        Me.lbSelfCalibration.TabIndex = 6
        Me.lbSelfCalibration.Text = "Self Calibration"
        '
        'tlyOthers
        '
        Me.tlyOthers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyOthers.ColumnCount = 1
        Me.tlyOthers.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlyOthers.Controls.Add(Me.lbGUI, 0, 1)
        Me.tlyOthers.Controls.Add(Me.lbGUIVersion, 0, 2)
        Me.tlyOthers.Controls.Add(Me.lbInfo, 0, 0)
        Me.tlyOthers.Location = New System.Drawing.Point(3, 367)
        Me.tlyOthers.Name = "tlyOthers"
        Me.tlyOthers.RowCount = 5
        Me.tlyOthers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlyOthers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlyOthers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.6!))
        Me.tlyOthers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.8!))
        Me.tlyOthers.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlyOthers.Size = New System.Drawing.Size(377, 191)
        Me.tlyOthers.TabIndex = 3
        '
        'lbGUI
        '
        Me.lbGUI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbGUI.AutoSize = True
        Me.lbGUI.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGUI.Location = New System.Drawing.Point(3, 57)
        Me.lbGUI.Name = "lbGUI"
        Me.lbGUI.Size = New System.Drawing.Size(371, 31)
        Me.lbGUI.TabIndex = 7
        Me.lbGUI.Text = "GUI"
        '
        'lbGUIVersion
        '
        Me.lbGUIVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbGUIVersion.AutoSize = True
        Me.lbGUIVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGUIVersion.Location = New System.Drawing.Point(3, 88)
        Me.lbGUIVersion.Name = "lbGUIVersion"
        Me.lbGUIVersion.Size = New System.Drawing.Size(371, 31)
        Me.lbGUIVersion.TabIndex = 8
        Me.lbGUIVersion.Text = "GUI version: 0.0.31"
        Me.lbGUIVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbInfo
        '
        Me.lbInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbInfo.AutoSize = True
        Me.lbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfo.Location = New System.Drawing.Point(3, 0)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(371, 57)
        Me.lbInfo.TabIndex = 20
        Me.lbInfo.Text = "Please keep the tips open during open calibration. Please keep the tips closed fir" &
    "mly during short calibration."
        '
        'tabPageMultipleID
        '
        Me.tabPageMultipleID.Controls.Add(Me.tlyMIConfig)
        Me.tabPageMultipleID.Location = New System.Drawing.Point(4, 25)
        Me.tabPageMultipleID.Name = "tabPageMultipleID"
        Me.tabPageMultipleID.Size = New System.Drawing.Size(386, 551)
        Me.tabPageMultipleID.TabIndex = 3
        Me.tabPageMultipleID.Text = "MultipleID"
        Me.tabPageMultipleID.UseVisualStyleBackColor = True
        '
        'tlyMIConfig
        '
        Me.tlyMIConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyMIConfig.BackColor = System.Drawing.Color.Transparent
        Me.tlyMIConfig.ColumnCount = 1
        Me.tlyMIConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlyMIConfig.Controls.Add(Me.lbMIMeasureSetup, 0, 0)
        Me.tlyMIConfig.Controls.Add(Me.btTestAllComponents, 0, 2)
        Me.tlyMIConfig.Controls.Add(Me.btTestSelectedComp, 0, 3)
        Me.tlyMIConfig.Controls.Add(Me.TableLayoutPanel1, 0, 4)
        Me.tlyMIConfig.Controls.Add(Me.tlyMIMeasureSetup, 0, 1)
        Me.tlyMIConfig.Controls.Add(Me.lbStatus, 0, 5)
        Me.tlyMIConfig.Enabled = False
        Me.tlyMIConfig.Location = New System.Drawing.Point(0, 0)
        Me.tlyMIConfig.Margin = New System.Windows.Forms.Padding(0)
        Me.tlyMIConfig.Name = "tlyMIConfig"
        Me.tlyMIConfig.RowCount = 6
        Me.tlyMIConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 4.728045!))
        Me.tlyMIConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 61.33018!))
        Me.tlyMIConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.666273!))
        Me.tlyMIConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.666273!))
        Me.tlyMIConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.203077!))
        Me.tlyMIConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.203077!))
        Me.tlyMIConfig.Size = New System.Drawing.Size(386, 546)
        Me.tlyMIConfig.TabIndex = 2
        '
        'lbMIMeasureSetup
        '
        Me.lbMIMeasureSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMIMeasureSetup.AutoSize = True
        Me.lbMIMeasureSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMIMeasureSetup.Location = New System.Drawing.Point(3, 0)
        Me.lbMIMeasureSetup.Name = "lbMIMeasureSetup"
        Me.lbMIMeasureSetup.Size = New System.Drawing.Size(380, 27)
        Me.lbMIMeasureSetup.TabIndex = 21
        Me.lbMIMeasureSetup.Text = "Multiple Identification  Setup"
        '
        'btTestAllComponents
        '
        Me.btTestAllComponents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btTestAllComponents.Location = New System.Drawing.Point(0, 384)
        Me.btTestAllComponents.Margin = New System.Windows.Forms.Padding(0)
        Me.btTestAllComponents.Name = "btTestAllComponents"
        Me.btTestAllComponents.Size = New System.Drawing.Size(386, 44)
        Me.btTestAllComponents.TabIndex = 43
        Me.btTestAllComponents.Text = "Test All Components"
        Me.btTestAllComponents.UseVisualStyleBackColor = True
        '
        'btTestSelectedComp
        '
        Me.btTestSelectedComp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btTestSelectedComp.Location = New System.Drawing.Point(0, 428)
        Me.btTestSelectedComp.Margin = New System.Windows.Forms.Padding(0)
        Me.btTestSelectedComp.Name = "btTestSelectedComp"
        Me.btTestSelectedComp.Size = New System.Drawing.Size(386, 44)
        Me.btTestSelectedComp.TabIndex = 47
        Me.btTestSelectedComp.Text = "Test Selected Component"
        Me.btTestSelectedComp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btMIExport, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btStopTest, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btClearTestResults, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 475)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(380, 30)
        Me.TableLayoutPanel1.TabIndex = 48
        '
        'btMIExport
        '
        Me.btMIExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btMIExport.Location = New System.Drawing.Point(252, 0)
        Me.btMIExport.Margin = New System.Windows.Forms.Padding(0)
        Me.btMIExport.Name = "btMIExport"
        Me.btMIExport.Size = New System.Drawing.Size(128, 30)
        Me.btMIExport.TabIndex = 0
        Me.btMIExport.Text = "Export"
        Me.btMIExport.UseVisualStyleBackColor = True
        '
        'btStopTest
        '
        Me.btStopTest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btStopTest.Location = New System.Drawing.Point(0, 0)
        Me.btStopTest.Margin = New System.Windows.Forms.Padding(0)
        Me.btStopTest.Name = "btStopTest"
        Me.btStopTest.Size = New System.Drawing.Size(126, 30)
        Me.btStopTest.TabIndex = 46
        Me.btStopTest.Text = "Stop"
        Me.btStopTest.UseVisualStyleBackColor = True
        '
        'btClearTestResults
        '
        Me.btClearTestResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btClearTestResults.Location = New System.Drawing.Point(126, 0)
        Me.btClearTestResults.Margin = New System.Windows.Forms.Padding(0)
        Me.btClearTestResults.Name = "btClearTestResults"
        Me.btClearTestResults.Size = New System.Drawing.Size(126, 30)
        Me.btClearTestResults.TabIndex = 47
        Me.btClearTestResults.Text = "Clear"
        Me.btClearTestResults.UseVisualStyleBackColor = True
        '
        'tlyMIMeasureSetup
        '
        Me.tlyMIMeasureSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyMIMeasureSetup.ColumnCount = 3
        Me.tlyMIMeasureSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.27496!))
        Me.tlyMIMeasureSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.68421!))
        Me.tlyMIMeasureSetup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.15789!))
        Me.tlyMIMeasureSetup.Controls.Add(Me.btAddComponent, 0, 10)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btDeleteItem, 2, 10)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btSaveProfile, 2, 0)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMITolerance, 0, 9)
        Me.tlyMIMeasureSetup.Controls.Add(Me.txbMIStatus, 2, 4)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMITolerance, 1, 9)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btOpenProfile, 1, 0)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMIInputNewR, 0, 6)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMITestVoltage, 0, 5)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMITestFreq, 0, 4)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMITestVoltage, 1, 5)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMIFreq, 1, 4)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMIRUnit, 2, 6)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btNewProfile, 0, 0)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbComponentDesignator, 0, 3)
        Me.tlyMIMeasureSetup.Controls.Add(Me.txbMIComponent, 1, 3)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMIPrimary, 1, 2)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btMIPrevComp, 1, 10)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMIInputNewC, 0, 7)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMIInputNewL, 0, 8)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMICUnit, 2, 7)
        Me.tlyMIMeasureSetup.Controls.Add(Me.txbMIInputC, 1, 7)
        Me.tlyMIMeasureSetup.Controls.Add(Me.txbMIInputL, 1, 8)
        Me.tlyMIMeasureSetup.Controls.Add(Me.cbMILUnit, 2, 8)
        Me.tlyMIMeasureSetup.Controls.Add(Me.lbMIPrimary, 0, 2)
        Me.tlyMIMeasureSetup.Controls.Add(Me.txbMIInputR, 1, 6)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btPcbImage, 0, 11)
        Me.tlyMIMeasureSetup.Controls.Add(Me.chbProfileLock, 0, 12)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btSaveComponent, 2, 11)
        Me.tlyMIMeasureSetup.Controls.Add(Me.btPause, 2, 12)
        Me.tlyMIMeasureSetup.Location = New System.Drawing.Point(3, 30)
        Me.tlyMIMeasureSetup.Name = "tlyMIMeasureSetup"
        Me.tlyMIMeasureSetup.RowCount = 13
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.072292!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.301534!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.969473!))
        Me.tlyMIMeasureSetup.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.942906!))
        Me.tlyMIMeasureSetup.Size = New System.Drawing.Size(380, 351)
        Me.tlyMIMeasureSetup.TabIndex = 23
        '
        'btAddComponent
        '
        Me.btAddComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btAddComponent.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAddComponent.Location = New System.Drawing.Point(0, 264)
        Me.btAddComponent.Margin = New System.Windows.Forms.Padding(0)
        Me.btAddComponent.Name = "btAddComponent"
        Me.btAddComponent.Size = New System.Drawing.Size(126, 29)
        Me.btAddComponent.TabIndex = 18
        Me.btAddComponent.Text = "Next Component"
        Me.btAddComponent.UseVisualStyleBackColor = True
        '
        'btDeleteItem
        '
        Me.btDeleteItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btDeleteItem.Location = New System.Drawing.Point(253, 264)
        Me.btDeleteItem.Margin = New System.Windows.Forms.Padding(0)
        Me.btDeleteItem.Name = "btDeleteItem"
        Me.btDeleteItem.Size = New System.Drawing.Size(127, 29)
        Me.btDeleteItem.TabIndex = 2
        Me.btDeleteItem.Text = "Delete Component"
        Me.btDeleteItem.UseVisualStyleBackColor = True
        '
        'btSaveProfile
        '
        Me.btSaveProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSaveProfile.Location = New System.Drawing.Point(253, 0)
        Me.btSaveProfile.Margin = New System.Windows.Forms.Padding(0)
        Me.btSaveProfile.Name = "btSaveProfile"
        Me.btSaveProfile.Size = New System.Drawing.Size(127, 29)
        Me.btSaveProfile.TabIndex = 17
        Me.btSaveProfile.Text = "Save Profile As"
        Me.btSaveProfile.UseVisualStyleBackColor = True
        '
        'lbMITolerance
        '
        Me.lbMITolerance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMITolerance.AutoSize = True
        Me.lbMITolerance.Location = New System.Drawing.Point(3, 235)
        Me.lbMITolerance.Name = "lbMITolerance"
        Me.lbMITolerance.Size = New System.Drawing.Size(120, 29)
        Me.lbMITolerance.TabIndex = 20
        Me.lbMITolerance.Text = "Pass/Fail Criteria"
        Me.lbMITolerance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbMIStatus
        '
        Me.txbMIStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbMIStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMIStatus.Location = New System.Drawing.Point(256, 93)
        Me.txbMIStatus.Multiline = True
        Me.txbMIStatus.Name = "txbMIStatus"
        Me.txbMIStatus.Size = New System.Drawing.Size(121, 23)
        Me.txbMIStatus.TabIndex = 44
        Me.txbMIStatus.Visible = False
        '
        'cbMITolerance
        '
        Me.cbMITolerance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMITolerance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMITolerance.FormattingEnabled = True
        Me.cbMITolerance.Items.AddRange(New Object() {"0.1%", "0.2%", "0.5%", "1%", "5%", "10%", "20%", "30%"})
        Me.cbMITolerance.Location = New System.Drawing.Point(129, 238)
        Me.cbMITolerance.Name = "cbMITolerance"
        Me.cbMITolerance.Size = New System.Drawing.Size(121, 24)
        Me.cbMITolerance.TabIndex = 34
        '
        'btOpenProfile
        '
        Me.btOpenProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btOpenProfile.Location = New System.Drawing.Point(126, 0)
        Me.btOpenProfile.Margin = New System.Windows.Forms.Padding(0)
        Me.btOpenProfile.Name = "btOpenProfile"
        Me.btOpenProfile.Size = New System.Drawing.Size(127, 29)
        Me.btOpenProfile.TabIndex = 16
        Me.btOpenProfile.Text = "Open Profile"
        Me.btOpenProfile.UseVisualStyleBackColor = True
        '
        'lbMIInputNewR
        '
        Me.lbMIInputNewR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMIInputNewR.AutoSize = True
        Me.lbMIInputNewR.Location = New System.Drawing.Point(3, 148)
        Me.lbMIInputNewR.Name = "lbMIInputNewR"
        Me.lbMIInputNewR.Size = New System.Drawing.Size(120, 29)
        Me.lbMIInputNewR.TabIndex = 20
        Me.lbMIInputNewR.Text = "Input Ref. R Value"
        Me.lbMIInputNewR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMITestVoltage
        '
        Me.lbMITestVoltage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMITestVoltage.AutoSize = True
        Me.lbMITestVoltage.Location = New System.Drawing.Point(3, 119)
        Me.lbMITestVoltage.Name = "lbMITestVoltage"
        Me.lbMITestVoltage.Size = New System.Drawing.Size(120, 29)
        Me.lbMITestVoltage.TabIndex = 42
        Me.lbMITestVoltage.Text = "Test Voltage"
        Me.lbMITestVoltage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMITestFreq
        '
        Me.lbMITestFreq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMITestFreq.AutoSize = True
        Me.lbMITestFreq.Location = New System.Drawing.Point(3, 90)
        Me.lbMITestFreq.Name = "lbMITestFreq"
        Me.lbMITestFreq.Size = New System.Drawing.Size(120, 29)
        Me.lbMITestFreq.TabIndex = 30
        Me.lbMITestFreq.Text = "Test frequency"
        Me.lbMITestFreq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbMITestVoltage
        '
        Me.cbMITestVoltage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMITestVoltage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMITestVoltage.FormattingEnabled = True
        Me.cbMITestVoltage.Items.AddRange(New Object() {"1.0Vrms", "0.5Vrms", "0.2Vrms"})
        Me.cbMITestVoltage.Location = New System.Drawing.Point(126, 119)
        Me.cbMITestVoltage.Margin = New System.Windows.Forms.Padding(0)
        Me.cbMITestVoltage.Name = "cbMITestVoltage"
        Me.cbMITestVoltage.Size = New System.Drawing.Size(127, 24)
        Me.cbMITestVoltage.TabIndex = 41
        '
        'cbMIFreq
        '
        Me.cbMIFreq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMIFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMIFreq.FormattingEnabled = True
        Me.cbMIFreq.Items.AddRange(New Object() {"Auto", "100Hz", "120Hz", "1KHz", "10KHz", "100KHz"})
        Me.cbMIFreq.Location = New System.Drawing.Point(126, 90)
        Me.cbMIFreq.Margin = New System.Windows.Forms.Padding(0)
        Me.cbMIFreq.Name = "cbMIFreq"
        Me.cbMIFreq.Size = New System.Drawing.Size(127, 24)
        Me.cbMIFreq.TabIndex = 36
        '
        'cbMIRUnit
        '
        Me.cbMIRUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMIRUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMIRUnit.FormattingEnabled = True
        Me.cbMIRUnit.Items.AddRange(New Object() {"mΩ", "Ω", "KΩ", "MΩ"})
        Me.cbMIRUnit.Location = New System.Drawing.Point(256, 151)
        Me.cbMIRUnit.Name = "cbMIRUnit"
        Me.cbMIRUnit.Size = New System.Drawing.Size(121, 24)
        Me.cbMIRUnit.TabIndex = 36
        '
        'btNewProfile
        '
        Me.btNewProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btNewProfile.Location = New System.Drawing.Point(0, 0)
        Me.btNewProfile.Margin = New System.Windows.Forms.Padding(0)
        Me.btNewProfile.Name = "btNewProfile"
        Me.btNewProfile.Size = New System.Drawing.Size(126, 29)
        Me.btNewProfile.TabIndex = 45
        Me.btNewProfile.Text = "Create Profile"
        Me.btNewProfile.UseVisualStyleBackColor = True
        '
        'lbComponentDesignator
        '
        Me.lbComponentDesignator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbComponentDesignator.AutoSize = True
        Me.lbComponentDesignator.Location = New System.Drawing.Point(3, 61)
        Me.lbComponentDesignator.Name = "lbComponentDesignator"
        Me.lbComponentDesignator.Size = New System.Drawing.Size(120, 29)
        Me.lbComponentDesignator.TabIndex = 39
        Me.lbComponentDesignator.Text = "Component"
        Me.lbComponentDesignator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbMIComponent
        '
        Me.txbMIComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbMIComponent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txbMIComponent.Location = New System.Drawing.Point(126, 64)
        Me.txbMIComponent.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.txbMIComponent.Multiline = True
        Me.txbMIComponent.Name = "txbMIComponent"
        Me.txbMIComponent.Size = New System.Drawing.Size(127, 23)
        Me.txbMIComponent.TabIndex = 40
        '
        'cbMIPrimary
        '
        Me.cbMIPrimary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMIPrimary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMIPrimary.FormattingEnabled = True
        Me.cbMIPrimary.Items.AddRange(New Object() {"R", "L", "C", "Z"})
        Me.cbMIPrimary.Location = New System.Drawing.Point(126, 32)
        Me.cbMIPrimary.Margin = New System.Windows.Forms.Padding(0)
        Me.cbMIPrimary.Name = "cbMIPrimary"
        Me.cbMIPrimary.Size = New System.Drawing.Size(127, 24)
        Me.cbMIPrimary.TabIndex = 34
        '
        'btMIPrevComp
        '
        Me.btMIPrevComp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btMIPrevComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMIPrevComp.Location = New System.Drawing.Point(126, 264)
        Me.btMIPrevComp.Margin = New System.Windows.Forms.Padding(0)
        Me.btMIPrevComp.Name = "btMIPrevComp"
        Me.btMIPrevComp.Size = New System.Drawing.Size(127, 29)
        Me.btMIPrevComp.TabIndex = 44
        Me.btMIPrevComp.Text = "Prev. Component"
        Me.btMIPrevComp.UseVisualStyleBackColor = True
        '
        'lbMIInputNewC
        '
        Me.lbMIInputNewC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMIInputNewC.AutoSize = True
        Me.lbMIInputNewC.Location = New System.Drawing.Point(3, 177)
        Me.lbMIInputNewC.Name = "lbMIInputNewC"
        Me.lbMIInputNewC.Size = New System.Drawing.Size(120, 29)
        Me.lbMIInputNewC.TabIndex = 22
        Me.lbMIInputNewC.Text = "Input Ref. C Value"
        Me.lbMIInputNewC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMIInputNewL
        '
        Me.lbMIInputNewL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMIInputNewL.AutoSize = True
        Me.lbMIInputNewL.Location = New System.Drawing.Point(3, 206)
        Me.lbMIInputNewL.Name = "lbMIInputNewL"
        Me.lbMIInputNewL.Size = New System.Drawing.Size(120, 29)
        Me.lbMIInputNewL.TabIndex = 21
        Me.lbMIInputNewL.Text = "Input Ref. L Value"
        Me.lbMIInputNewL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbMICUnit
        '
        Me.cbMICUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMICUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMICUnit.FormattingEnabled = True
        Me.cbMICUnit.Items.AddRange(New Object() {"pF", "nF", "uF", "mF"})
        Me.cbMICUnit.Location = New System.Drawing.Point(256, 180)
        Me.cbMICUnit.Name = "cbMICUnit"
        Me.cbMICUnit.Size = New System.Drawing.Size(121, 24)
        Me.cbMICUnit.TabIndex = 38
        '
        'txbMIInputC
        '
        Me.txbMIInputC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbMIInputC.Enabled = False
        Me.txbMIInputC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMIInputC.Location = New System.Drawing.Point(129, 180)
        Me.txbMIInputC.Name = "txbMIInputC"
        Me.txbMIInputC.Size = New System.Drawing.Size(121, 23)
        Me.txbMIInputC.TabIndex = 22
        '
        'txbMIInputL
        '
        Me.txbMIInputL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbMIInputL.Enabled = False
        Me.txbMIInputL.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMIInputL.Location = New System.Drawing.Point(129, 209)
        Me.txbMIInputL.Name = "txbMIInputL"
        Me.txbMIInputL.Size = New System.Drawing.Size(121, 23)
        Me.txbMIInputL.TabIndex = 21
        '
        'cbMILUnit
        '
        Me.cbMILUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cbMILUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMILUnit.FormattingEnabled = True
        Me.cbMILUnit.Items.AddRange(New Object() {"nH", "uH", "mH"})
        Me.cbMILUnit.Location = New System.Drawing.Point(256, 209)
        Me.cbMILUnit.Name = "cbMILUnit"
        Me.cbMILUnit.Size = New System.Drawing.Size(121, 24)
        Me.cbMILUnit.TabIndex = 37
        '
        'lbMIPrimary
        '
        Me.lbMIPrimary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbMIPrimary.AutoSize = True
        Me.lbMIPrimary.Location = New System.Drawing.Point(3, 32)
        Me.lbMIPrimary.Name = "lbMIPrimary"
        Me.lbMIPrimary.Size = New System.Drawing.Size(120, 29)
        Me.lbMIPrimary.TabIndex = 28
        Me.lbMIPrimary.Text = "Primary Setting"
        Me.lbMIPrimary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbMIInputR
        '
        Me.txbMIInputR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txbMIInputR.Enabled = False
        Me.txbMIInputR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbMIInputR.Location = New System.Drawing.Point(129, 151)
        Me.txbMIInputR.Name = "txbMIInputR"
        Me.txbMIInputR.Size = New System.Drawing.Size(121, 23)
        Me.txbMIInputR.TabIndex = 20
        '
        'btPcbImage
        '
        Me.btPcbImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tlyMIMeasureSetup.SetColumnSpan(Me.btPcbImage, 2)
        Me.btPcbImage.Enabled = False
        Me.btPcbImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPcbImage.Location = New System.Drawing.Point(0, 293)
        Me.btPcbImage.Margin = New System.Windows.Forms.Padding(0)
        Me.btPcbImage.Name = "btPcbImage"
        Me.btPcbImage.Size = New System.Drawing.Size(253, 27)
        Me.btPcbImage.TabIndex = 46
        Me.btPcbImage.Text = "View Image"
        Me.btPcbImage.UseVisualStyleBackColor = True
        '
        'chbProfileLock
        '
        Me.chbProfileLock.AutoSize = True
        Me.chbProfileLock.Checked = True
        Me.chbProfileLock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlyMIMeasureSetup.SetColumnSpan(Me.chbProfileLock, 2)
        Me.chbProfileLock.Location = New System.Drawing.Point(3, 323)
        Me.chbProfileLock.Name = "chbProfileLock"
        Me.chbProfileLock.Size = New System.Drawing.Size(118, 20)
        Me.chbProfileLock.TabIndex = 48
        Me.chbProfileLock.Text = "       Lock Profile"
        Me.chbProfileLock.UseVisualStyleBackColor = True
        '
        'btSaveComponent
        '
        Me.btSaveComponent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btSaveComponent.Enabled = False
        Me.btSaveComponent.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSaveComponent.Location = New System.Drawing.Point(253, 293)
        Me.btSaveComponent.Margin = New System.Windows.Forms.Padding(0)
        Me.btSaveComponent.Name = "btSaveComponent"
        Me.btSaveComponent.Size = New System.Drawing.Size(127, 27)
        Me.btSaveComponent.TabIndex = 49
        Me.btSaveComponent.Text = "Save Component"
        Me.btSaveComponent.UseVisualStyleBackColor = True
        '
        'btPause
        '
        Me.btPause.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.btPause.Enabled = False
        Me.btPause.Location = New System.Drawing.Point(253, 320)
        Me.btPause.Margin = New System.Windows.Forms.Padding(0)
        Me.btPause.Name = "btPause"
        Me.btPause.Size = New System.Drawing.Size(127, 31)
        Me.btPause.TabIndex = 50
        Me.btPause.Text = "Pause"
        Me.btPause.UseVisualStyleBackColor = True
        '
        'lbStatus
        '
        Me.lbStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbStatus.Location = New System.Drawing.Point(3, 511)
        Me.lbStatus.Margin = New System.Windows.Forms.Padding(3)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(380, 32)
        Me.lbStatus.TabIndex = 49
        Me.lbStatus.Text = " __________________________"
        Me.lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'readTimer
        '
        Me.readTimer.Interval = 1100
        '
        'measureTimer
        '
        Me.measureTimer.Interval = 25
        '
        'ComponentTestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1008, 584)
        Me.Controls.Add(Me.TableLayoutPanelMainForm)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ComponentTestForm"
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "LCR Data Logger"
        CType(Me.nudLoggingInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLoggingCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelMainForm.ResumeLayout(False)
        Me.tabDataView.ResumeLayout(False)
        Me.TabPageLCRZDataView.ResumeLayout(False)
        Me.TableLayoutPanelLCRZDataView.ResumeLayout(False)
        CType(Me.picConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComponentGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlSettings.ResumeLayout(False)
        Me.tabPageLogging.ResumeLayout(False)
        Me.tlyLogging.ResumeLayout(False)
        Me.tlyLogging.PerformLayout()
        Me.tlyDUTandResult.ResumeLayout(False)
        Me.tlyLoggingSetup.ResumeLayout(False)
        Me.tlyLoggingSetup.PerformLayout()
        Me.tabPageConfiguration.ResumeLayout(False)
        Me.tlyConfigs.ResumeLayout(False)
        Me.tlyConfigs.PerformLayout()
        Me.tlySortSetup.ResumeLayout(False)
        Me.tlySortSetup.PerformLayout()
        Me.tlyMeasureSetup.ResumeLayout(False)
        Me.tlyMeasureSetup.PerformLayout()
        Me.tabPageSystem.ResumeLayout(False)
        Me.tlySystem.ResumeLayout(False)
        Me.tlySystemSetup.ResumeLayout(False)
        Me.tlySystemSetup.PerformLayout()
        Me.tlyDeviceInfo.ResumeLayout(False)
        Me.tlyDeviceInfo.PerformLayout()
        Me.tlySelfCalibration.ResumeLayout(False)
        Me.tlySelfCalibration.PerformLayout()
        Me.tlyOthers.ResumeLayout(False)
        Me.tlyOthers.PerformLayout()
        Me.tabPageMultipleID.ResumeLayout(False)
        Me.tlyMIConfig.ResumeLayout(False)
        Me.tlyMIConfig.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tlyMIMeasureSetup.ResumeLayout(False)
        Me.tlyMIMeasureSetup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
