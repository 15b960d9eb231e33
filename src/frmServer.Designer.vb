Partial Class frmServer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServer))
        Me.tmrSerial = New System.Windows.Forms.Timer(Me.components)
        Me.Tab_Main = New System.Windows.Forms.TabControl()
        Me.tpgDiagnostics = New System.Windows.Forms.TabPage()
        Me.chkLinxSniffer = New System.Windows.Forms.CheckBox()
        Me.chkQuarotraRS485 = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.butResetStats = New System.Windows.Forms.Button()
        Me.txtDebugStats = New System.Windows.Forms.TextBox()
        Me.gbDateTimeConvert = New System.Windows.Forms.GroupBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtConverLocal = New System.Windows.Forms.TextBox()
        Me.txtConverUTC = New System.Windows.Forms.TextBox()
        Me.chkWithTimeStamp = New System.Windows.Forms.CheckBox()
        Me.butASCIIMacro = New System.Windows.Forms.Button()
        Me.lblLogToFileName = New System.Windows.Forms.Label()
        Me.butEnableSourceCurrent = New System.Windows.Forms.Button()
        Me.butLogToFile = New System.Windows.Forms.Button()
        Me.chkShowRCVBuffer = New System.Windows.Forms.CheckBox()
        Me.chkFixedSeqNum = New System.Windows.Forms.CheckBox()
        Me.chkForceBadComm = New System.Windows.Forms.CheckBox()
        Me.butForceXmit = New System.Windows.Forms.Button()
        Me.butGetData = New System.Windows.Forms.Button()
        Me.chkGetData = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblASCIIMode = New System.Windows.Forms.Label()
        Me.txtGetDataInterval = New System.Windows.Forms.TextBox()
        Me.butASCII_Mode = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.gbVerbosityMain = New System.Windows.Forms.GroupBox()
        Me.rbVerbosityCustom = New System.Windows.Forms.RadioButton()
        Me.rbVerbosityAll = New System.Windows.Forms.RadioButton()
        Me.rbVerbosityNone = New System.Windows.Forms.RadioButton()
        Me.gbVerbosityCustom = New System.Windows.Forms.GroupBox()
        Me.chkVerbosity_0_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_10_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_1_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_9_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_2_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_8_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_3_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_6_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_5_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_4_Info = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_0 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_10 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_1 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_9 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_2 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_8 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_3 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_6 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_5 = New System.Windows.Forms.CheckBox()
        Me.chkVerbosity_4 = New System.Windows.Forms.CheckBox()
        Me.butSetVerbosity = New System.Windows.Forms.Button()
        Me.butStartComm = New System.Windows.Forms.Button()
        Me.butSleep = New System.Windows.Forms.Button()
        Me.butReset = New System.Windows.Forms.Button()
        Me.chkSerialDBG_Only = New System.Windows.Forms.CheckBox()
        Me.butClearSerialText = New System.Windows.Forms.Button()
        Me.butSendData = New System.Windows.Forms.Button()
        Me.txtSendData = New System.Windows.Forms.TextBox()
        Me.txtSerialData = New System.Windows.Forms.TextBox()
        Me.butListen = New System.Windows.Forms.Button()
        Me.tpgConfig = New System.Windows.Forms.TabPage()
        Me.butDevConfigApply = New System.Windows.Forms.Button()
        Me.butCFG_Save = New System.Windows.Forms.Button()
        Me.butCFGSetTime = New System.Windows.Forms.Button()
        Me.butCFG_Open = New System.Windows.Forms.Button()
        Me.Tab_Config = New System.Windows.Forms.TabControl()
        Me.tpgConfigDevice = New System.Windows.Forms.TabPage()
        Me.chkUseWifiHash = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.butApplyWiFiOr900 = New System.Windows.Forms.Button()
        Me.dgv_RADIO_CFG = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rb_900 = New System.Windows.Forms.RadioButton()
        Me.rb_WiFi = New System.Windows.Forms.RadioButton()
        Me.rb_868 = New System.Windows.Forms.RadioButton()
        Me.rb_None = New System.Windows.Forms.RadioButton()
        Me.butApplyRADIO = New System.Windows.Forms.Button()
        Me.gb_CFG_DEV = New System.Windows.Forms.GroupBox()
        Me.dgv_DEV_CFG = New System.Windows.Forms.DataGridView()
        Me.dev_Config = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butApplyGENERAL = New System.Windows.Forms.Button()
        Me.tpgCH1Config = New System.Windows.Forms.TabPage()
        Me.gbHW_CH1 = New System.Windows.Forms.GroupBox()
        Me.butRTD_Type_CH1_Set = New System.Windows.Forms.Button()
        Me.cmbRTD_Type_CH1 = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.butScaleCalcCH1 = New System.Windows.Forms.Button()
        Me.txtSourceAmps_1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbDecimals_1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbMeasureType_1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbInputType_1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgv_HW_CH1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.butRTD_Type_CH2_Set = New System.Windows.Forms.Button()
        Me.cmbRTD_Type_CH2 = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.butScaleCalcCH2 = New System.Windows.Forms.Button()
        Me.txtSourceAmps_2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbDecimals_2 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbMeasureType_2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbInputType_2 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dgv_HW_CH2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butApplyHW = New System.Windows.Forms.Button()
        Me.tpgUserConfig = New System.Windows.Forms.TabPage()
        Me.rbUserAlarmSuppressAudibleAndLED = New System.Windows.Forms.RadioButton()
        Me.rbUserAlarmSuppressAudibleOnly = New System.Windows.Forms.RadioButton()
        Me.rbUserAlarmSuppressNone = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtUserALARM_XMIT = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.butApplyUSER = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtUserSTD_XMIT = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.gbUser_CH1 = New System.Windows.Forms.GroupBox()
        Me.cmbUoM_1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgv_User_CH1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbUoM_2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dgv_User_CH2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpgSwitchConfig = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbLocalAlertSupressAudibleAndLED = New System.Windows.Forms.RadioButton()
        Me.rbLocalAlertSupressAudible = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.rbLocalAlertSupressNone = New System.Windows.Forms.RadioButton()
        Me.butSetFactoryCalDateToday = New System.Windows.Forms.Button()
        Me.chkPowerFirstTimeFlag = New System.Windows.Forms.CheckBox()
        Me.txtFactoryCalDate = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPowerSleepDelay = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPowerI2CWarmUp = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSwitchAlarmDelay = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbSwitchType = New System.Windows.Forms.ComboBox()
        Me.rbSwitchAlarmClosed = New System.Windows.Forms.RadioButton()
        Me.rbSwitchAlarmOpen = New System.Windows.Forms.RadioButton()
        Me.chkSwitchAlarmEnabled = New System.Windows.Forms.CheckBox()
        Me.butApplySWITCHnPOWER = New System.Windows.Forms.Button()
        Me.tpgHW_Cal = New System.Windows.Forms.TabPage()
        Me.butHW_Cal_Apply_CH2 = New System.Windows.Forms.Button()
        Me.butHW_Cal_Apply_CH1 = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.dgvHW_Cal_CH2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvHW_Cal_CH1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvG5Log = New System.Windows.Forms.DataGridView()
        Me.g5Log_Col_IDX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_VSC_TS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_VSC_TS_Local = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_VSC_RCV_Interval = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_SN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_LinkPartner = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_APCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_FW_Ver = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_VPX_RSSI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.g5Log_Col_Fill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butOpenVPxLog = New System.Windows.Forms.Button()
        Me.butDevConfigRead = New System.Windows.Forms.Button()
        Me.lblCOM_Port = New System.Windows.Forms.Label()
        Me.cmbCOM_Port = New System.Windows.Forms.ComboBox()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrGetData = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.lblAdvanced = New System.Windows.Forms.Label()
        Me.butHideAdvanced = New System.Windows.Forms.Button()
        Me.panStandardPix = New System.Windows.Forms.Panel()
        Me.panStandardData = New System.Windows.Forms.Panel()
        Me.pbUploadProgress = New System.Windows.Forms.ProgressBar()
        Me.gbTechConfigRF = New System.Windows.Forms.GroupBox()
        Me.txtTech_RF_PreferredAP = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.cmbTech_RF_HopIDX = New System.Windows.Forms.ComboBox()
        Me.txtTech_RF_Type = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtTech_RF_NetID = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.butTech_ApplyRadio = New System.Windows.Forms.Button()
        Me.lblUploadProgress = New System.Windows.Forms.Label()
        Me.gbTechConfigWifi = New System.Windows.Forms.GroupBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.chkTechWiFiUseHash = New System.Windows.Forms.CheckBox()
        Me.chkTechWifiUseWEP = New System.Windows.Forms.CheckBox()
        Me.gbStaticSettings = New System.Windows.Forms.GroupBox()
        Me.txtTech_Wifi_SubNet = New System.Windows.Forms.TextBox()
        Me.txtTech_Wifi_GatewayIP = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtTech_Wifi_LocalIP = New System.Windows.Forms.TextBox()
        Me.rbDCHP_Cached = New System.Windows.Forms.RadioButton()
        Me.rbDCHP_Enabled = New System.Windows.Forms.RadioButton()
        Me.rbDCHP_Static = New System.Windows.Forms.RadioButton()
        Me.txtTech_Wifi_ServerPort = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtTech_Wifi_ServerIP = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtTech_Wifi_PassPhrase = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtTech_Wifi_SSID = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtMainSN = New System.Windows.Forms.TextBox()
        Me.butTech_FW_UploadImage = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTech_FW = New System.Windows.Forms.TextBox()
        Me.butTech_FW_UpgradeFW = New System.Windows.Forms.Button()
        Me.panAdvanced = New System.Windows.Forms.Panel()
        Me.lblReadConfig = New System.Windows.Forms.Label()
        Me.tmrAP_Comm = New System.Windows.Forms.Timer(Me.components)
        Me.lblDateAndTime = New System.Windows.Forms.Label()
        Me.panG5Log = New System.Windows.Forms.Panel()
        Me.butG5RangeApply = New System.Windows.Forms.Button()
        Me.dtpG5_To = New System.Windows.Forms.DateTimePicker()
        Me.lblG5RangeTo = New System.Windows.Forms.Label()
        Me.dtpG5_From = New System.Windows.Forms.DateTimePicker()
        Me.lblG5RangeFrom = New System.Windows.Forms.Label()
        Me.rbG5View_Range = New System.Windows.Forms.RadioButton()
        Me.rbG5View_All = New System.Windows.Forms.RadioButton()
        Me.lblG5LogStatus = New System.Windows.Forms.Label()
        Me.pbG5Log = New System.Windows.Forms.ProgressBar()
        Me.Tab_Main.SuspendLayout()
        Me.tpgDiagnostics.SuspendLayout()
        Me.gbDateTimeConvert.SuspendLayout()
        Me.gbVerbosityMain.SuspendLayout()
        Me.gbVerbosityCustom.SuspendLayout()
        Me.tpgConfig.SuspendLayout()
        Me.Tab_Config.SuspendLayout()
        Me.tpgConfigDevice.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv_RADIO_CFG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_CFG_DEV.SuspendLayout()
        CType(Me.dgv_DEV_CFG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgCH1Config.SuspendLayout()
        Me.gbHW_CH1.SuspendLayout()
        CType(Me.dgv_HW_CH1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv_HW_CH2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgUserConfig.SuspendLayout()
        Me.gbUser_CH1.SuspendLayout()
        CType(Me.dgv_User_CH1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgv_User_CH2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSwitchConfig.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tpgHW_Cal.SuspendLayout()
        CType(Me.dgvHW_Cal_CH2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHW_Cal_CH1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvG5Log, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panStandardData.SuspendLayout()
        Me.gbTechConfigRF.SuspendLayout()
        Me.gbTechConfigWifi.SuspendLayout()
        Me.gbStaticSettings.SuspendLayout()
        Me.panAdvanced.SuspendLayout()
        Me.panG5Log.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrSerial
        '
        Me.tmrSerial.Interval = 10
        '
        'Tab_Main
        '
        Me.Tab_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Main.Controls.Add(Me.tpgDiagnostics)
        Me.Tab_Main.Controls.Add(Me.tpgConfig)
        Me.Tab_Main.Location = New System.Drawing.Point(12, 10)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(782, 474)
        Me.Tab_Main.TabIndex = 2
        '
        'tpgDiagnostics
        '
        Me.tpgDiagnostics.Controls.Add(Me.chkLinxSniffer)
        Me.tpgDiagnostics.Controls.Add(Me.chkQuarotraRS485)
        Me.tpgDiagnostics.Controls.Add(Me.Label58)
        Me.tpgDiagnostics.Controls.Add(Me.butResetStats)
        Me.tpgDiagnostics.Controls.Add(Me.txtDebugStats)
        Me.tpgDiagnostics.Controls.Add(Me.gbDateTimeConvert)
        Me.tpgDiagnostics.Controls.Add(Me.chkWithTimeStamp)
        Me.tpgDiagnostics.Controls.Add(Me.butASCIIMacro)
        Me.tpgDiagnostics.Controls.Add(Me.lblLogToFileName)
        Me.tpgDiagnostics.Controls.Add(Me.butEnableSourceCurrent)
        Me.tpgDiagnostics.Controls.Add(Me.butLogToFile)
        Me.tpgDiagnostics.Controls.Add(Me.chkShowRCVBuffer)
        Me.tpgDiagnostics.Controls.Add(Me.chkFixedSeqNum)
        Me.tpgDiagnostics.Controls.Add(Me.chkForceBadComm)
        Me.tpgDiagnostics.Controls.Add(Me.butForceXmit)
        Me.tpgDiagnostics.Controls.Add(Me.butGetData)
        Me.tpgDiagnostics.Controls.Add(Me.chkGetData)
        Me.tpgDiagnostics.Controls.Add(Me.Label20)
        Me.tpgDiagnostics.Controls.Add(Me.lblASCIIMode)
        Me.tpgDiagnostics.Controls.Add(Me.txtGetDataInterval)
        Me.tpgDiagnostics.Controls.Add(Me.butASCII_Mode)
        Me.tpgDiagnostics.Controls.Add(Me.Label22)
        Me.tpgDiagnostics.Controls.Add(Me.gbVerbosityMain)
        Me.tpgDiagnostics.Controls.Add(Me.butStartComm)
        Me.tpgDiagnostics.Controls.Add(Me.butSleep)
        Me.tpgDiagnostics.Controls.Add(Me.butReset)
        Me.tpgDiagnostics.Controls.Add(Me.chkSerialDBG_Only)
        Me.tpgDiagnostics.Controls.Add(Me.butClearSerialText)
        Me.tpgDiagnostics.Controls.Add(Me.butSendData)
        Me.tpgDiagnostics.Controls.Add(Me.txtSendData)
        Me.tpgDiagnostics.Controls.Add(Me.txtSerialData)
        Me.tpgDiagnostics.Controls.Add(Me.butListen)
        Me.tpgDiagnostics.Location = New System.Drawing.Point(4, 22)
        Me.tpgDiagnostics.Name = "tpgDiagnostics"
        Me.tpgDiagnostics.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDiagnostics.Size = New System.Drawing.Size(774, 448)
        Me.tpgDiagnostics.TabIndex = 1
        Me.tpgDiagnostics.Text = "   Diagnostics   "
        Me.tpgDiagnostics.UseVisualStyleBackColor = True
        '
        'chkLinxSniffer
        '
        Me.chkLinxSniffer.AutoSize = True
        Me.chkLinxSniffer.Location = New System.Drawing.Point(522, 65)
        Me.chkLinxSniffer.Name = "chkLinxSniffer"
        Me.chkLinxSniffer.Size = New System.Drawing.Size(78, 17)
        Me.chkLinxSniffer.TabIndex = 62
        Me.chkLinxSniffer.Text = "Linx Sniffer"
        Me.chkLinxSniffer.UseVisualStyleBackColor = True
        '
        'chkQuarotraRS485
        '
        Me.chkQuarotraRS485.AutoSize = True
        Me.chkQuarotraRS485.Location = New System.Drawing.Point(411, 65)
        Me.chkQuarotraRS485.Name = "chkQuarotraRS485"
        Me.chkQuarotraRS485.Size = New System.Drawing.Size(98, 17)
        Me.chkQuarotraRS485.TabIndex = 61
        Me.chkQuarotraRS485.Text = "Quarotra RS-485"
        Me.chkQuarotraRS485.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(450, 553)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(111, 23)
        Me.Label58.TabIndex = 60
        Me.Label58.Text = "Comm. Stats:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butResetStats
        '
        Me.butResetStats.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butResetStats.Location = New System.Drawing.Point(625, 551)
        Me.butResetStats.Name = "butResetStats"
        Me.butResetStats.Size = New System.Drawing.Size(128, 26)
        Me.butResetStats.TabIndex = 59
        Me.butResetStats.Text = "Reset Stats"
        Me.butResetStats.UseVisualStyleBackColor = True
        '
        'txtDebugStats
        '
        Me.txtDebugStats.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDebugStats.Location = New System.Drawing.Point(448, 583)
        Me.txtDebugStats.Multiline = True
        Me.txtDebugStats.Name = "txtDebugStats"
        Me.txtDebugStats.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDebugStats.Size = New System.Drawing.Size(305, 0)
        Me.txtDebugStats.TabIndex = 58
        '
        'gbDateTimeConvert
        '
        Me.gbDateTimeConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDateTimeConvert.Controls.Add(Me.Label57)
        Me.gbDateTimeConvert.Controls.Add(Me.Label56)
        Me.gbDateTimeConvert.Controls.Add(Me.Label55)
        Me.gbDateTimeConvert.Controls.Add(Me.txtConverLocal)
        Me.gbDateTimeConvert.Controls.Add(Me.txtConverUTC)
        Me.gbDateTimeConvert.Location = New System.Drawing.Point(448, 425)
        Me.gbDateTimeConvert.Name = "gbDateTimeConvert"
        Me.gbDateTimeConvert.Size = New System.Drawing.Size(305, 110)
        Me.gbDateTimeConvert.TabIndex = 57
        Me.gbDateTimeConvert.TabStop = False
        Me.gbDateTimeConvert.Text = "UTC to Local DateTime Converter"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(24, 18)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(207, 23)
        Me.Label57.TabIndex = 49
        Me.Label57.Text = "Enter Decimal, Hex or Date format:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(215, 70)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(49, 23)
        Me.Label56.TabIndex = 48
        Me.Label56.Text = "Local"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label56.Visible = False
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(215, 41)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(49, 23)
        Me.Label55.TabIndex = 47
        Me.Label55.Text = "UTC"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label55.Visible = False
        '
        'txtConverLocal
        '
        Me.txtConverLocal.Location = New System.Drawing.Point(26, 72)
        Me.txtConverLocal.Name = "txtConverLocal"
        Me.txtConverLocal.ReadOnly = True
        Me.txtConverLocal.Size = New System.Drawing.Size(183, 20)
        Me.txtConverLocal.TabIndex = 1
        '
        'txtConverUTC
        '
        Me.txtConverUTC.Location = New System.Drawing.Point(26, 43)
        Me.txtConverUTC.Name = "txtConverUTC"
        Me.txtConverUTC.Size = New System.Drawing.Size(183, 20)
        Me.txtConverUTC.TabIndex = 0
        '
        'chkWithTimeStamp
        '
        Me.chkWithTimeStamp.AutoSize = True
        Me.chkWithTimeStamp.Location = New System.Drawing.Point(285, 65)
        Me.chkWithTimeStamp.Name = "chkWithTimeStamp"
        Me.chkWithTimeStamp.Size = New System.Drawing.Size(104, 17)
        Me.chkWithTimeStamp.TabIndex = 56
        Me.chkWithTimeStamp.Text = "With TimeStamp"
        Me.chkWithTimeStamp.UseVisualStyleBackColor = True
        '
        'butASCIIMacro
        '
        Me.butASCIIMacro.Location = New System.Drawing.Point(483, 11)
        Me.butASCIIMacro.Name = "butASCIIMacro"
        Me.butASCIIMacro.Size = New System.Drawing.Size(118, 26)
        Me.butASCIIMacro.TabIndex = 54
        Me.butASCIIMacro.Text = "Open ASCII Macro"
        Me.butASCIIMacro.UseVisualStyleBackColor = True
        Me.butASCIIMacro.Visible = False
        '
        'lblLogToFileName
        '
        Me.lblLogToFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLogToFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogToFileName.Location = New System.Drawing.Point(140, 421)
        Me.lblLogToFileName.Name = "lblLogToFileName"
        Me.lblLogToFileName.Size = New System.Drawing.Size(102, 23)
        Me.lblLogToFileName.TabIndex = 53
        Me.lblLogToFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLogToFileName.Visible = False
        '
        'butEnableSourceCurrent
        '
        Me.butEnableSourceCurrent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butEnableSourceCurrent.Location = New System.Drawing.Point(266, 418)
        Me.butEnableSourceCurrent.Name = "butEnableSourceCurrent"
        Me.butEnableSourceCurrent.Size = New System.Drawing.Size(153, 26)
        Me.butEnableSourceCurrent.TabIndex = 20
        Me.butEnableSourceCurrent.Text = "Force RTD Current Source"
        Me.butEnableSourceCurrent.UseVisualStyleBackColor = True
        '
        'butLogToFile
        '
        Me.butLogToFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butLogToFile.Location = New System.Drawing.Point(11, 419)
        Me.butLogToFile.Name = "butLogToFile"
        Me.butLogToFile.Size = New System.Drawing.Size(123, 26)
        Me.butLogToFile.TabIndex = 52
        Me.butLogToFile.Text = "Log To File"
        Me.butLogToFile.UseVisualStyleBackColor = True
        '
        'chkShowRCVBuffer
        '
        Me.chkShowRCVBuffer.AutoSize = True
        Me.chkShowRCVBuffer.Location = New System.Drawing.Point(11, 65)
        Me.chkShowRCVBuffer.Name = "chkShowRCVBuffer"
        Me.chkShowRCVBuffer.Size = New System.Drawing.Size(109, 17)
        Me.chkShowRCVBuffer.TabIndex = 51
        Me.chkShowRCVBuffer.Text = "Show RCV Buffer"
        Me.chkShowRCVBuffer.UseVisualStyleBackColor = True
        '
        'chkFixedSeqNum
        '
        Me.chkFixedSeqNum.AutoSize = True
        Me.chkFixedSeqNum.Location = New System.Drawing.Point(157, 43)
        Me.chkFixedSeqNum.Name = "chkFixedSeqNum"
        Me.chkFixedSeqNum.Size = New System.Drawing.Size(104, 17)
        Me.chkFixedSeqNum.TabIndex = 50
        Me.chkFixedSeqNum.Text = "Fixed Seq. Num."
        Me.chkFixedSeqNum.UseVisualStyleBackColor = True
        '
        'chkForceBadComm
        '
        Me.chkForceBadComm.AutoSize = True
        Me.chkForceBadComm.Location = New System.Drawing.Point(157, 65)
        Me.chkForceBadComm.Name = "chkForceBadComm"
        Me.chkForceBadComm.Size = New System.Drawing.Size(123, 17)
        Me.chkForceBadComm.TabIndex = 49
        Me.chkForceBadComm.Text = "Garbage Comm Test"
        Me.chkForceBadComm.UseVisualStyleBackColor = True
        '
        'butForceXmit
        '
        Me.butForceXmit.Location = New System.Drawing.Point(756, 8)
        Me.butForceXmit.Name = "butForceXmit"
        Me.butForceXmit.Size = New System.Drawing.Size(107, 26)
        Me.butForceXmit.TabIndex = 47
        Me.butForceXmit.Text = "Force Radio Xmit"
        Me.butForceXmit.UseVisualStyleBackColor = True
        '
        'butGetData
        '
        Me.butGetData.Location = New System.Drawing.Point(633, 8)
        Me.butGetData.Name = "butGetData"
        Me.butGetData.Size = New System.Drawing.Size(115, 26)
        Me.butGetData.TabIndex = 31
        Me.butGetData.Text = "Get Sensor Data"
        Me.butGetData.UseVisualStyleBackColor = True
        '
        'chkGetData
        '
        Me.chkGetData.AutoSize = True
        Me.chkGetData.Location = New System.Drawing.Point(635, 43)
        Me.chkGetData.Name = "chkGetData"
        Me.chkGetData.Size = New System.Drawing.Size(86, 17)
        Me.chkGetData.TabIndex = 6
        Me.chkGetData.Text = "Continuously"
        Me.chkGetData.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(728, 42)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 18)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Data Rate:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblASCIIMode
        '
        Me.lblASCIIMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblASCIIMode.Location = New System.Drawing.Point(378, 39)
        Me.lblASCIIMode.Name = "lblASCIIMode"
        Me.lblASCIIMode.Size = New System.Drawing.Size(157, 23)
        Me.lblASCIIMode.TabIndex = 46
        Me.lblASCIIMode.Text = "ASCII Mode Enabled"
        Me.lblASCIIMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblASCIIMode.Visible = False
        '
        'txtGetDataInterval
        '
        Me.txtGetDataInterval.Location = New System.Drawing.Point(797, 41)
        Me.txtGetDataInterval.Name = "txtGetDataInterval"
        Me.txtGetDataInterval.Size = New System.Drawing.Size(40, 20)
        Me.txtGetDataInterval.TabIndex = 20
        Me.txtGetDataInterval.Text = "15"
        '
        'butASCII_Mode
        '
        Me.butASCII_Mode.Location = New System.Drawing.Point(285, 11)
        Me.butASCII_Mode.Name = "butASCII_Mode"
        Me.butASCII_Mode.Size = New System.Drawing.Size(90, 26)
        Me.butASCII_Mode.TabIndex = 45
        Me.butASCII_Mode.Text = "ASCII Mode"
        Me.butASCII_Mode.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(845, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(36, 18)
        Me.Label22.TabIndex = 21
        Me.Label22.Text = "sec."
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbVerbosityMain
        '
        Me.gbVerbosityMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbVerbosityMain.Controls.Add(Me.rbVerbosityCustom)
        Me.gbVerbosityMain.Controls.Add(Me.rbVerbosityAll)
        Me.gbVerbosityMain.Controls.Add(Me.rbVerbosityNone)
        Me.gbVerbosityMain.Controls.Add(Me.gbVerbosityCustom)
        Me.gbVerbosityMain.Controls.Add(Me.butSetVerbosity)
        Me.gbVerbosityMain.Location = New System.Drawing.Point(449, 74)
        Me.gbVerbosityMain.Name = "gbVerbosityMain"
        Me.gbVerbosityMain.Size = New System.Drawing.Size(305, 345)
        Me.gbVerbosityMain.TabIndex = 44
        Me.gbVerbosityMain.TabStop = False
        Me.gbVerbosityMain.Text = "Debug Verbosity Level"
        '
        'rbVerbosityCustom
        '
        Me.rbVerbosityCustom.AutoSize = True
        Me.rbVerbosityCustom.Location = New System.Drawing.Point(201, 21)
        Me.rbVerbosityCustom.Name = "rbVerbosityCustom"
        Me.rbVerbosityCustom.Size = New System.Drawing.Size(60, 17)
        Me.rbVerbosityCustom.TabIndex = 48
        Me.rbVerbosityCustom.Text = "Custom"
        Me.rbVerbosityCustom.UseVisualStyleBackColor = True
        '
        'rbVerbosityAll
        '
        Me.rbVerbosityAll.AutoSize = True
        Me.rbVerbosityAll.Location = New System.Drawing.Point(117, 20)
        Me.rbVerbosityAll.Name = "rbVerbosityAll"
        Me.rbVerbosityAll.Size = New System.Drawing.Size(36, 17)
        Me.rbVerbosityAll.TabIndex = 47
        Me.rbVerbosityAll.Text = "All"
        Me.rbVerbosityAll.UseVisualStyleBackColor = True
        '
        'rbVerbosityNone
        '
        Me.rbVerbosityNone.AutoSize = True
        Me.rbVerbosityNone.Checked = True
        Me.rbVerbosityNone.Location = New System.Drawing.Point(21, 20)
        Me.rbVerbosityNone.Name = "rbVerbosityNone"
        Me.rbVerbosityNone.Size = New System.Drawing.Size(51, 17)
        Me.rbVerbosityNone.TabIndex = 46
        Me.rbVerbosityNone.TabStop = True
        Me.rbVerbosityNone.Text = "None"
        Me.rbVerbosityNone.UseVisualStyleBackColor = True
        '
        'gbVerbosityCustom
        '
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_0_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_10_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_1_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_9_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_2_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_8_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_3_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_6_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_5_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_4_Info)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_0)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_10)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_1)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_9)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_2)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_8)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_3)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_6)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_5)
        Me.gbVerbosityCustom.Controls.Add(Me.chkVerbosity_4)
        Me.gbVerbosityCustom.Enabled = False
        Me.gbVerbosityCustom.Location = New System.Drawing.Point(12, 43)
        Me.gbVerbosityCustom.Name = "gbVerbosityCustom"
        Me.gbVerbosityCustom.Size = New System.Drawing.Size(273, 261)
        Me.gbVerbosityCustom.TabIndex = 45
        Me.gbVerbosityCustom.TabStop = False
        Me.gbVerbosityCustom.Text = "Verbosity Customization"
        '
        'chkVerbosity_0_Info
        '
        Me.chkVerbosity_0_Info.AutoSize = True
        Me.chkVerbosity_0_Info.Location = New System.Drawing.Point(150, 26)
        Me.chkVerbosity_0_Info.Name = "chkVerbosity_0_Info"
        Me.chkVerbosity_0_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_0_Info.TabIndex = 54
        Me.chkVerbosity_0_Info.Text = "Info Only"
        Me.chkVerbosity_0_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_10_Info
        '
        Me.chkVerbosity_10_Info.AutoSize = True
        Me.chkVerbosity_10_Info.Location = New System.Drawing.Point(150, 235)
        Me.chkVerbosity_10_Info.Name = "chkVerbosity_10_Info"
        Me.chkVerbosity_10_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_10_Info.TabIndex = 63
        Me.chkVerbosity_10_Info.Text = "Info Only"
        Me.chkVerbosity_10_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_1_Info
        '
        Me.chkVerbosity_1_Info.AutoSize = True
        Me.chkVerbosity_1_Info.Location = New System.Drawing.Point(150, 49)
        Me.chkVerbosity_1_Info.Name = "chkVerbosity_1_Info"
        Me.chkVerbosity_1_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_1_Info.TabIndex = 55
        Me.chkVerbosity_1_Info.Text = "Info Only"
        Me.chkVerbosity_1_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_9_Info
        '
        Me.chkVerbosity_9_Info.AutoSize = True
        Me.chkVerbosity_9_Info.Location = New System.Drawing.Point(150, 211)
        Me.chkVerbosity_9_Info.Name = "chkVerbosity_9_Info"
        Me.chkVerbosity_9_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_9_Info.TabIndex = 62
        Me.chkVerbosity_9_Info.Text = "Info Only"
        Me.chkVerbosity_9_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_2_Info
        '
        Me.chkVerbosity_2_Info.AutoSize = True
        Me.chkVerbosity_2_Info.Location = New System.Drawing.Point(150, 72)
        Me.chkVerbosity_2_Info.Name = "chkVerbosity_2_Info"
        Me.chkVerbosity_2_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_2_Info.TabIndex = 56
        Me.chkVerbosity_2_Info.Text = "Info Only"
        Me.chkVerbosity_2_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_8_Info
        '
        Me.chkVerbosity_8_Info.AutoSize = True
        Me.chkVerbosity_8_Info.Location = New System.Drawing.Point(150, 188)
        Me.chkVerbosity_8_Info.Name = "chkVerbosity_8_Info"
        Me.chkVerbosity_8_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_8_Info.TabIndex = 61
        Me.chkVerbosity_8_Info.Text = "Info Only"
        Me.chkVerbosity_8_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_3_Info
        '
        Me.chkVerbosity_3_Info.AutoSize = True
        Me.chkVerbosity_3_Info.Location = New System.Drawing.Point(150, 95)
        Me.chkVerbosity_3_Info.Name = "chkVerbosity_3_Info"
        Me.chkVerbosity_3_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_3_Info.TabIndex = 57
        Me.chkVerbosity_3_Info.Text = "Info Only"
        Me.chkVerbosity_3_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_6_Info
        '
        Me.chkVerbosity_6_Info.AutoSize = True
        Me.chkVerbosity_6_Info.Location = New System.Drawing.Point(150, 165)
        Me.chkVerbosity_6_Info.Name = "chkVerbosity_6_Info"
        Me.chkVerbosity_6_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_6_Info.TabIndex = 60
        Me.chkVerbosity_6_Info.Text = "Info Only"
        Me.chkVerbosity_6_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_5_Info
        '
        Me.chkVerbosity_5_Info.AutoSize = True
        Me.chkVerbosity_5_Info.Location = New System.Drawing.Point(150, 142)
        Me.chkVerbosity_5_Info.Name = "chkVerbosity_5_Info"
        Me.chkVerbosity_5_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_5_Info.TabIndex = 59
        Me.chkVerbosity_5_Info.Text = "Info Only"
        Me.chkVerbosity_5_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_4_Info
        '
        Me.chkVerbosity_4_Info.AutoSize = True
        Me.chkVerbosity_4_Info.Location = New System.Drawing.Point(150, 119)
        Me.chkVerbosity_4_Info.Name = "chkVerbosity_4_Info"
        Me.chkVerbosity_4_Info.Size = New System.Drawing.Size(68, 17)
        Me.chkVerbosity_4_Info.TabIndex = 58
        Me.chkVerbosity_4_Info.Text = "Info Only"
        Me.chkVerbosity_4_Info.UseVisualStyleBackColor = True
        '
        'chkVerbosity_0
        '
        Me.chkVerbosity_0.AutoSize = True
        Me.chkVerbosity_0.Location = New System.Drawing.Point(9, 26)
        Me.chkVerbosity_0.Name = "chkVerbosity_0"
        Me.chkVerbosity_0.Size = New System.Drawing.Size(75, 17)
        Me.chkVerbosity_0.TabIndex = 44
        Me.chkVerbosity_0.Text = "Idle Tasks"
        Me.chkVerbosity_0.UseVisualStyleBackColor = True
        '
        'chkVerbosity_10
        '
        Me.chkVerbosity_10.AutoSize = True
        Me.chkVerbosity_10.Location = New System.Drawing.Point(9, 235)
        Me.chkVerbosity_10.Name = "chkVerbosity_10"
        Me.chkVerbosity_10.Size = New System.Drawing.Size(121, 17)
        Me.chkVerbosity_10.TabIndex = 53
        Me.chkVerbosity_10.Text = "Power Management"
        Me.chkVerbosity_10.UseVisualStyleBackColor = True
        '
        'chkVerbosity_1
        '
        Me.chkVerbosity_1.AutoSize = True
        Me.chkVerbosity_1.Location = New System.Drawing.Point(9, 49)
        Me.chkVerbosity_1.Name = "chkVerbosity_1"
        Me.chkVerbosity_1.Size = New System.Drawing.Size(83, 17)
        Me.chkVerbosity_1.TabIndex = 45
        Me.chkVerbosity_1.Text = "Flash Tasks"
        Me.chkVerbosity_1.UseVisualStyleBackColor = True
        '
        'chkVerbosity_9
        '
        Me.chkVerbosity_9.AutoSize = True
        Me.chkVerbosity_9.Location = New System.Drawing.Point(9, 211)
        Me.chkVerbosity_9.Name = "chkVerbosity_9"
        Me.chkVerbosity_9.Size = New System.Drawing.Size(109, 17)
        Me.chkVerbosity_9.TabIndex = 52
        Me.chkVerbosity_9.Text = "Free RTOS Timer"
        Me.chkVerbosity_9.UseVisualStyleBackColor = True
        '
        'chkVerbosity_2
        '
        Me.chkVerbosity_2.AutoSize = True
        Me.chkVerbosity_2.Location = New System.Drawing.Point(9, 72)
        Me.chkVerbosity_2.Name = "chkVerbosity_2"
        Me.chkVerbosity_2.Size = New System.Drawing.Size(101, 17)
        Me.chkVerbosity_2.TabIndex = 46
        Me.chkVerbosity_2.Text = "RF / Wifi Tasks"
        Me.chkVerbosity_2.UseVisualStyleBackColor = True
        '
        'chkVerbosity_8
        '
        Me.chkVerbosity_8.AutoSize = True
        Me.chkVerbosity_8.Location = New System.Drawing.Point(9, 188)
        Me.chkVerbosity_8.Name = "chkVerbosity_8"
        Me.chkVerbosity_8.Size = New System.Drawing.Size(91, 17)
        Me.chkVerbosity_8.TabIndex = 51
        Me.chkVerbosity_8.Text = "Debug Config"
        Me.chkVerbosity_8.UseVisualStyleBackColor = True
        '
        'chkVerbosity_3
        '
        Me.chkVerbosity_3.AutoSize = True
        Me.chkVerbosity_3.Location = New System.Drawing.Point(9, 95)
        Me.chkVerbosity_3.Name = "chkVerbosity_3"
        Me.chkVerbosity_3.Size = New System.Drawing.Size(104, 17)
        Me.chkVerbosity_3.TabIndex = 47
        Me.chkVerbosity_3.Text = "UI Output Tasks"
        Me.chkVerbosity_3.UseVisualStyleBackColor = True
        '
        'chkVerbosity_6
        '
        Me.chkVerbosity_6.AutoSize = True
        Me.chkVerbosity_6.Location = New System.Drawing.Point(9, 165)
        Me.chkVerbosity_6.Name = "chkVerbosity_6"
        Me.chkVerbosity_6.Size = New System.Drawing.Size(94, 17)
        Me.chkVerbosity_6.TabIndex = 50
        Me.chkVerbosity_6.Text = "G5 App Tasks"
        Me.chkVerbosity_6.UseVisualStyleBackColor = True
        '
        'chkVerbosity_5
        '
        Me.chkVerbosity_5.AutoSize = True
        Me.chkVerbosity_5.Location = New System.Drawing.Point(9, 142)
        Me.chkVerbosity_5.Name = "chkVerbosity_5"
        Me.chkVerbosity_5.Size = New System.Drawing.Size(112, 17)
        Me.chkVerbosity_5.TabIndex = 49
        Me.chkVerbosity_5.Text = "ADC (DAQ) Tasks"
        Me.chkVerbosity_5.UseVisualStyleBackColor = True
        '
        'chkVerbosity_4
        '
        Me.chkVerbosity_4.AutoSize = True
        Me.chkVerbosity_4.Location = New System.Drawing.Point(9, 119)
        Me.chkVerbosity_4.Name = "chkVerbosity_4"
        Me.chkVerbosity_4.Size = New System.Drawing.Size(96, 17)
        Me.chkVerbosity_4.TabIndex = 48
        Me.chkVerbosity_4.Text = "UI Input Tasks"
        Me.chkVerbosity_4.UseVisualStyleBackColor = True
        '
        'butSetVerbosity
        '
        Me.butSetVerbosity.Location = New System.Drawing.Point(88, 310)
        Me.butSetVerbosity.Name = "butSetVerbosity"
        Me.butSetVerbosity.Size = New System.Drawing.Size(123, 26)
        Me.butSetVerbosity.TabIndex = 44
        Me.butSetVerbosity.Text = "Set Verbosity"
        Me.butSetVerbosity.UseVisualStyleBackColor = True
        '
        'butStartComm
        '
        Me.butStartComm.Enabled = False
        Me.butStartComm.Location = New System.Drawing.Point(381, 11)
        Me.butStartComm.Name = "butStartComm"
        Me.butStartComm.Size = New System.Drawing.Size(96, 26)
        Me.butStartComm.TabIndex = 5
        Me.butStartComm.Text = "Exit ASCII Mode"
        Me.butStartComm.UseVisualStyleBackColor = True
        '
        'butSleep
        '
        Me.butSleep.Location = New System.Drawing.Point(176, 11)
        Me.butSleep.Name = "butSleep"
        Me.butSleep.Size = New System.Drawing.Size(52, 26)
        Me.butSleep.TabIndex = 33
        Me.butSleep.Text = "Sleep"
        Me.butSleep.UseVisualStyleBackColor = True
        '
        'butReset
        '
        Me.butReset.Location = New System.Drawing.Point(110, 11)
        Me.butReset.Name = "butReset"
        Me.butReset.Size = New System.Drawing.Size(60, 26)
        Me.butReset.TabIndex = 32
        Me.butReset.Text = "Reset"
        Me.butReset.UseVisualStyleBackColor = True
        '
        'chkSerialDBG_Only
        '
        Me.chkSerialDBG_Only.AutoSize = True
        Me.chkSerialDBG_Only.Location = New System.Drawing.Point(11, 43)
        Me.chkSerialDBG_Only.Name = "chkSerialDBG_Only"
        Me.chkSerialDBG_Only.Size = New System.Drawing.Size(133, 17)
        Me.chkSerialDBG_Only.TabIndex = 28
        Me.chkSerialDBG_Only.Text = "Debug Messages Only"
        Me.chkSerialDBG_Only.UseVisualStyleBackColor = True
        '
        'butClearSerialText
        '
        Me.butClearSerialText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClearSerialText.Location = New System.Drawing.Point(334, 98)
        Me.butClearSerialText.Name = "butClearSerialText"
        Me.butClearSerialText.Size = New System.Drawing.Size(85, 26)
        Me.butClearSerialText.TabIndex = 26
        Me.butClearSerialText.Text = "Clear"
        Me.butClearSerialText.UseVisualStyleBackColor = True
        '
        'butSendData
        '
        Me.butSendData.Location = New System.Drawing.Point(277, 98)
        Me.butSendData.Name = "butSendData"
        Me.butSendData.Size = New System.Drawing.Size(85, 26)
        Me.butSendData.TabIndex = 3
        Me.butSendData.Text = "Send Text"
        Me.butSendData.UseVisualStyleBackColor = True
        '
        'txtSendData
        '
        Me.txtSendData.Location = New System.Drawing.Point(11, 101)
        Me.txtSendData.Name = "txtSendData"
        Me.txtSendData.Size = New System.Drawing.Size(260, 20)
        Me.txtSendData.TabIndex = 2
        '
        'txtSerialData
        '
        Me.txtSerialData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSerialData.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialData.Location = New System.Drawing.Point(11, 128)
        Me.txtSerialData.Multiline = True
        Me.txtSerialData.Name = "txtSerialData"
        Me.txtSerialData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSerialData.Size = New System.Drawing.Size(408, 285)
        Me.txtSerialData.TabIndex = 1
        Me.txtSerialData.WordWrap = False
        '
        'butListen
        '
        Me.butListen.Location = New System.Drawing.Point(11, 11)
        Me.butListen.Name = "butListen"
        Me.butListen.Size = New System.Drawing.Size(93, 26)
        Me.butListen.TabIndex = 0
        Me.butListen.Text = "Enable Listen"
        Me.butListen.UseVisualStyleBackColor = True
        '
        'tpgConfig
        '
        Me.tpgConfig.Controls.Add(Me.butDevConfigApply)
        Me.tpgConfig.Controls.Add(Me.butCFG_Save)
        Me.tpgConfig.Controls.Add(Me.butCFGSetTime)
        Me.tpgConfig.Controls.Add(Me.butCFG_Open)
        Me.tpgConfig.Controls.Add(Me.Tab_Config)
        Me.tpgConfig.Location = New System.Drawing.Point(4, 22)
        Me.tpgConfig.Name = "tpgConfig"
        Me.tpgConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgConfig.Size = New System.Drawing.Size(774, 448)
        Me.tpgConfig.TabIndex = 0
        Me.tpgConfig.Text = "   Configuration Structures   "
        Me.tpgConfig.UseVisualStyleBackColor = True
        '
        'butDevConfigApply
        '
        Me.butDevConfigApply.Location = New System.Drawing.Point(752, 30)
        Me.butDevConfigApply.Name = "butDevConfigApply"
        Me.butDevConfigApply.Size = New System.Drawing.Size(149, 33)
        Me.butDevConfigApply.TabIndex = 24
        Me.butDevConfigApply.Text = "APPLY ALL Config."
        Me.butDevConfigApply.UseVisualStyleBackColor = True
        '
        'butCFG_Save
        '
        Me.butCFG_Save.Location = New System.Drawing.Point(752, 176)
        Me.butCFG_Save.Name = "butCFG_Save"
        Me.butCFG_Save.Size = New System.Drawing.Size(149, 33)
        Me.butCFG_Save.TabIndex = 23
        Me.butCFG_Save.Text = "Save Config."
        Me.butCFG_Save.UseVisualStyleBackColor = True
        '
        'butCFGSetTime
        '
        Me.butCFGSetTime.Location = New System.Drawing.Point(752, 99)
        Me.butCFGSetTime.Name = "butCFGSetTime"
        Me.butCFGSetTime.Size = New System.Drawing.Size(149, 33)
        Me.butCFGSetTime.TabIndex = 22
        Me.butCFGSetTime.Text = "Set Date and Time"
        Me.butCFGSetTime.UseVisualStyleBackColor = True
        '
        'butCFG_Open
        '
        Me.butCFG_Open.Location = New System.Drawing.Point(752, 138)
        Me.butCFG_Open.Name = "butCFG_Open"
        Me.butCFG_Open.Size = New System.Drawing.Size(149, 33)
        Me.butCFG_Open.TabIndex = 18
        Me.butCFG_Open.Text = "Import Config."
        Me.butCFG_Open.UseVisualStyleBackColor = True
        '
        'Tab_Config
        '
        Me.Tab_Config.Controls.Add(Me.tpgConfigDevice)
        Me.Tab_Config.Controls.Add(Me.tpgCH1Config)
        Me.Tab_Config.Controls.Add(Me.tpgUserConfig)
        Me.Tab_Config.Controls.Add(Me.tpgSwitchConfig)
        Me.Tab_Config.Controls.Add(Me.tpgHW_Cal)
        Me.Tab_Config.Location = New System.Drawing.Point(6, 6)
        Me.Tab_Config.Name = "Tab_Config"
        Me.Tab_Config.SelectedIndex = 0
        Me.Tab_Config.Size = New System.Drawing.Size(718, 529)
        Me.Tab_Config.TabIndex = 0
        '
        'tpgConfigDevice
        '
        Me.tpgConfigDevice.Controls.Add(Me.chkUseWifiHash)
        Me.tpgConfigDevice.Controls.Add(Me.GroupBox1)
        Me.tpgConfigDevice.Controls.Add(Me.gb_CFG_DEV)
        Me.tpgConfigDevice.Location = New System.Drawing.Point(4, 22)
        Me.tpgConfigDevice.Name = "tpgConfigDevice"
        Me.tpgConfigDevice.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgConfigDevice.Size = New System.Drawing.Size(710, 503)
        Me.tpgConfigDevice.TabIndex = 0
        Me.tpgConfigDevice.Text = "   Device   "
        Me.tpgConfigDevice.UseVisualStyleBackColor = True
        '
        'chkUseWifiHash
        '
        Me.chkUseWifiHash.AutoSize = True
        Me.chkUseWifiHash.Location = New System.Drawing.Point(457, 473)
        Me.chkUseWifiHash.Name = "chkUseWifiHash"
        Me.chkUseWifiHash.Size = New System.Drawing.Size(130, 17)
        Me.chkUseWifiHash.TabIndex = 11
        Me.chkUseWifiHash.Text = "Use Wifi 256 Bit Hash"
        Me.chkUseWifiHash.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.butApplyWiFiOr900)
        Me.GroupBox1.Controls.Add(Me.dgv_RADIO_CFG)
        Me.GroupBox1.Controls.Add(Me.rb_900)
        Me.GroupBox1.Controls.Add(Me.rb_WiFi)
        Me.GroupBox1.Controls.Add(Me.rb_868)
        Me.GroupBox1.Controls.Add(Me.rb_None)
        Me.GroupBox1.Controls.Add(Me.butApplyRADIO)
        Me.GroupBox1.Location = New System.Drawing.Point(325, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(375, 459)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Radio Config"
        '
        'butApplyWiFiOr900
        '
        Me.butApplyWiFiOr900.Location = New System.Drawing.Point(208, 414)
        Me.butApplyWiFiOr900.Name = "butApplyWiFiOr900"
        Me.butApplyWiFiOr900.Size = New System.Drawing.Size(149, 33)
        Me.butApplyWiFiOr900.TabIndex = 25
        Me.butApplyWiFiOr900.Text = "APPLY WiFi Config."
        Me.butApplyWiFiOr900.UseVisualStyleBackColor = True
        '
        'dgv_RADIO_CFG
        '
        Me.dgv_RADIO_CFG.AllowUserToAddRows = False
        Me.dgv_RADIO_CFG.AllowUserToDeleteRows = False
        Me.dgv_RADIO_CFG.BackgroundColor = System.Drawing.Color.White
        Me.dgv_RADIO_CFG.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_RADIO_CFG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_RADIO_CFG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_RADIO_CFG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_RADIO_CFG.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_RADIO_CFG.Location = New System.Drawing.Point(19, 46)
        Me.dgv_RADIO_CFG.Name = "dgv_RADIO_CFG"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_RADIO_CFG.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv_RADIO_CFG.RowHeadersWidth = 200
        Me.dgv_RADIO_CFG.Size = New System.Drawing.Size(338, 357)
        Me.dgv_RADIO_CFG.TabIndex = 8
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn1.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'rb_900
        '
        Me.rb_900.AutoSize = True
        Me.rb_900.Enabled = False
        Me.rb_900.Location = New System.Drawing.Point(19, 19)
        Me.rb_900.Name = "rb_900"
        Me.rb_900.Size = New System.Drawing.Size(99, 17)
        Me.rb_900.TabIndex = 0
        Me.rb_900.Text = "900 MHz Radio"
        Me.rb_900.UseVisualStyleBackColor = True
        '
        'rb_WiFi
        '
        Me.rb_WiFi.AutoSize = True
        Me.rb_WiFi.Enabled = False
        Me.rb_WiFi.Location = New System.Drawing.Point(141, 19)
        Me.rb_WiFi.Name = "rb_WiFi"
        Me.rb_WiFi.Size = New System.Drawing.Size(77, 17)
        Me.rb_WiFi.TabIndex = 1
        Me.rb_WiFi.Text = "WiFi Radio"
        Me.rb_WiFi.UseVisualStyleBackColor = True
        '
        'rb_868
        '
        Me.rb_868.AutoSize = True
        Me.rb_868.Enabled = False
        Me.rb_868.Location = New System.Drawing.Point(244, 19)
        Me.rb_868.Name = "rb_868"
        Me.rb_868.Size = New System.Drawing.Size(99, 17)
        Me.rb_868.TabIndex = 2
        Me.rb_868.Text = "868 MHz Radio"
        Me.rb_868.UseVisualStyleBackColor = True
        '
        'rb_None
        '
        Me.rb_None.AutoSize = True
        Me.rb_None.Enabled = False
        Me.rb_None.Location = New System.Drawing.Point(299, 8)
        Me.rb_None.Name = "rb_None"
        Me.rb_None.Size = New System.Drawing.Size(70, 17)
        Me.rb_None.TabIndex = 3
        Me.rb_None.Text = "No Radio"
        Me.rb_None.UseVisualStyleBackColor = True
        Me.rb_None.Visible = False
        '
        'butApplyRADIO
        '
        Me.butApplyRADIO.Location = New System.Drawing.Point(27, 414)
        Me.butApplyRADIO.Name = "butApplyRADIO"
        Me.butApplyRADIO.Size = New System.Drawing.Size(149, 33)
        Me.butApplyRADIO.TabIndex = 17
        Me.butApplyRADIO.Text = "APPLY Radio Config."
        Me.butApplyRADIO.UseVisualStyleBackColor = True
        '
        'gb_CFG_DEV
        '
        Me.gb_CFG_DEV.Controls.Add(Me.dgv_DEV_CFG)
        Me.gb_CFG_DEV.Controls.Add(Me.butApplyGENERAL)
        Me.gb_CFG_DEV.Location = New System.Drawing.Point(16, 9)
        Me.gb_CFG_DEV.Name = "gb_CFG_DEV"
        Me.gb_CFG_DEV.Size = New System.Drawing.Size(294, 458)
        Me.gb_CFG_DEV.TabIndex = 9
        Me.gb_CFG_DEV.TabStop = False
        Me.gb_CFG_DEV.Text = "General Config"
        '
        'dgv_DEV_CFG
        '
        Me.dgv_DEV_CFG.AllowUserToAddRows = False
        Me.dgv_DEV_CFG.AllowUserToDeleteRows = False
        Me.dgv_DEV_CFG.BackgroundColor = System.Drawing.Color.White
        Me.dgv_DEV_CFG.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_DEV_CFG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgv_DEV_CFG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_DEV_CFG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dev_Config})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_DEV_CFG.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgv_DEV_CFG.Location = New System.Drawing.Point(19, 29)
        Me.dgv_DEV_CFG.Name = "dgv_DEV_CFG"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_DEV_CFG.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgv_DEV_CFG.RowHeadersWidth = 150
        Me.dgv_DEV_CFG.Size = New System.Drawing.Size(254, 311)
        Me.dgv_DEV_CFG.TabIndex = 8
        '
        'dev_Config
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.NullValue = Nothing
        Me.dev_Config.DefaultCellStyle = DataGridViewCellStyle8
        Me.dev_Config.HeaderText = "Value"
        Me.dev_Config.Name = "dev_Config"
        '
        'butApplyGENERAL
        '
        Me.butApplyGENERAL.Location = New System.Drawing.Point(58, 413)
        Me.butApplyGENERAL.Name = "butApplyGENERAL"
        Me.butApplyGENERAL.Size = New System.Drawing.Size(149, 33)
        Me.butApplyGENERAL.TabIndex = 16
        Me.butApplyGENERAL.Text = "APPLY General Config."
        Me.butApplyGENERAL.UseVisualStyleBackColor = True
        '
        'tpgCH1Config
        '
        Me.tpgCH1Config.Controls.Add(Me.gbHW_CH1)
        Me.tpgCH1Config.Controls.Add(Me.GroupBox3)
        Me.tpgCH1Config.Controls.Add(Me.butApplyHW)
        Me.tpgCH1Config.Location = New System.Drawing.Point(4, 22)
        Me.tpgCH1Config.Name = "tpgCH1Config"
        Me.tpgCH1Config.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCH1Config.Size = New System.Drawing.Size(710, 503)
        Me.tpgCH1Config.TabIndex = 1
        Me.tpgCH1Config.Text = "   Chan Hardware Config   "
        Me.tpgCH1Config.UseVisualStyleBackColor = True
        '
        'gbHW_CH1
        '
        Me.gbHW_CH1.Controls.Add(Me.butRTD_Type_CH1_Set)
        Me.gbHW_CH1.Controls.Add(Me.cmbRTD_Type_CH1)
        Me.gbHW_CH1.Controls.Add(Me.Label49)
        Me.gbHW_CH1.Controls.Add(Me.butScaleCalcCH1)
        Me.gbHW_CH1.Controls.Add(Me.txtSourceAmps_1)
        Me.gbHW_CH1.Controls.Add(Me.Label7)
        Me.gbHW_CH1.Controls.Add(Me.cmbDecimals_1)
        Me.gbHW_CH1.Controls.Add(Me.Label6)
        Me.gbHW_CH1.Controls.Add(Me.cmbMeasureType_1)
        Me.gbHW_CH1.Controls.Add(Me.Label4)
        Me.gbHW_CH1.Controls.Add(Me.cmbInputType_1)
        Me.gbHW_CH1.Controls.Add(Me.Label3)
        Me.gbHW_CH1.Controls.Add(Me.dgv_HW_CH1)
        Me.gbHW_CH1.Location = New System.Drawing.Point(19, 22)
        Me.gbHW_CH1.Name = "gbHW_CH1"
        Me.gbHW_CH1.Size = New System.Drawing.Size(294, 414)
        Me.gbHW_CH1.TabIndex = 10
        Me.gbHW_CH1.TabStop = False
        Me.gbHW_CH1.Text = "CH 1 Hardware Config"
        '
        'butRTD_Type_CH1_Set
        '
        Me.butRTD_Type_CH1_Set.Location = New System.Drawing.Point(215, 70)
        Me.butRTD_Type_CH1_Set.Name = "butRTD_Type_CH1_Set"
        Me.butRTD_Type_CH1_Set.Size = New System.Drawing.Size(50, 21)
        Me.butRTD_Type_CH1_Set.TabIndex = 23
        Me.butRTD_Type_CH1_Set.Text = "Set"
        Me.butRTD_Type_CH1_Set.UseVisualStyleBackColor = True
        Me.butRTD_Type_CH1_Set.Visible = False
        '
        'cmbRTD_Type_CH1
        '
        Me.cmbRTD_Type_CH1.FormattingEnabled = True
        Me.cmbRTD_Type_CH1.Items.AddRange(New Object() {"QTI", "Thermologic", "Cryo"})
        Me.cmbRTD_Type_CH1.Location = New System.Drawing.Point(122, 70)
        Me.cmbRTD_Type_CH1.Name = "cmbRTD_Type_CH1"
        Me.cmbRTD_Type_CH1.Size = New System.Drawing.Size(87, 21)
        Me.cmbRTD_Type_CH1.TabIndex = 22
        Me.cmbRTD_Type_CH1.Text = "QTI"
        Me.cmbRTD_Type_CH1.Visible = False
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(7, 70)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(109, 18)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "RTD Type:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label49.Visible = False
        '
        'butScaleCalcCH1
        '
        Me.butScaleCalcCH1.Location = New System.Drawing.Point(54, 347)
        Me.butScaleCalcCH1.Name = "butScaleCalcCH1"
        Me.butScaleCalcCH1.Size = New System.Drawing.Size(177, 26)
        Me.butScaleCalcCH1.TabIndex = 19
        Me.butScaleCalcCH1.Text = "4-20 mA and Volts Scale Calc"
        Me.butScaleCalcCH1.UseVisualStyleBackColor = True
        '
        'txtSourceAmps_1
        '
        Me.txtSourceAmps_1.Location = New System.Drawing.Point(122, 129)
        Me.txtSourceAmps_1.Name = "txtSourceAmps_1"
        Me.txtSourceAmps_1.Size = New System.Drawing.Size(87, 20)
        Me.txtSourceAmps_1.TabIndex = 18
        Me.txtSourceAmps_1.Text = "0.001004"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 17)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "RTD Source Amps:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDecimals_1
        '
        Me.cmbDecimals_1.FormattingEnabled = True
        Me.cmbDecimals_1.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.cmbDecimals_1.Location = New System.Drawing.Point(121, 101)
        Me.cmbDecimals_1.Name = "cmbDecimals_1"
        Me.cmbDecimals_1.Size = New System.Drawing.Size(121, 21)
        Me.cmbDecimals_1.TabIndex = 16
        Me.cmbDecimals_1.Text = "2"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 17)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Display Decimals:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMeasureType_1
        '
        Me.cmbMeasureType_1.FormattingEnabled = True
        Me.cmbMeasureType_1.Items.AddRange(New Object() {"RTD", "Voltage (0-30)", "Current (4-20 mA)"})
        Me.cmbMeasureType_1.Location = New System.Drawing.Point(121, 43)
        Me.cmbMeasureType_1.Name = "cmbMeasureType_1"
        Me.cmbMeasureType_1.Size = New System.Drawing.Size(121, 21)
        Me.cmbMeasureType_1.TabIndex = 12
        Me.cmbMeasureType_1.Text = "Temperature"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 18)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Measurement Type:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbInputType_1
        '
        Me.cmbInputType_1.FormattingEnabled = True
        Me.cmbInputType_1.Items.AddRange(New Object() {"Not Used", "RTD", "0 - 1 Volts", "0 - 5 Volts", "0 - 30 Volts", "4-20 Clipped (Special Case)", "4-20 mA (Standard)", "I2C SHT25 Temp Only", "I2C SHT25 RH Only", "I2C SDP Diff Press", "10K Thermistor"})
        Me.cmbInputType_1.Location = New System.Drawing.Point(121, 19)
        Me.cmbInputType_1.Name = "cmbInputType_1"
        Me.cmbInputType_1.Size = New System.Drawing.Size(167, 21)
        Me.cmbInputType_1.TabIndex = 10
        Me.cmbInputType_1.Text = "RTD"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(22, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Input Type:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgv_HW_CH1
        '
        Me.dgv_HW_CH1.AllowUserToAddRows = False
        Me.dgv_HW_CH1.AllowUserToDeleteRows = False
        Me.dgv_HW_CH1.BackgroundColor = System.Drawing.Color.White
        Me.dgv_HW_CH1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_HW_CH1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgv_HW_CH1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_HW_CH1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_HW_CH1.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgv_HW_CH1.Location = New System.Drawing.Point(45, 157)
        Me.dgv_HW_CH1.Name = "dgv_HW_CH1"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_HW_CH1.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgv_HW_CH1.RowHeadersWidth = 90
        Me.dgv_HW_CH1.Size = New System.Drawing.Size(232, 176)
        Me.dgv_HW_CH1.TabIndex = 8
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.NullValue = Nothing
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn2.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.butRTD_Type_CH2_Set)
        Me.GroupBox3.Controls.Add(Me.cmbRTD_Type_CH2)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.butScaleCalcCH2)
        Me.GroupBox3.Controls.Add(Me.txtSourceAmps_2)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.cmbDecimals_2)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cmbMeasureType_2)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.cmbInputType_2)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.dgv_HW_CH2)
        Me.GroupBox3.Location = New System.Drawing.Point(346, 22)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(294, 414)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "CH2 Hardware Config"
        '
        'butRTD_Type_CH2_Set
        '
        Me.butRTD_Type_CH2_Set.Location = New System.Drawing.Point(209, 69)
        Me.butRTD_Type_CH2_Set.Name = "butRTD_Type_CH2_Set"
        Me.butRTD_Type_CH2_Set.Size = New System.Drawing.Size(50, 21)
        Me.butRTD_Type_CH2_Set.TabIndex = 25
        Me.butRTD_Type_CH2_Set.Text = "Set"
        Me.butRTD_Type_CH2_Set.UseVisualStyleBackColor = True
        Me.butRTD_Type_CH2_Set.Visible = False
        '
        'cmbRTD_Type_CH2
        '
        Me.cmbRTD_Type_CH2.FormattingEnabled = True
        Me.cmbRTD_Type_CH2.Items.AddRange(New Object() {"QTI", "Thermologic", "Cryo"})
        Me.cmbRTD_Type_CH2.Location = New System.Drawing.Point(121, 70)
        Me.cmbRTD_Type_CH2.Name = "cmbRTD_Type_CH2"
        Me.cmbRTD_Type_CH2.Size = New System.Drawing.Size(82, 21)
        Me.cmbRTD_Type_CH2.TabIndex = 24
        Me.cmbRTD_Type_CH2.Text = "QTI"
        Me.cmbRTD_Type_CH2.Visible = False
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(6, 70)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(109, 18)
        Me.Label52.TabIndex = 23
        Me.Label52.Text = "RTD Type:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label52.Visible = False
        '
        'butScaleCalcCH2
        '
        Me.butScaleCalcCH2.Location = New System.Drawing.Point(64, 347)
        Me.butScaleCalcCH2.Name = "butScaleCalcCH2"
        Me.butScaleCalcCH2.Size = New System.Drawing.Size(177, 26)
        Me.butScaleCalcCH2.TabIndex = 20
        Me.butScaleCalcCH2.Text = "4-20 mA and Volts Scale Calc"
        Me.butScaleCalcCH2.UseVisualStyleBackColor = True
        '
        'txtSourceAmps_2
        '
        Me.txtSourceAmps_2.Location = New System.Drawing.Point(122, 130)
        Me.txtSourceAmps_2.Name = "txtSourceAmps_2"
        Me.txtSourceAmps_2.Size = New System.Drawing.Size(81, 20)
        Me.txtSourceAmps_2.TabIndex = 18
        Me.txtSourceAmps_2.Text = "0.001004"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(5, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 17)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "RTD Source Amps:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbDecimals_2
        '
        Me.cmbDecimals_2.FormattingEnabled = True
        Me.cmbDecimals_2.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.cmbDecimals_2.Location = New System.Drawing.Point(121, 104)
        Me.cmbDecimals_2.Name = "cmbDecimals_2"
        Me.cmbDecimals_2.Size = New System.Drawing.Size(121, 21)
        Me.cmbDecimals_2.TabIndex = 16
        Me.cmbDecimals_2.Text = "2"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(5, 108)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 17)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Display Decimals:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMeasureType_2
        '
        Me.cmbMeasureType_2.FormattingEnabled = True
        Me.cmbMeasureType_2.Items.AddRange(New Object() {"RTD", "Voltage (0-30)", "Current (4-20 mA)"})
        Me.cmbMeasureType_2.Location = New System.Drawing.Point(121, 45)
        Me.cmbMeasureType_2.Name = "cmbMeasureType_2"
        Me.cmbMeasureType_2.Size = New System.Drawing.Size(121, 21)
        Me.cmbMeasureType_2.TabIndex = 12
        Me.cmbMeasureType_2.Text = "Temperature"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 18)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Measurement Type:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbInputType_2
        '
        Me.cmbInputType_2.FormattingEnabled = True
        Me.cmbInputType_2.Items.AddRange(New Object() {"Not Used", "RTD", "0 - 1 Volts", "0 - 5 Volts", "0 - 30 Volts", "4-20 Clipped (Special Case)", "4-20 mA (Standard)", "I2C SHT25 Temp Only", "I2C SHT25 RH Only", "I2C SDP Diff Press"})
        Me.cmbInputType_2.Location = New System.Drawing.Point(121, 19)
        Me.cmbInputType_2.Name = "cmbInputType_2"
        Me.cmbInputType_2.Size = New System.Drawing.Size(167, 21)
        Me.cmbInputType_2.TabIndex = 10
        Me.cmbInputType_2.Text = "RTD"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(22, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 18)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Input Type:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgv_HW_CH2
        '
        Me.dgv_HW_CH2.AllowUserToAddRows = False
        Me.dgv_HW_CH2.AllowUserToDeleteRows = False
        Me.dgv_HW_CH2.BackgroundColor = System.Drawing.Color.White
        Me.dgv_HW_CH2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_HW_CH2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgv_HW_CH2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_HW_CH2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_HW_CH2.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgv_HW_CH2.Location = New System.Drawing.Point(45, 157)
        Me.dgv_HW_CH2.Name = "dgv_HW_CH2"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_HW_CH2.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgv_HW_CH2.RowHeadersWidth = 90
        Me.dgv_HW_CH2.Size = New System.Drawing.Size(223, 176)
        Me.dgv_HW_CH2.TabIndex = 8
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn5.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'butApplyHW
        '
        Me.butApplyHW.Location = New System.Drawing.Point(244, 457)
        Me.butApplyHW.Name = "butApplyHW"
        Me.butApplyHW.Size = New System.Drawing.Size(149, 33)
        Me.butApplyHW.TabIndex = 19
        Me.butApplyHW.Text = "APPLY Hardware Config."
        Me.butApplyHW.UseVisualStyleBackColor = True
        '
        'tpgUserConfig
        '
        Me.tpgUserConfig.Controls.Add(Me.rbUserAlarmSuppressAudibleAndLED)
        Me.tpgUserConfig.Controls.Add(Me.rbUserAlarmSuppressAudibleOnly)
        Me.tpgUserConfig.Controls.Add(Me.rbUserAlarmSuppressNone)
        Me.tpgUserConfig.Controls.Add(Me.Label28)
        Me.tpgUserConfig.Controls.Add(Me.txtUserALARM_XMIT)
        Me.tpgUserConfig.Controls.Add(Me.Label29)
        Me.tpgUserConfig.Controls.Add(Me.butApplyUSER)
        Me.tpgUserConfig.Controls.Add(Me.Label25)
        Me.tpgUserConfig.Controls.Add(Me.txtUserSTD_XMIT)
        Me.tpgUserConfig.Controls.Add(Me.Label27)
        Me.tpgUserConfig.Controls.Add(Me.gbUser_CH1)
        Me.tpgUserConfig.Controls.Add(Me.GroupBox2)
        Me.tpgUserConfig.Location = New System.Drawing.Point(4, 22)
        Me.tpgUserConfig.Name = "tpgUserConfig"
        Me.tpgUserConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgUserConfig.Size = New System.Drawing.Size(710, 503)
        Me.tpgUserConfig.TabIndex = 2
        Me.tpgUserConfig.Text = "   User Config   "
        Me.tpgUserConfig.UseVisualStyleBackColor = True
        '
        'rbUserAlarmSuppressAudibleAndLED
        '
        Me.rbUserAlarmSuppressAudibleAndLED.AutoSize = True
        Me.rbUserAlarmSuppressAudibleAndLED.Location = New System.Drawing.Point(352, 68)
        Me.rbUserAlarmSuppressAudibleAndLED.Name = "rbUserAlarmSuppressAudibleAndLED"
        Me.rbUserAlarmSuppressAudibleAndLED.Size = New System.Drawing.Size(146, 17)
        Me.rbUserAlarmSuppressAudibleAndLED.TabIndex = 29
        Me.rbUserAlarmSuppressAudibleAndLED.TabStop = True
        Me.rbUserAlarmSuppressAudibleAndLED.Text = "Supress Audible and LED"
        Me.rbUserAlarmSuppressAudibleAndLED.UseVisualStyleBackColor = True
        '
        'rbUserAlarmSuppressAudibleOnly
        '
        Me.rbUserAlarmSuppressAudibleOnly.AutoSize = True
        Me.rbUserAlarmSuppressAudibleOnly.Location = New System.Drawing.Point(216, 68)
        Me.rbUserAlarmSuppressAudibleOnly.Name = "rbUserAlarmSuppressAudibleOnly"
        Me.rbUserAlarmSuppressAudibleOnly.Size = New System.Drawing.Size(101, 17)
        Me.rbUserAlarmSuppressAudibleOnly.TabIndex = 28
        Me.rbUserAlarmSuppressAudibleOnly.TabStop = True
        Me.rbUserAlarmSuppressAudibleOnly.Text = "Supress Audible"
        Me.rbUserAlarmSuppressAudibleOnly.UseVisualStyleBackColor = True
        '
        'rbUserAlarmSuppressNone
        '
        Me.rbUserAlarmSuppressNone.AutoSize = True
        Me.rbUserAlarmSuppressNone.Location = New System.Drawing.Point(56, 68)
        Me.rbUserAlarmSuppressNone.Name = "rbUserAlarmSuppressNone"
        Me.rbUserAlarmSuppressNone.Size = New System.Drawing.Size(130, 17)
        Me.rbUserAlarmSuppressNone.TabIndex = 27
        Me.rbUserAlarmSuppressNone.TabStop = True
        Me.rbUserAlarmSuppressNone.Text = "Normal Local Alarming"
        Me.rbUserAlarmSuppressNone.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(259, 41)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(93, 18)
        Me.Label28.TabIndex = 26
        Me.Label28.Text = "Seconds"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserALARM_XMIT
        '
        Me.txtUserALARM_XMIT.Location = New System.Drawing.Point(216, 41)
        Me.txtUserALARM_XMIT.Name = "txtUserALARM_XMIT"
        Me.txtUserALARM_XMIT.Size = New System.Drawing.Size(37, 20)
        Me.txtUserALARM_XMIT.TabIndex = 25
        Me.txtUserALARM_XMIT.Text = "60"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(49, 41)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(161, 18)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "Alarm Transmit Interval:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butApplyUSER
        '
        Me.butApplyUSER.Location = New System.Drawing.Point(262, 440)
        Me.butApplyUSER.Name = "butApplyUSER"
        Me.butApplyUSER.Size = New System.Drawing.Size(149, 33)
        Me.butApplyUSER.TabIndex = 20
        Me.butApplyUSER.Text = "APPLY User Config."
        Me.butApplyUSER.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(259, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(93, 18)
        Me.Label25.TabIndex = 23
        Me.Label25.Text = "Seconds"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserSTD_XMIT
        '
        Me.txtUserSTD_XMIT.Location = New System.Drawing.Point(216, 15)
        Me.txtUserSTD_XMIT.Name = "txtUserSTD_XMIT"
        Me.txtUserSTD_XMIT.Size = New System.Drawing.Size(37, 20)
        Me.txtUserSTD_XMIT.TabIndex = 22
        Me.txtUserSTD_XMIT.Text = "60"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(49, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(161, 18)
        Me.Label27.TabIndex = 21
        Me.Label27.Text = "Standard Transmit Interval:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbUser_CH1
        '
        Me.gbUser_CH1.Controls.Add(Me.cmbUoM_1)
        Me.gbUser_CH1.Controls.Add(Me.Label5)
        Me.gbUser_CH1.Controls.Add(Me.dgv_User_CH1)
        Me.gbUser_CH1.Location = New System.Drawing.Point(21, 105)
        Me.gbUser_CH1.Name = "gbUser_CH1"
        Me.gbUser_CH1.Size = New System.Drawing.Size(294, 288)
        Me.gbUser_CH1.TabIndex = 11
        Me.gbUser_CH1.TabStop = False
        Me.gbUser_CH1.Text = "Chan 1 User Settings Config"
        '
        'cmbUoM_1
        '
        Me.cmbUoM_1.FormattingEnabled = True
        Me.cmbUoM_1.Items.AddRange(New Object() {"RTD", "Voltage (0-30)", "Current (4-20 mA)"})
        Me.cmbUoM_1.Location = New System.Drawing.Point(140, 25)
        Me.cmbUoM_1.Name = "cmbUoM_1"
        Me.cmbUoM_1.Size = New System.Drawing.Size(92, 21)
        Me.cmbUoM_1.TabIndex = 16
        Me.cmbUoM_1.Tag = ""
        Me.cmbUoM_1.Text = "° C"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(25, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 17)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Measurement Unit:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgv_User_CH1
        '
        Me.dgv_User_CH1.AllowUserToAddRows = False
        Me.dgv_User_CH1.AllowUserToDeleteRows = False
        Me.dgv_User_CH1.BackgroundColor = System.Drawing.Color.White
        Me.dgv_User_CH1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_User_CH1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgv_User_CH1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_User_CH1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_User_CH1.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgv_User_CH1.Location = New System.Drawing.Point(16, 69)
        Me.dgv_User_CH1.Name = "dgv_User_CH1"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_User_CH1.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dgv_User_CH1.RowHeadersWidth = 150
        Me.dgv_User_CH1.Size = New System.Drawing.Size(254, 203)
        Me.dgv_User_CH1.TabIndex = 8
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn3.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbUoM_2)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.dgv_User_CH2)
        Me.GroupBox2.Location = New System.Drawing.Point(356, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(294, 288)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Chan 2 User Settings Config"
        '
        'cmbUoM_2
        '
        Me.cmbUoM_2.FormattingEnabled = True
        Me.cmbUoM_2.Items.AddRange(New Object() {"RTD", "Voltage (0-30)", "Current (4-20 mA)"})
        Me.cmbUoM_2.Location = New System.Drawing.Point(145, 25)
        Me.cmbUoM_2.Name = "cmbUoM_2"
        Me.cmbUoM_2.Size = New System.Drawing.Size(87, 21)
        Me.cmbUoM_2.TabIndex = 16
        Me.cmbUoM_2.Tag = ""
        Me.cmbUoM_2.Text = "° C"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(30, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 17)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Measurement Unit:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgv_User_CH2
        '
        Me.dgv_User_CH2.AllowUserToAddRows = False
        Me.dgv_User_CH2.AllowUserToDeleteRows = False
        Me.dgv_User_CH2.BackgroundColor = System.Drawing.Color.White
        Me.dgv_User_CH2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_User_CH2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.dgv_User_CH2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_User_CH2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_User_CH2.DefaultCellStyle = DataGridViewCellStyle22
        Me.dgv_User_CH2.Location = New System.Drawing.Point(19, 69)
        Me.dgv_User_CH2.Name = "dgv_User_CH2"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_User_CH2.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.dgv_User_CH2.RowHeadersWidth = 150
        Me.dgv_User_CH2.Size = New System.Drawing.Size(254, 203)
        Me.dgv_User_CH2.TabIndex = 8
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn4.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'tpgSwitchConfig
        '
        Me.tpgSwitchConfig.Controls.Add(Me.GroupBox5)
        Me.tpgSwitchConfig.Controls.Add(Me.GroupBox4)
        Me.tpgSwitchConfig.Controls.Add(Me.butApplySWITCHnPOWER)
        Me.tpgSwitchConfig.Location = New System.Drawing.Point(4, 22)
        Me.tpgSwitchConfig.Name = "tpgSwitchConfig"
        Me.tpgSwitchConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSwitchConfig.Size = New System.Drawing.Size(710, 503)
        Me.tpgSwitchConfig.TabIndex = 3
        Me.tpgSwitchConfig.Text = "   Switch / Power   "
        Me.tpgSwitchConfig.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbLocalAlertSupressAudibleAndLED)
        Me.GroupBox5.Controls.Add(Me.rbLocalAlertSupressAudible)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.rbLocalAlertSupressNone)
        Me.GroupBox5.Controls.Add(Me.butSetFactoryCalDateToday)
        Me.GroupBox5.Controls.Add(Me.chkPowerFirstTimeFlag)
        Me.GroupBox5.Controls.Add(Me.txtFactoryCalDate)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtPowerSleepDelay)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.txtPowerI2CWarmUp)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Location = New System.Drawing.Point(38, 224)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(329, 208)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Power Settings"
        '
        'rbLocalAlertSupressAudibleAndLED
        '
        Me.rbLocalAlertSupressAudibleAndLED.AutoSize = True
        Me.rbLocalAlertSupressAudibleAndLED.Location = New System.Drawing.Point(205, 172)
        Me.rbLocalAlertSupressAudibleAndLED.Name = "rbLocalAlertSupressAudibleAndLED"
        Me.rbLocalAlertSupressAudibleAndLED.Size = New System.Drawing.Size(105, 17)
        Me.rbLocalAlertSupressAudibleAndLED.TabIndex = 32
        Me.rbLocalAlertSupressAudibleAndLED.TabStop = True
        Me.rbLocalAlertSupressAudibleAndLED.Text = "Audible and LED"
        Me.rbLocalAlertSupressAudibleAndLED.UseVisualStyleBackColor = True
        '
        'rbLocalAlertSupressAudible
        '
        Me.rbLocalAlertSupressAudible.AutoSize = True
        Me.rbLocalAlertSupressAudible.Location = New System.Drawing.Point(102, 172)
        Me.rbLocalAlertSupressAudible.Name = "rbLocalAlertSupressAudible"
        Me.rbLocalAlertSupressAudible.Size = New System.Drawing.Size(84, 17)
        Me.rbLocalAlertSupressAudible.TabIndex = 31
        Me.rbLocalAlertSupressAudible.TabStop = True
        Me.rbLocalAlertSupressAudible.Text = "Audible Only"
        Me.rbLocalAlertSupressAudible.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(21, 151)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(159, 18)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "Local Alert Suppression:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbLocalAlertSupressNone
        '
        Me.rbLocalAlertSupressNone.AutoSize = True
        Me.rbLocalAlertSupressNone.Location = New System.Drawing.Point(24, 172)
        Me.rbLocalAlertSupressNone.Name = "rbLocalAlertSupressNone"
        Me.rbLocalAlertSupressNone.Size = New System.Drawing.Size(51, 17)
        Me.rbLocalAlertSupressNone.TabIndex = 29
        Me.rbLocalAlertSupressNone.TabStop = True
        Me.rbLocalAlertSupressNone.Text = "None"
        Me.rbLocalAlertSupressNone.UseVisualStyleBackColor = True
        '
        'butSetFactoryCalDateToday
        '
        Me.butSetFactoryCalDateToday.Location = New System.Drawing.Point(194, 90)
        Me.butSetFactoryCalDateToday.Name = "butSetFactoryCalDateToday"
        Me.butSetFactoryCalDateToday.Size = New System.Drawing.Size(87, 23)
        Me.butSetFactoryCalDateToday.TabIndex = 28
        Me.butSetFactoryCalDateToday.Text = "Set Today"
        Me.butSetFactoryCalDateToday.UseVisualStyleBackColor = True
        '
        'chkPowerFirstTimeFlag
        '
        Me.chkPowerFirstTimeFlag.AutoSize = True
        Me.chkPowerFirstTimeFlag.Location = New System.Drawing.Point(116, 125)
        Me.chkPowerFirstTimeFlag.Name = "chkPowerFirstTimeFlag"
        Me.chkPowerFirstTimeFlag.Size = New System.Drawing.Size(118, 17)
        Me.chkPowerFirstTimeFlag.TabIndex = 27
        Me.chkPowerFirstTimeFlag.Text = "First Power-Up Flag"
        Me.chkPowerFirstTimeFlag.UseVisualStyleBackColor = True
        '
        'txtFactoryCalDate
        '
        Me.txtFactoryCalDate.Location = New System.Drawing.Point(116, 92)
        Me.txtFactoryCalDate.Name = "txtFactoryCalDate"
        Me.txtFactoryCalDate.Size = New System.Drawing.Size(66, 20)
        Me.txtFactoryCalDate.TabIndex = 25
        Me.txtFactoryCalDate.Text = "1/1/2000"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(17, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 18)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "Factory Cal Date:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(188, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 18)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Seconds"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPowerSleepDelay
        '
        Me.txtPowerSleepDelay.Location = New System.Drawing.Point(116, 24)
        Me.txtPowerSleepDelay.Name = "txtPowerSleepDelay"
        Me.txtPowerSleepDelay.Size = New System.Drawing.Size(66, 20)
        Me.txtPowerSleepDelay.TabIndex = 22
        Me.txtPowerSleepDelay.Text = "60"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(17, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(93, 18)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Sleep Delay:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(188, 57)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 18)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "milli-Seconds"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPowerI2CWarmUp
        '
        Me.txtPowerI2CWarmUp.Location = New System.Drawing.Point(116, 57)
        Me.txtPowerI2CWarmUp.Name = "txtPowerI2CWarmUp"
        Me.txtPowerI2CWarmUp.Size = New System.Drawing.Size(66, 20)
        Me.txtPowerI2CWarmUp.TabIndex = 19
        Me.txtPowerI2CWarmUp.Text = "150"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(17, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(93, 18)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "I2C Warm Up:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.txtSwitchAlarmDelay)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.cmbSwitchType)
        Me.GroupBox4.Controls.Add(Me.rbSwitchAlarmClosed)
        Me.GroupBox4.Controls.Add(Me.rbSwitchAlarmOpen)
        Me.GroupBox4.Controls.Add(Me.chkSwitchAlarmEnabled)
        Me.GroupBox4.Location = New System.Drawing.Point(38, 29)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(329, 172)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Switch Settings"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(188, 122)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 18)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Seconds"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSwitchAlarmDelay
        '
        Me.txtSwitchAlarmDelay.Location = New System.Drawing.Point(116, 122)
        Me.txtSwitchAlarmDelay.Name = "txtSwitchAlarmDelay"
        Me.txtSwitchAlarmDelay.Size = New System.Drawing.Size(66, 20)
        Me.txtSwitchAlarmDelay.TabIndex = 19
        Me.txtSwitchAlarmDelay.Text = "60"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(17, 122)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 18)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Alarm Delay:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(21, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 18)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Switch Type:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSwitchType
        '
        Me.cmbSwitchType.FormattingEnabled = True
        Me.cmbSwitchType.Items.AddRange(New Object() {"Not Used", "Door", "Contact", "Motion"})
        Me.cmbSwitchType.Location = New System.Drawing.Point(116, 19)
        Me.cmbSwitchType.Name = "cmbSwitchType"
        Me.cmbSwitchType.Size = New System.Drawing.Size(102, 21)
        Me.cmbSwitchType.TabIndex = 11
        Me.cmbSwitchType.Text = "Door"
        '
        'rbSwitchAlarmClosed
        '
        Me.rbSwitchAlarmClosed.AutoSize = True
        Me.rbSwitchAlarmClosed.Location = New System.Drawing.Point(116, 97)
        Me.rbSwitchAlarmClosed.Name = "rbSwitchAlarmClosed"
        Me.rbSwitchAlarmClosed.Size = New System.Drawing.Size(115, 17)
        Me.rbSwitchAlarmClosed.TabIndex = 3
        Me.rbSwitchAlarmClosed.Text = "Alarm when Closed"
        Me.rbSwitchAlarmClosed.UseVisualStyleBackColor = True
        '
        'rbSwitchAlarmOpen
        '
        Me.rbSwitchAlarmOpen.AutoSize = True
        Me.rbSwitchAlarmOpen.Checked = True
        Me.rbSwitchAlarmOpen.Location = New System.Drawing.Point(116, 73)
        Me.rbSwitchAlarmOpen.Name = "rbSwitchAlarmOpen"
        Me.rbSwitchAlarmOpen.Size = New System.Drawing.Size(109, 17)
        Me.rbSwitchAlarmOpen.TabIndex = 2
        Me.rbSwitchAlarmOpen.TabStop = True
        Me.rbSwitchAlarmOpen.Text = "Alarm when Open"
        Me.rbSwitchAlarmOpen.UseVisualStyleBackColor = True
        '
        'chkSwitchAlarmEnabled
        '
        Me.chkSwitchAlarmEnabled.AutoSize = True
        Me.chkSwitchAlarmEnabled.Location = New System.Drawing.Point(116, 50)
        Me.chkSwitchAlarmEnabled.Name = "chkSwitchAlarmEnabled"
        Me.chkSwitchAlarmEnabled.Size = New System.Drawing.Size(94, 17)
        Me.chkSwitchAlarmEnabled.TabIndex = 0
        Me.chkSwitchAlarmEnabled.Text = "Alarm Enabled"
        Me.chkSwitchAlarmEnabled.UseVisualStyleBackColor = True
        '
        'butApplySWITCHnPOWER
        '
        Me.butApplySWITCHnPOWER.Location = New System.Drawing.Point(114, 447)
        Me.butApplySWITCHnPOWER.Name = "butApplySWITCHnPOWER"
        Me.butApplySWITCHnPOWER.Size = New System.Drawing.Size(149, 33)
        Me.butApplySWITCHnPOWER.TabIndex = 21
        Me.butApplySWITCHnPOWER.Text = "APPLY Switch/Power"
        Me.butApplySWITCHnPOWER.UseVisualStyleBackColor = True
        '
        'tpgHW_Cal
        '
        Me.tpgHW_Cal.Controls.Add(Me.butHW_Cal_Apply_CH2)
        Me.tpgHW_Cal.Controls.Add(Me.butHW_Cal_Apply_CH1)
        Me.tpgHW_Cal.Controls.Add(Me.Label32)
        Me.tpgHW_Cal.Controls.Add(Me.Label31)
        Me.tpgHW_Cal.Controls.Add(Me.dgvHW_Cal_CH2)
        Me.tpgHW_Cal.Controls.Add(Me.dgvHW_Cal_CH1)
        Me.tpgHW_Cal.Location = New System.Drawing.Point(4, 22)
        Me.tpgHW_Cal.Name = "tpgHW_Cal"
        Me.tpgHW_Cal.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHW_Cal.Size = New System.Drawing.Size(710, 503)
        Me.tpgHW_Cal.TabIndex = 4
        Me.tpgHW_Cal.Text = "   Hardware Cal   "
        Me.tpgHW_Cal.UseVisualStyleBackColor = True
        '
        'butHW_Cal_Apply_CH2
        '
        Me.butHW_Cal_Apply_CH2.Location = New System.Drawing.Point(451, 407)
        Me.butHW_Cal_Apply_CH2.Name = "butHW_Cal_Apply_CH2"
        Me.butHW_Cal_Apply_CH2.Size = New System.Drawing.Size(149, 33)
        Me.butHW_Cal_Apply_CH2.TabIndex = 22
        Me.butHW_Cal_Apply_CH2.Text = "Apply Chan 2"
        Me.butHW_Cal_Apply_CH2.UseVisualStyleBackColor = True
        '
        'butHW_Cal_Apply_CH1
        '
        Me.butHW_Cal_Apply_CH1.Location = New System.Drawing.Point(98, 407)
        Me.butHW_Cal_Apply_CH1.Name = "butHW_Cal_Apply_CH1"
        Me.butHW_Cal_Apply_CH1.Size = New System.Drawing.Size(149, 33)
        Me.butHW_Cal_Apply_CH1.TabIndex = 21
        Me.butHW_Cal_Apply_CH1.Text = "Apply Chan 1"
        Me.butHW_Cal_Apply_CH1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(393, 45)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(108, 13)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "Chan 2 Hardware Cal"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(46, 45)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(108, 13)
        Me.Label31.TabIndex = 11
        Me.Label31.Text = "Chan 1 Hardware Cal"
        '
        'dgvHW_Cal_CH2
        '
        Me.dgvHW_Cal_CH2.AllowUserToAddRows = False
        Me.dgvHW_Cal_CH2.AllowUserToDeleteRows = False
        Me.dgvHW_Cal_CH2.BackgroundColor = System.Drawing.Color.White
        Me.dgvHW_Cal_CH2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHW_Cal_CH2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dgvHW_Cal_CH2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHW_Cal_CH2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7})
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvHW_Cal_CH2.DefaultCellStyle = DataGridViewCellStyle26
        Me.dgvHW_Cal_CH2.Location = New System.Drawing.Point(396, 72)
        Me.dgvHW_Cal_CH2.Name = "dgvHW_Cal_CH2"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHW_Cal_CH2.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.dgvHW_Cal_CH2.RowHeadersWidth = 150
        Me.dgvHW_Cal_CH2.Size = New System.Drawing.Size(254, 318)
        Me.dgvHW_Cal_CH2.TabIndex = 10
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.NullValue = Nothing
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn7.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'dgvHW_Cal_CH1
        '
        Me.dgvHW_Cal_CH1.AllowUserToAddRows = False
        Me.dgvHW_Cal_CH1.AllowUserToDeleteRows = False
        Me.dgvHW_Cal_CH1.BackgroundColor = System.Drawing.Color.White
        Me.dgvHW_Cal_CH1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHW_Cal_CH1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.dgvHW_Cal_CH1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHW_Cal_CH1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6})
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvHW_Cal_CH1.DefaultCellStyle = DataGridViewCellStyle30
        Me.dgvHW_Cal_CH1.Location = New System.Drawing.Point(49, 72)
        Me.dgvHW_Cal_CH1.Name = "dgvHW_Cal_CH1"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHW_Cal_CH1.RowHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.dgvHW_Cal_CH1.RowHeadersWidth = 150
        Me.dgvHW_Cal_CH1.Size = New System.Drawing.Size(254, 318)
        Me.dgvHW_Cal_CH1.TabIndex = 9
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.NullValue = Nothing
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn6.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'dgvG5Log
        '
        Me.dgvG5Log.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgvG5Log.AllowUserToAddRows = False
        Me.dgvG5Log.AllowUserToDeleteRows = False
        Me.dgvG5Log.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvG5Log.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvG5Log.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.dgvG5Log.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvG5Log.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.g5Log_Col_IDX, Me.g5Log_Col_VSC_TS, Me.g5Log_Col_VSC_TS_Local, Me.g5Log_Col_VSC_RCV_Interval, Me.g5Log_Col_SN, Me.g5Log_Col_3, Me.g5Log_Col_4, Me.g5Log_Col_5, Me.g5Log_Col_6, Me.g5Log_LinkPartner, Me.g5Log_APCount, Me.g5Log_FW_Ver, Me.g5Log_Col_VPX_RSSI, Me.g5Log_Col_Fill})
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvG5Log.DefaultCellStyle = DataGridViewCellStyle34
        Me.dgvG5Log.Location = New System.Drawing.Point(6, 64)
        Me.dgvG5Log.Name = "dgvG5Log"
        Me.dgvG5Log.ReadOnly = True
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvG5Log.RowHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.dgvG5Log.RowHeadersVisible = False
        Me.dgvG5Log.RowHeadersWidth = 60
        Me.dgvG5Log.Size = New System.Drawing.Size(770, 432)
        Me.dgvG5Log.TabIndex = 29
        '
        'g5Log_Col_IDX
        '
        Me.g5Log_Col_IDX.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.g5Log_Col_IDX.HeaderText = "IDX"
        Me.g5Log_Col_IDX.Name = "g5Log_Col_IDX"
        Me.g5Log_Col_IDX.ReadOnly = True
        Me.g5Log_Col_IDX.Width = 55
        '
        'g5Log_Col_VSC_TS
        '
        Me.g5Log_Col_VSC_TS.HeaderText = "VSC DateTime UTC"
        Me.g5Log_Col_VSC_TS.Name = "g5Log_Col_VSC_TS"
        Me.g5Log_Col_VSC_TS.ReadOnly = True
        Me.g5Log_Col_VSC_TS.Visible = False
        '
        'g5Log_Col_VSC_TS_Local
        '
        Me.g5Log_Col_VSC_TS_Local.HeaderText = "VSC DateTime Local"
        Me.g5Log_Col_VSC_TS_Local.Name = "g5Log_Col_VSC_TS_Local"
        Me.g5Log_Col_VSC_TS_Local.ReadOnly = True
        Me.g5Log_Col_VSC_TS_Local.Visible = False
        '
        'g5Log_Col_VSC_RCV_Interval
        '
        Me.g5Log_Col_VSC_RCV_Interval.HeaderText = "Interval"
        Me.g5Log_Col_VSC_RCV_Interval.Name = "g5Log_Col_VSC_RCV_Interval"
        Me.g5Log_Col_VSC_RCV_Interval.ReadOnly = True
        Me.g5Log_Col_VSC_RCV_Interval.Visible = False
        '
        'g5Log_Col_SN
        '
        Me.g5Log_Col_SN.HeaderText = "VPx SN"
        Me.g5Log_Col_SN.Name = "g5Log_Col_SN"
        Me.g5Log_Col_SN.ReadOnly = True
        '
        'g5Log_Col_3
        '
        Me.g5Log_Col_3.HeaderText = "Col 3"
        Me.g5Log_Col_3.Name = "g5Log_Col_3"
        Me.g5Log_Col_3.ReadOnly = True
        '
        'g5Log_Col_4
        '
        Me.g5Log_Col_4.HeaderText = "Col 4"
        Me.g5Log_Col_4.Name = "g5Log_Col_4"
        Me.g5Log_Col_4.ReadOnly = True
        '
        'g5Log_Col_5
        '
        Me.g5Log_Col_5.HeaderText = "Col 5"
        Me.g5Log_Col_5.Name = "g5Log_Col_5"
        Me.g5Log_Col_5.ReadOnly = True
        '
        'g5Log_Col_6
        '
        Me.g5Log_Col_6.HeaderText = "Col 6"
        Me.g5Log_Col_6.Name = "g5Log_Col_6"
        Me.g5Log_Col_6.ReadOnly = True
        '
        'g5Log_LinkPartner
        '
        Me.g5Log_LinkPartner.HeaderText = "Link Partner"
        Me.g5Log_LinkPartner.Name = "g5Log_LinkPartner"
        Me.g5Log_LinkPartner.ReadOnly = True
        '
        'g5Log_APCount
        '
        Me.g5Log_APCount.HeaderText = "APs Covering"
        Me.g5Log_APCount.Name = "g5Log_APCount"
        Me.g5Log_APCount.ReadOnly = True
        '
        'g5Log_FW_Ver
        '
        Me.g5Log_FW_Ver.HeaderText = "FW Version"
        Me.g5Log_FW_Ver.Name = "g5Log_FW_Ver"
        Me.g5Log_FW_Ver.ReadOnly = True
        '
        'g5Log_Col_VPX_RSSI
        '
        Me.g5Log_Col_VPX_RSSI.HeaderText = "RSSI"
        Me.g5Log_Col_VPX_RSSI.Name = "g5Log_Col_VPX_RSSI"
        Me.g5Log_Col_VPX_RSSI.ReadOnly = True
        '
        'g5Log_Col_Fill
        '
        Me.g5Log_Col_Fill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.g5Log_Col_Fill.HeaderText = ""
        Me.g5Log_Col_Fill.MinimumWidth = 10
        Me.g5Log_Col_Fill.Name = "g5Log_Col_Fill"
        Me.g5Log_Col_Fill.ReadOnly = True
        '
        'butOpenVPxLog
        '
        Me.butOpenVPxLog.Location = New System.Drawing.Point(351, 4)
        Me.butOpenVPxLog.Name = "butOpenVPxLog"
        Me.butOpenVPxLog.Size = New System.Drawing.Size(131, 27)
        Me.butOpenVPxLog.TabIndex = 19
        Me.butOpenVPxLog.Text = "Open G5 Log"
        Me.butOpenVPxLog.UseVisualStyleBackColor = True
        '
        'butDevConfigRead
        '
        Me.butDevConfigRead.Location = New System.Drawing.Point(196, 4)
        Me.butDevConfigRead.Name = "butDevConfigRead"
        Me.butDevConfigRead.Size = New System.Drawing.Size(137, 27)
        Me.butDevConfigRead.TabIndex = 14
        Me.butDevConfigRead.Text = "READ VPx Config."
        Me.butDevConfigRead.UseVisualStyleBackColor = True
        '
        'lblCOM_Port
        '
        Me.lblCOM_Port.AutoSize = True
        Me.lblCOM_Port.Location = New System.Drawing.Point(13, 11)
        Me.lblCOM_Port.Name = "lblCOM_Port"
        Me.lblCOM_Port.Size = New System.Drawing.Size(56, 13)
        Me.lblCOM_Port.TabIndex = 3
        Me.lblCOM_Port.Text = "COM Port:"
        '
        'cmbCOM_Port
        '
        Me.cmbCOM_Port.FormattingEnabled = True
        Me.cmbCOM_Port.Location = New System.Drawing.Point(83, 8)
        Me.cmbCOM_Port.Name = "cmbCOM_Port"
        Me.cmbCOM_Port.Size = New System.Drawing.Size(71, 21)
        Me.cmbCOM_Port.TabIndex = 4
        '
        'SerialPort
        '
        Me.SerialPort.ReadBufferSize = 10000
        '
        'tmrGetData
        '
        Me.tmrGetData.Interval = 15000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblAdvanced
        '
        Me.lblAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdvanced.Location = New System.Drawing.Point(695, 565)
        Me.lblAdvanced.Name = "lblAdvanced"
        Me.lblAdvanced.Size = New System.Drawing.Size(100, 17)
        Me.lblAdvanced.TabIndex = 14
        Me.lblAdvanced.Text = "Advanced"
        Me.lblAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAdvanced.Visible = False
        '
        'butHideAdvanced
        '
        Me.butHideAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHideAdvanced.Image = CType(resources.GetObject("butHideAdvanced.Image"), System.Drawing.Image)
        Me.butHideAdvanced.Location = New System.Drawing.Point(765, 7)
        Me.butHideAdvanced.Name = "butHideAdvanced"
        Me.butHideAdvanced.Size = New System.Drawing.Size(20, 20)
        Me.butHideAdvanced.TabIndex = 3
        Me.butHideAdvanced.UseVisualStyleBackColor = True
        '
        'panStandardPix
        '
        Me.panStandardPix.BackgroundImage = CType(resources.GetObject("panStandardPix.BackgroundImage"), System.Drawing.Image)
        Me.panStandardPix.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panStandardPix.Location = New System.Drawing.Point(-30000, 55)
        Me.panStandardPix.Name = "panStandardPix"
        Me.panStandardPix.Size = New System.Drawing.Size(361, 538)
        Me.panStandardPix.TabIndex = 15
        '
        'panStandardData
        '
        Me.panStandardData.Controls.Add(Me.pbUploadProgress)
        Me.panStandardData.Controls.Add(Me.gbTechConfigRF)
        Me.panStandardData.Controls.Add(Me.butTech_ApplyRadio)
        Me.panStandardData.Controls.Add(Me.lblUploadProgress)
        Me.panStandardData.Controls.Add(Me.gbTechConfigWifi)
        Me.panStandardData.Controls.Add(Me.txtMainSN)
        Me.panStandardData.Controls.Add(Me.butTech_FW_UploadImage)
        Me.panStandardData.Controls.Add(Me.Label1)
        Me.panStandardData.Controls.Add(Me.Label2)
        Me.panStandardData.Controls.Add(Me.txtTech_FW)
        Me.panStandardData.Controls.Add(Me.butTech_FW_UpgradeFW)
        Me.panStandardData.Location = New System.Drawing.Point(-30000, 48)
        Me.panStandardData.Name = "panStandardData"
        Me.panStandardData.Size = New System.Drawing.Size(566, 528)
        Me.panStandardData.TabIndex = 16
        '
        'pbUploadProgress
        '
        Me.pbUploadProgress.BackColor = System.Drawing.Color.White
        Me.pbUploadProgress.Location = New System.Drawing.Point(407, 468)
        Me.pbUploadProgress.Name = "pbUploadProgress"
        Me.pbUploadProgress.Size = New System.Drawing.Size(149, 17)
        Me.pbUploadProgress.Step = 1
        Me.pbUploadProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbUploadProgress.TabIndex = 29
        Me.pbUploadProgress.Visible = False
        '
        'gbTechConfigRF
        '
        Me.gbTechConfigRF.Controls.Add(Me.txtTech_RF_PreferredAP)
        Me.gbTechConfigRF.Controls.Add(Me.Label54)
        Me.gbTechConfigRF.Controls.Add(Me.cmbTech_RF_HopIDX)
        Me.gbTechConfigRF.Controls.Add(Me.txtTech_RF_Type)
        Me.gbTechConfigRF.Controls.Add(Me.Label26)
        Me.gbTechConfigRF.Controls.Add(Me.Label50)
        Me.gbTechConfigRF.Controls.Add(Me.txtTech_RF_NetID)
        Me.gbTechConfigRF.Controls.Add(Me.Label51)
        Me.gbTechConfigRF.Location = New System.Drawing.Point(15, 43)
        Me.gbTechConfigRF.Name = "gbTechConfigRF"
        Me.gbTechConfigRF.Size = New System.Drawing.Size(267, 203)
        Me.gbTechConfigRF.TabIndex = 18
        Me.gbTechConfigRF.TabStop = False
        Me.gbTechConfigRF.Text = "Radio Settings"
        '
        'txtTech_RF_PreferredAP
        '
        Me.txtTech_RF_PreferredAP.Location = New System.Drawing.Point(44, 160)
        Me.txtTech_RF_PreferredAP.Name = "txtTech_RF_PreferredAP"
        Me.txtTech_RF_PreferredAP.Size = New System.Drawing.Size(143, 20)
        Me.txtTech_RF_PreferredAP.TabIndex = 27
        Me.txtTech_RF_PreferredAP.Text = "0"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(41, 135)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(181, 23)
        Me.Label54.TabIndex = 26
        Me.Label54.Text = "Preferred Link SN (0 if not used):"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTech_RF_HopIDX
        '
        Me.cmbTech_RF_HopIDX.FormattingEnabled = True
        Me.cmbTech_RF_HopIDX.Items.AddRange(New Object() {"0 (Standard and Mobile Access)", "1 (Mobile Access)", "2 (SpecraLink Lower Band)", "3 (SpectraLink Upper Band)", "4 (Test Constant 910 Mhz)"})
        Me.cmbTech_RF_HopIDX.Location = New System.Drawing.Point(44, 96)
        Me.cmbTech_RF_HopIDX.Name = "cmbTech_RF_HopIDX"
        Me.cmbTech_RF_HopIDX.Size = New System.Drawing.Size(191, 21)
        Me.cmbTech_RF_HopIDX.TabIndex = 25
        Me.cmbTech_RF_HopIDX.Text = "0 (Standard and Mobile Access)"
        '
        'txtTech_RF_Type
        '
        Me.txtTech_RF_Type.Location = New System.Drawing.Point(135, 22)
        Me.txtTech_RF_Type.Name = "txtTech_RF_Type"
        Me.txtTech_RF_Type.ReadOnly = True
        Me.txtTech_RF_Type.Size = New System.Drawing.Size(100, 20)
        Me.txtTech_RF_Type.TabIndex = 21
        Me.txtTech_RF_Type.Text = "900 MHz"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(29, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(100, 23)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Radio Type:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(29, 72)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(100, 23)
        Me.Label50.TabIndex = 18
        Me.Label50.Text = "Hop Table Index:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTech_RF_NetID
        '
        Me.txtTech_RF_NetID.Location = New System.Drawing.Point(135, 50)
        Me.txtTech_RF_NetID.Name = "txtTech_RF_NetID"
        Me.txtTech_RF_NetID.Size = New System.Drawing.Size(52, 20)
        Me.txtTech_RF_NetID.TabIndex = 17
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(29, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(100, 23)
        Me.Label51.TabIndex = 16
        Me.Label51.Text = "Network ID:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butTech_ApplyRadio
        '
        Me.butTech_ApplyRadio.Location = New System.Drawing.Point(22, 407)
        Me.butTech_ApplyRadio.Name = "butTech_ApplyRadio"
        Me.butTech_ApplyRadio.Size = New System.Drawing.Size(149, 25)
        Me.butTech_ApplyRadio.TabIndex = 26
        Me.butTech_ApplyRadio.Text = "Apply WiFi / Radio Config"
        Me.butTech_ApplyRadio.UseVisualStyleBackColor = True
        '
        'lblUploadProgress
        '
        Me.lblUploadProgress.Location = New System.Drawing.Point(242, 488)
        Me.lblUploadProgress.Name = "lblUploadProgress"
        Me.lblUploadProgress.Size = New System.Drawing.Size(314, 35)
        Me.lblUploadProgress.TabIndex = 28
        Me.lblUploadProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbTechConfigWifi
        '
        Me.gbTechConfigWifi.Controls.Add(Me.Label63)
        Me.gbTechConfigWifi.Controls.Add(Me.chkTechWiFiUseHash)
        Me.gbTechConfigWifi.Controls.Add(Me.chkTechWifiUseWEP)
        Me.gbTechConfigWifi.Controls.Add(Me.gbStaticSettings)
        Me.gbTechConfigWifi.Controls.Add(Me.rbDCHP_Cached)
        Me.gbTechConfigWifi.Controls.Add(Me.rbDCHP_Enabled)
        Me.gbTechConfigWifi.Controls.Add(Me.rbDCHP_Static)
        Me.gbTechConfigWifi.Controls.Add(Me.txtTech_Wifi_ServerPort)
        Me.gbTechConfigWifi.Controls.Add(Me.Label38)
        Me.gbTechConfigWifi.Controls.Add(Me.txtTech_Wifi_ServerIP)
        Me.gbTechConfigWifi.Controls.Add(Me.Label33)
        Me.gbTechConfigWifi.Controls.Add(Me.txtTech_Wifi_PassPhrase)
        Me.gbTechConfigWifi.Controls.Add(Me.Label34)
        Me.gbTechConfigWifi.Controls.Add(Me.txtTech_Wifi_SSID)
        Me.gbTechConfigWifi.Controls.Add(Me.Label35)
        Me.gbTechConfigWifi.Location = New System.Drawing.Point(90, 43)
        Me.gbTechConfigWifi.Name = "gbTechConfigWifi"
        Me.gbTechConfigWifi.Size = New System.Drawing.Size(536, 354)
        Me.gbTechConfigWifi.TabIndex = 16
        Me.gbTechConfigWifi.TabStop = False
        Me.gbTechConfigWifi.Text = "WiFi Settings"
        Me.gbTechConfigWifi.Visible = False
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(128, 122)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(338, 23)
        Me.Label63.TabIndex = 36
        Me.Label63.Text = "(for SSID / Password that have spaces or special characters)"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTechWiFiUseHash
        '
        Me.chkTechWiFiUseHash.AutoSize = True
        Me.chkTechWiFiUseHash.Location = New System.Drawing.Point(112, 107)
        Me.chkTechWiFiUseHash.Name = "chkTechWiFiUseHash"
        Me.chkTechWiFiUseHash.Size = New System.Drawing.Size(109, 17)
        Me.chkTechWiFiUseHash.TabIndex = 35
        Me.chkTechWiFiUseHash.Text = "Use 256 Bit Hash"
        Me.chkTechWiFiUseHash.UseVisualStyleBackColor = True
        '
        'chkTechWifiUseWEP
        '
        Me.chkTechWifiUseWEP.AutoSize = True
        Me.chkTechWifiUseWEP.Location = New System.Drawing.Point(11, 107)
        Me.chkTechWifiUseWEP.Name = "chkTechWifiUseWEP"
        Me.chkTechWifiUseWEP.Size = New System.Drawing.Size(73, 17)
        Me.chkTechWifiUseWEP.TabIndex = 34
        Me.chkTechWifiUseWEP.Text = "Use WEP"
        Me.chkTechWifiUseWEP.UseVisualStyleBackColor = True
        '
        'gbStaticSettings
        '
        Me.gbStaticSettings.Controls.Add(Me.txtTech_Wifi_SubNet)
        Me.gbStaticSettings.Controls.Add(Me.txtTech_Wifi_GatewayIP)
        Me.gbStaticSettings.Controls.Add(Me.Label37)
        Me.gbStaticSettings.Controls.Add(Me.Label39)
        Me.gbStaticSettings.Controls.Add(Me.Label36)
        Me.gbStaticSettings.Controls.Add(Me.txtTech_Wifi_LocalIP)
        Me.gbStaticSettings.Enabled = False
        Me.gbStaticSettings.Location = New System.Drawing.Point(71, 238)
        Me.gbStaticSettings.Name = "gbStaticSettings"
        Me.gbStaticSettings.Size = New System.Drawing.Size(240, 100)
        Me.gbStaticSettings.TabIndex = 33
        Me.gbStaticSettings.TabStop = False
        Me.gbStaticSettings.Text = "Static DCHP Settings"
        '
        'txtTech_Wifi_SubNet
        '
        Me.txtTech_Wifi_SubNet.Location = New System.Drawing.Point(127, 46)
        Me.txtTech_Wifi_SubNet.Name = "txtTech_Wifi_SubNet"
        Me.txtTech_Wifi_SubNet.Size = New System.Drawing.Size(100, 20)
        Me.txtTech_Wifi_SubNet.TabIndex = 25
        '
        'txtTech_Wifi_GatewayIP
        '
        Me.txtTech_Wifi_GatewayIP.Location = New System.Drawing.Point(127, 67)
        Me.txtTech_Wifi_GatewayIP.Name = "txtTech_Wifi_GatewayIP"
        Me.txtTech_Wifi_GatewayIP.Size = New System.Drawing.Size(100, 20)
        Me.txtTech_Wifi_GatewayIP.TabIndex = 32
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(21, 44)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(100, 23)
        Me.Label37.TabIndex = 24
        Me.Label37.Text = "SubNet Mask:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(21, 65)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 23)
        Me.Label39.TabIndex = 31
        Me.Label39.Text = "Gateway IP:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(21, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(100, 23)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "Local IP:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTech_Wifi_LocalIP
        '
        Me.txtTech_Wifi_LocalIP.Location = New System.Drawing.Point(127, 24)
        Me.txtTech_Wifi_LocalIP.Name = "txtTech_Wifi_LocalIP"
        Me.txtTech_Wifi_LocalIP.Size = New System.Drawing.Size(100, 20)
        Me.txtTech_Wifi_LocalIP.TabIndex = 28
        '
        'rbDCHP_Cached
        '
        Me.rbDCHP_Cached.AutoSize = True
        Me.rbDCHP_Cached.Location = New System.Drawing.Point(292, 204)
        Me.rbDCHP_Cached.Name = "rbDCHP_Cached"
        Me.rbDCHP_Cached.Size = New System.Drawing.Size(95, 17)
        Me.rbDCHP_Cached.TabIndex = 30
        Me.rbDCHP_Cached.Text = "DHCP Cached"
        Me.rbDCHP_Cached.UseVisualStyleBackColor = True
        '
        'rbDCHP_Enabled
        '
        Me.rbDCHP_Enabled.AutoSize = True
        Me.rbDCHP_Enabled.Checked = True
        Me.rbDCHP_Enabled.Location = New System.Drawing.Point(198, 203)
        Me.rbDCHP_Enabled.Name = "rbDCHP_Enabled"
        Me.rbDCHP_Enabled.Size = New System.Drawing.Size(72, 17)
        Me.rbDCHP_Enabled.TabIndex = 29
        Me.rbDCHP_Enabled.TabStop = True
        Me.rbDCHP_Enabled.Text = "DHCP On"
        Me.rbDCHP_Enabled.UseVisualStyleBackColor = True
        '
        'rbDCHP_Static
        '
        Me.rbDCHP_Static.AutoSize = True
        Me.rbDCHP_Static.Location = New System.Drawing.Point(79, 204)
        Me.rbDCHP_Static.Name = "rbDCHP_Static"
        Me.rbDCHP_Static.Size = New System.Drawing.Size(85, 17)
        Me.rbDCHP_Static.TabIndex = 26
        Me.rbDCHP_Static.Text = "DHCP Static"
        Me.rbDCHP_Static.UseVisualStyleBackColor = True
        '
        'txtTech_Wifi_ServerPort
        '
        Me.txtTech_Wifi_ServerPort.Location = New System.Drawing.Point(198, 172)
        Me.txtTech_Wifi_ServerPort.Name = "txtTech_Wifi_ServerPort"
        Me.txtTech_Wifi_ServerPort.Size = New System.Drawing.Size(100, 20)
        Me.txtTech_Wifi_ServerPort.TabIndex = 23
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(92, 170)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 23)
        Me.Label38.TabIndex = 22
        Me.Label38.Text = "Server Port:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTech_Wifi_ServerIP
        '
        Me.txtTech_Wifi_ServerIP.Location = New System.Drawing.Point(198, 150)
        Me.txtTech_Wifi_ServerIP.Name = "txtTech_Wifi_ServerIP"
        Me.txtTech_Wifi_ServerIP.Size = New System.Drawing.Size(100, 20)
        Me.txtTech_Wifi_ServerIP.TabIndex = 21
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(92, 148)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(100, 23)
        Me.Label33.TabIndex = 20
        Me.Label33.Text = "Server IP:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTech_Wifi_PassPhrase
        '
        Me.txtTech_Wifi_PassPhrase.Location = New System.Drawing.Point(11, 81)
        Me.txtTech_Wifi_PassPhrase.Name = "txtTech_Wifi_PassPhrase"
        Me.txtTech_Wifi_PassPhrase.Size = New System.Drawing.Size(455, 20)
        Me.txtTech_Wifi_PassPhrase.TabIndex = 19
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 55)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(207, 23)
        Me.Label34.TabIndex = 18
        Me.Label34.Text = "Pass Phrase (63 characters max.):"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTech_Wifi_SSID
        '
        Me.txtTech_Wifi_SSID.Location = New System.Drawing.Point(11, 35)
        Me.txtTech_Wifi_SSID.Name = "txtTech_Wifi_SSID"
        Me.txtTech_Wifi_SSID.Size = New System.Drawing.Size(287, 20)
        Me.txtTech_Wifi_SSID.TabIndex = 17
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 17)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(290, 23)
        Me.Label35.TabIndex = 16
        Me.Label35.Text = "SSID (32 characters max, use + symbol for space(s)):"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMainSN
        '
        Me.txtMainSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMainSN.Location = New System.Drawing.Point(134, 10)
        Me.txtMainSN.Name = "txtMainSN"
        Me.txtMainSN.ReadOnly = True
        Me.txtMainSN.Size = New System.Drawing.Size(137, 26)
        Me.txtMainSN.TabIndex = 11
        '
        'butTech_FW_UploadImage
        '
        Me.butTech_FW_UploadImage.Location = New System.Drawing.Point(407, 439)
        Me.butTech_FW_UploadImage.Name = "butTech_FW_UploadImage"
        Me.butTech_FW_UploadImage.Size = New System.Drawing.Size(149, 25)
        Me.butTech_FW_UploadImage.TabIndex = 25
        Me.butTech_FW_UploadImage.Text = "Upload Image File(s)"
        Me.butTech_FW_UploadImage.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 23)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "VPx S/N:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(336, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 23)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Current FW Version:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTech_FW
        '
        Me.txtTech_FW.Location = New System.Drawing.Point(465, 15)
        Me.txtTech_FW.Name = "txtTech_FW"
        Me.txtTech_FW.ReadOnly = True
        Me.txtTech_FW.Size = New System.Drawing.Size(80, 20)
        Me.txtTech_FW.TabIndex = 13
        '
        'butTech_FW_UpgradeFW
        '
        Me.butTech_FW_UpgradeFW.Location = New System.Drawing.Point(407, 407)
        Me.butTech_FW_UpgradeFW.Name = "butTech_FW_UpgradeFW"
        Me.butTech_FW_UpgradeFW.Size = New System.Drawing.Size(149, 25)
        Me.butTech_FW_UpgradeFW.TabIndex = 24
        Me.butTech_FW_UpgradeFW.Text = "Upgrade Firmware"
        Me.butTech_FW_UpgradeFW.UseVisualStyleBackColor = True
        '
        'panAdvanced
        '
        Me.panAdvanced.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panAdvanced.Controls.Add(Me.butHideAdvanced)
        Me.panAdvanced.Controls.Add(Me.Tab_Main)
        Me.panAdvanced.Location = New System.Drawing.Point(-30000, 67)
        Me.panAdvanced.Name = "panAdvanced"
        Me.panAdvanced.Size = New System.Drawing.Size(804, 492)
        Me.panAdvanced.TabIndex = 17
        '
        'lblReadConfig
        '
        Me.lblReadConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReadConfig.Location = New System.Drawing.Point(519, 11)
        Me.lblReadConfig.Name = "lblReadConfig"
        Me.lblReadConfig.Size = New System.Drawing.Size(128, 18)
        Me.lblReadConfig.TabIndex = 18
        Me.lblReadConfig.Text = "Reading VPx Configuration.  Please Wait..."
        Me.lblReadConfig.Visible = False
        '
        'tmrAP_Comm
        '
        Me.tmrAP_Comm.Interval = 10
        '
        'lblDateAndTime
        '
        Me.lblDateAndTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateAndTime.Location = New System.Drawing.Point(636, 6)
        Me.lblDateAndTime.Name = "lblDateAndTime"
        Me.lblDateAndTime.Size = New System.Drawing.Size(166, 18)
        Me.lblDateAndTime.TabIndex = 21
        Me.lblDateAndTime.Text = "Date and Time"
        Me.lblDateAndTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panG5Log
        '
        Me.panG5Log.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panG5Log.Controls.Add(Me.butG5RangeApply)
        Me.panG5Log.Controls.Add(Me.dtpG5_To)
        Me.panG5Log.Controls.Add(Me.lblG5RangeTo)
        Me.panG5Log.Controls.Add(Me.dtpG5_From)
        Me.panG5Log.Controls.Add(Me.lblG5RangeFrom)
        Me.panG5Log.Controls.Add(Me.rbG5View_Range)
        Me.panG5Log.Controls.Add(Me.rbG5View_All)
        Me.panG5Log.Controls.Add(Me.dgvG5Log)
        Me.panG5Log.Location = New System.Drawing.Point(10, 77)
        Me.panG5Log.Name = "panG5Log"
        Me.panG5Log.Size = New System.Drawing.Size(779, 499)
        Me.panG5Log.TabIndex = 22
        Me.panG5Log.Visible = False
        '
        'butG5RangeApply
        '
        Me.butG5RangeApply.Location = New System.Drawing.Point(593, 14)
        Me.butG5RangeApply.Name = "butG5RangeApply"
        Me.butG5RangeApply.Size = New System.Drawing.Size(81, 30)
        Me.butG5RangeApply.TabIndex = 36
        Me.butG5RangeApply.Text = "Find"
        Me.butG5RangeApply.UseVisualStyleBackColor = True
        Me.butG5RangeApply.Visible = False
        '
        'dtpG5_To
        '
        Me.dtpG5_To.CustomFormat = "MMMM dd, yyyy  HH:mm"
        Me.dtpG5_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpG5_To.Location = New System.Drawing.Point(357, 40)
        Me.dtpG5_To.Name = "dtpG5_To"
        Me.dtpG5_To.ShowUpDown = True
        Me.dtpG5_To.Size = New System.Drawing.Size(221, 20)
        Me.dtpG5_To.TabIndex = 35
        Me.dtpG5_To.Visible = False
        '
        'lblG5RangeTo
        '
        Me.lblG5RangeTo.Location = New System.Drawing.Point(303, 43)
        Me.lblG5RangeTo.Name = "lblG5RangeTo"
        Me.lblG5RangeTo.Size = New System.Drawing.Size(48, 18)
        Me.lblG5RangeTo.TabIndex = 34
        Me.lblG5RangeTo.Text = "To:"
        Me.lblG5RangeTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblG5RangeTo.Visible = False
        '
        'dtpG5_From
        '
        Me.dtpG5_From.CustomFormat = "MMMM dd, yyyy  HH:mm"
        Me.dtpG5_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpG5_From.Location = New System.Drawing.Point(357, 14)
        Me.dtpG5_From.Name = "dtpG5_From"
        Me.dtpG5_From.ShowUpDown = True
        Me.dtpG5_From.Size = New System.Drawing.Size(221, 20)
        Me.dtpG5_From.TabIndex = 33
        Me.dtpG5_From.Visible = False
        '
        'lblG5RangeFrom
        '
        Me.lblG5RangeFrom.Location = New System.Drawing.Point(299, 11)
        Me.lblG5RangeFrom.Name = "lblG5RangeFrom"
        Me.lblG5RangeFrom.Size = New System.Drawing.Size(52, 23)
        Me.lblG5RangeFrom.TabIndex = 32
        Me.lblG5RangeFrom.Text = "From:"
        Me.lblG5RangeFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblG5RangeFrom.Visible = False
        '
        'rbG5View_Range
        '
        Me.rbG5View_Range.AutoSize = True
        Me.rbG5View_Range.Location = New System.Drawing.Point(169, 14)
        Me.rbG5View_Range.Name = "rbG5View_Range"
        Me.rbG5View_Range.Size = New System.Drawing.Size(109, 17)
        Me.rbG5View_Range.TabIndex = 31
        Me.rbG5View_Range.Text = "View Time Range"
        Me.rbG5View_Range.UseVisualStyleBackColor = True
        '
        'rbG5View_All
        '
        Me.rbG5View_All.AutoSize = True
        Me.rbG5View_All.Checked = True
        Me.rbG5View_All.Location = New System.Drawing.Point(25, 14)
        Me.rbG5View_All.Name = "rbG5View_All"
        Me.rbG5View_All.Size = New System.Drawing.Size(99, 17)
        Me.rbG5View_All.TabIndex = 30
        Me.rbG5View_All.TabStop = True
        Me.rbG5View_All.Text = "View Entire Log"
        Me.rbG5View_All.UseVisualStyleBackColor = True
        '
        'lblG5LogStatus
        '
        Me.lblG5LogStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblG5LogStatus.Location = New System.Drawing.Point(12, 56)
        Me.lblG5LogStatus.Name = "lblG5LogStatus"
        Me.lblG5LogStatus.Size = New System.Drawing.Size(467, 18)
        Me.lblG5LogStatus.TabIndex = 23
        Me.lblG5LogStatus.Text = "G5 Log Status"
        Me.lblG5LogStatus.Visible = False
        '
        'pbG5Log
        '
        Me.pbG5Log.Location = New System.Drawing.Point(351, 37)
        Me.pbG5Log.Name = "pbG5Log"
        Me.pbG5Log.Size = New System.Drawing.Size(131, 15)
        Me.pbG5Log.TabIndex = 24
        Me.pbG5Log.Visible = False
        '
        'frmServer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 588)
        Me.Controls.Add(Me.panStandardData)
        Me.Controls.Add(Me.pbG5Log)
        Me.Controls.Add(Me.lblG5LogStatus)
        Me.Controls.Add(Me.butOpenVPxLog)
        Me.Controls.Add(Me.panG5Log)
        Me.Controls.Add(Me.lblAdvanced)
        Me.Controls.Add(Me.lblDateAndTime)
        Me.Controls.Add(Me.panStandardPix)
        Me.Controls.Add(Me.butDevConfigRead)
        Me.Controls.Add(Me.cmbCOM_Port)
        Me.Controls.Add(Me.lblCOM_Port)
        Me.Controls.Add(Me.lblReadConfig)
        Me.Controls.Add(Me.panAdvanced)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmServer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VPx Configuration & Analysis Tool"
        Me.Tab_Main.ResumeLayout(False)
        Me.tpgDiagnostics.ResumeLayout(False)
        Me.tpgDiagnostics.PerformLayout()
        Me.gbDateTimeConvert.ResumeLayout(False)
        Me.gbDateTimeConvert.PerformLayout()
        Me.gbVerbosityMain.ResumeLayout(False)
        Me.gbVerbosityMain.PerformLayout()
        Me.gbVerbosityCustom.ResumeLayout(False)
        Me.gbVerbosityCustom.PerformLayout()
        Me.tpgConfig.ResumeLayout(False)
        Me.Tab_Config.ResumeLayout(False)
        Me.tpgConfigDevice.ResumeLayout(False)
        Me.tpgConfigDevice.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgv_RADIO_CFG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_CFG_DEV.ResumeLayout(False)
        CType(Me.dgv_DEV_CFG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgCH1Config.ResumeLayout(False)
        Me.gbHW_CH1.ResumeLayout(False)
        Me.gbHW_CH1.PerformLayout()
        CType(Me.dgv_HW_CH1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgv_HW_CH2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgUserConfig.ResumeLayout(False)
        Me.tpgUserConfig.PerformLayout()
        Me.gbUser_CH1.ResumeLayout(False)
        CType(Me.dgv_User_CH1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgv_User_CH2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSwitchConfig.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tpgHW_Cal.ResumeLayout(False)
        Me.tpgHW_Cal.PerformLayout()
        CType(Me.dgvHW_Cal_CH2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHW_Cal_CH1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvG5Log, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panStandardData.ResumeLayout(False)
        Me.panStandardData.PerformLayout()
        Me.gbTechConfigRF.ResumeLayout(False)
        Me.gbTechConfigRF.PerformLayout()
        Me.gbTechConfigWifi.ResumeLayout(False)
        Me.gbTechConfigWifi.PerformLayout()
        Me.gbStaticSettings.ResumeLayout(False)
        Me.gbStaticSettings.PerformLayout()
        Me.panAdvanced.ResumeLayout(False)
        Me.panG5Log.ResumeLayout(False)
        Me.panG5Log.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
