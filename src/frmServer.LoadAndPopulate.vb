' Sets up the main form, loads and saves the WiFi and 900/868 MHz configuration files, and copies
' the device configuration into the grids and controls. On load, the tab panels are positioned,
' the grids and data structures are initialised, the COM ports are listed, a small settings file
' is read and listen mode is started. Me.Tag holds "INIT" while those steps run and is set to "OK"
' just before listen mode starts. The settings file keeps the last folder and port, and
' SetInitialDirectory rewrites it each time a configuration file is opened or saved. PopulateGrids
' reads the VPx structure and shows either the RF group or the WiFi group, depending on the radio
' type.
Imports System.IO.Ports
Imports System.Threading

Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    Private Sub frmServer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try    'Try, to insure that the form is closed (even if the comm port does not close correctly)

            If SerialPort.IsOpen = True Then SerialPort.Close()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '--- Header/General initialization
        Me.Tag = "INIT"

        '--- Show the Application name/Version in the Form Title...
        Me.Text = Application.ProductName & "         " & "Ver. " & Application.ProductVersion

        '--- Position the Advanced/Standard Data tab
        panAdvanced.Left = -30000
        ' Moving the panel far off the left edge keeps it out of view without changing its Visible
        ' state.
        panAdvanced.Top = 48

        '---- Hide standard data tab (empty at this point)
        panStandardData.Visible = False
        panStandardData.Top = 48   ' Standardize position  of the tab...
        panStandardData.Left = 20

        '--- G5 Debug logging tab
        panG5Log.Top = 77
        panG5Log.Visible = False
        lblG5LogStatus.Visible = False

        '---- Initialize the Configuration Tab 
        gbTechConfigRF.Top = 43
        gbTechConfigRF.Left = 10
        gbTechConfigWifi.Top = 43
        gbTechConfigWifi.Left = 10


        '----Initialize the Grids
        Call InitGrids()

        '--- Initialize VPx data types - to Prevent nulls
        Call InitDataType()

        '----Scan for available Serial/COM ports
        Call GetCommPorts()
        ' INI_Read must follow GetCommPorts: GetCommPorts selects index 0 and sets the text, and
        ' only then can the saved port overwrite it. INI_Read must also come before the dialog
        ' setup below, because it is what assigns strAppDataFolder.
        Call INI_Read()

        '----Initialize the VPx Configuration data structure and the SerialStream Object data structure
        Call VPx.Initialize()
        Call SerialStream.Initialize()

        blnNeedConfig = False
        ' Contains on the argument collection matches a whole argument, so only an exact
        ' "/advanced" turns advanced mode on. Without it, blnHideAdvanced is True and the label
        ' stays hidden.
        blnHideAdvanced = Not My.Application.CommandLineArgs.Contains("/advanced")     'Hide advanced commands and responses
        lblAdvanced.Visible = Not blnHideAdvanced

        '---- G5 Log File/open Save As Dialog box (Debugging)
        OpenFileDialog1.InitialDirectory = strAppDataFolder
        SaveFileDialog1.InitialDirectory = strAppDataFolder
        ' Tag changes from "INIT" to "OK" only after every initialisation step above has run, just
        ' before listen mode is started.
        Me.Tag = "OK"

        '--- G5 Debugging - default to live monitor (listen) mode.
        Call butListen_Click(sender, e)

        ' DateAndTime.Timer counts seconds since midnight, so this value reads as one minute in
        ' the past. Any elapsed-time comparison against it sees at least 60 seconds already
        ' passed.
        dblLastG5CommTime = DateAndTime.Timer - 60
        butASCIIMacro.Tag = 0

    End Sub


    '-------------------------------------
    ''' <summary>
    ''' The settings file in the user's application data folder keeps the last folder and COM port.
    ''' </summary>
    Private Sub INI_Read()
        ' strAppDataFolder is assigned before the existence check, so it is set even when there is
        ' no settings file yet. Each line is tested on its own, and a later duplicate key
        ' overwrites an earlier one. "Folder=" accepts an empty value, but a "Port=" line is used
        ' only when text follows the prefix.
        strAppDataFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ViewPoint VCAT")
        Dim strFile As String = System.IO.Path.Combine(strAppDataFolder, "VCAT.ini")
        If Not System.IO.File.Exists(strFile) Then Exit Sub
        For Each strLine As String In System.IO.File.ReadAllLines(strFile)
            If strLine.StartsWith("Folder=") Then strInitialDirectory = strLine.Substring(7)
            If strLine.StartsWith("Port=") AndAlso strLine.Length > 5 Then cmbCOM_Port.Text = strLine.Substring(5)
        Next
    End Sub

    Private Sub INI_Write()
        ' CreateDirectory does nothing if the folder already exists. It depends on
        ' strAppDataFolder having been set by INI_Read.
        System.IO.Directory.CreateDirectory(strAppDataFolder)
        ' Overwrites the whole settings file with exactly two lines, the current folder and the
        ' port text.
        System.IO.File.WriteAllLines(System.IO.Path.Combine(strAppDataFolder, "VCAT.ini"), {"Folder=" & strInitialDirectory, "Port=" & cmbCOM_Port.Text})
    End Sub

    '--------------------------------------------------------------------
    Private Sub SetInitialDirectory(Filename As String)
        ' Rebuilds the directory by splitting the path at the separator and joining every part
        ' except the last. Example: "C:\Data\Site\a.VPW" splits into 4 parts, the loop adds parts
        ' 1 and 2, and the result is "C:\Data\Site". A bare name with no separator gives one part
        ' and leaves the folder unchanged.
        Dim filedir() As String
        Dim fileColon As String
        If Filename = "" Then Exit Sub
        ' Any runtime error, including a failed settings write, jumps to the Null label, and the
        ' method ends silently.
        On Error GoTo Null
        filedir = Split(Filename, IO.Path.DirectorySeparatorChar)
        If filedir.Count > 1 Then
            fileColon = filedir(0)
            For i = 1 To filedir.Count - 2
                fileColon = fileColon + IO.Path.DirectorySeparatorChar & filedir(i)
            Next
            strInitialDirectory = fileColon
            Call INI_Write()

        End If
Null:


    End Sub


    '------------------------------------------------------------------

    Private Sub Tech_WiFi_Open()
        Dim FileText As String
        Dim filename As String
        Dim StreamData(0) As String
        Dim StrFieldName As String
        Dim cnt As Integer
        Dim blnWiFi As Boolean = False

        OpenFileDialog1.InitialDirectory = strInitialDirectory  ' "C:\"
        OpenFileDialog1.Title = "Open VPx Wifi Configuration File"

        OpenFileDialog1.Filter = "WiFi Configuration Files (*.VPW)|*.VPW|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filename = OpenFileDialog1.FileName
            If filename <> "" Then
                ' The extension is checked without regard to case, and the check applies even when
                ' the user picked the "All files" filter.
                If Not filename.ToUpper.EndsWith(".VPW") Then
                    MsgBox("The selected file is not a valid WiFi Configuration File!   Aborting...", MsgBoxStyle.Exclamation, "Error:  Invalid File")
                    Exit Sub
                End If
                Call SetInitialDirectory(filename)
                '---Process the file
                FileText = ""
                StreamData = System.IO.File.ReadAllLines(filename)
                StrFieldName = ""

                For cnt = 0 To StreamData.Count - 1
                    ' The flag turns on at the first line containing "WiFi" (case-sensitive) and
                    ' then stays on. The header written by Tech_WiFi_Save passes this test. Key
                    ' lines such as "[Wifi_SSID]" do not contain "WiFi", so they are read only
                    ' after such a line.
                    If StreamData(cnt).Contains("WiFi") Then blnWiFi = True
                    If StreamData(cnt).Contains("=") And blnWiFi = True Then
                        ' The text after the first '=' is the value. Names not listed below are
                        ' ignored.
                        StrFieldName = StreamData(cnt).Split("="c)(0).Trim
                        ' Splitting into at most two parts keeps any later '=' in the value.
                        ' Example: "[Wifi_PassPhrase] = ab=cd" gives the name "[Wifi_PassPhrase]"
                        ' and the value "ab=cd".
                        FileText = StreamData(cnt).Split({"="c}, 2)(1).Trim


                        Select Case StrFieldName
                            Case "[Wifi_SSID]"
                                Me.txtTech_Wifi_SSID.Text = FileText

                            Case "[Wifi_PassPhrase]"
                                Me.txtTech_Wifi_PassPhrase.Text = FileText

                            Case "[Wifi_ServerIP]"
                                Me.txtTech_Wifi_ServerIP.Text = FileText

                            Case "[Wifi_ServerPort]"
                                Me.txtTech_Wifi_ServerPort.Text = FileText

                            Case "[Wifi_SubNet]"
                                Me.txtTech_Wifi_SubNet.Text = FileText

                            Case "[Wifi_GatewayIP]"
                                Me.txtTech_Wifi_GatewayIP.Text = FileText

                            Case "[Wifi_LocalIP]"
                                Me.txtTech_Wifi_LocalIP.Text = FileText

                            Case "[Wifi_DHCP_Mode]"
                                ' Matches the codes written by Tech_WiFi_Save: "3" means cached
                                ' and "1" means enabled. Any other text, including the "0" written
                                ' for static or an empty value, selects static.
                                If FileText = "3" Then
                                    rbDCHP_Cached.Checked = True
                                ElseIf FileText = "1" Then
                                    rbDCHP_Enabled.Checked = True
                                Else
                                    rbDCHP_Static.Checked = True
                                End If

                        End Select

                    End If

                Next

            End If
        End If

    End Sub
    '-------------------------------------
    Private Sub Tech_WiFi_Save()
        Dim strText As String
        Dim filename As String
        SaveFileDialog1.InitialDirectory = strInitialDirectory
        SaveFileDialog1.Title = "Save VPx Wifi Configuration File"
        SaveFileDialog1.Filter = "Wifi Configuration Files (*.VPW)|*.VPW|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        ' The proposed name contains a placeholder that the user is expected to replace in the
        ' dialog.
        SaveFileDialog1.FileName = "VPx Wifi Config for <Customer Name>.VPW"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            filename = SaveFileDialog1.FileName

            If filename <> "" Then
                Call SetInitialDirectory(filename)
                ' The header line contains "WiFi", which is what switches on field reading in
                ' Tech_WiFi_Open.
                strText = "VPx Configuration File - WiFi" + Environment.NewLine
                strText = strText + "[Wifi_SSID] = " + txtTech_Wifi_SSID.Text.Trim + Environment.NewLine
                strText = strText + "[Wifi_PassPhrase] = " + txtTech_Wifi_PassPhrase.Text.Trim + Environment.NewLine
                strText = strText + "[Wifi_ServerIP] = " + txtTech_Wifi_ServerIP.Text.Trim + Environment.NewLine
                strText = strText + "[Wifi_ServerPort] = " + txtTech_Wifi_ServerPort.Text.Trim + Environment.NewLine
                strText = strText + "[Wifi_SubNet] = " + txtTech_Wifi_SubNet.Text.Trim + Environment.NewLine
                strText = strText + "[Wifi_GatewayIP] = " + txtTech_Wifi_GatewayIP.Text.Trim + Environment.NewLine
                strText = strText + "[Wifi_LocalIP] = " + txtTech_Wifi_LocalIP.Text.Trim + Environment.NewLine

                ' Static is the default code. A later checked button replaces it, and Cached is
                ' tested last.
                Dim DHCP_Mode As String = "0"

                If rbDCHP_Enabled.Checked Then DHCP_Mode = "1"
                If rbDCHP_Cached.Checked Then DHCP_Mode = "3"

                strText = strText + "[Wifi_DHCP_Mode] = " + DHCP_Mode + Environment.NewLine

                ' Any existing file with the same name is overwritten.
                System.IO.File.WriteAllText(filename, strText)

            End If

        End If

    End Sub


    '---------------------------------------------------------------
    Private Sub Tech_RF900_Open()
        Dim FileText As String
        Dim filename As String
        Dim StreamData(0) As String
        Dim StrFieldName As String
        Dim cnt As Integer
        Dim bln900 As Boolean = False
        OpenFileDialog1.InitialDirectory = strInitialDirectory
        OpenFileDialog1.Title = "Open VPx 900MHz Configuration File"

        OpenFileDialog1.Filter = "Configuration Files (*.VP9)|*.VP9|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filename = OpenFileDialog1.FileName
            If filename <> "" Then
                If Not filename.ToUpper.EndsWith(".VP9") Then
                    MsgBox("The selected file is not a valid 900/868 MHz Configuration File!   Aborting...", MsgBoxStyle.Exclamation, "Error:  Invalid File")
                    Exit Sub
                End If
                Call SetInitialDirectory(filename)
                '---Process the file
                FileText = ""
                StreamData = System.IO.File.ReadAllLines(filename)
                StrFieldName = ""

                For cnt = 0 To StreamData.Count - 1

                    ' The flag turns on at the first line containing "900" or "868" and then stays
                    ' on. Files written by Tech_RF900_Save always start with a "900" header, even
                    ' for an 868 radio.
                    If StreamData(cnt).Contains("900") Or StreamData(cnt).Contains("868") Then bln900 = True
                    If StreamData(cnt).Contains("=") And bln900 = True Then
                        StrFieldName = StreamData(cnt).Split("="c)(0).Trim
                        FileText = StreamData(cnt).Split({"="c}, 2)(1).Trim


                        Select Case StrFieldName
                            Case "[RF_NetID]"
                                Me.txtTech_RF_NetID.Text = FileText

                            Case "[RF_HopIDX_SelectedIndex]"
                                ' Val returns 0 for non-numeric text, so garbage selects index 0
                                ' if the list has items. Example: with 10 hop items, "7" is
                                ' applied, but "12" or the "-1" saved when nothing was selected is
                                ' ignored.
                                If Val(FileText) > -1 And Val(FileText) < Me.cmbTech_RF_HopIDX.Items.Count Then
                                    Me.cmbTech_RF_HopIDX.SelectedIndex = CInt(Val(FileText))
                                End If

                            Case "[RF_Preffered_Link_SN]"
                                Me.txtTech_RF_PreferredAP.Text = FileText.Trim

                        End Select

                    End If

                Next

            End If
        End If

    End Sub

    Private Sub Tech_RF900_Save()  '-------------------------------------
        Dim strText As String
        Dim filename As String
        SaveFileDialog1.InitialDirectory = strInitialDirectory
        SaveFileDialog1.Title = "Save VPx Wifi Configuration File"

        SaveFileDialog1.Filter = "900 MHz Configuration Files (*.VP9)|*.VP9|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.FileName = "VPx Wifi Config for <Customer Name>.VP9"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            filename = SaveFileDialog1.FileName

            If filename <> "" Then
                Call SetInitialDirectory(filename)
                ' This header is what sets the "900" gate in Tech_RF900_Open.
                strText = "VPx Configuration File - 900" + Environment.NewLine
                strText = strText + "[RF_NetID] = " + txtTech_RF_NetID.Text.Trim + Environment.NewLine
                ' The combo index is saved rather than the item text, so it writes -1 when nothing
                ' is selected.
                strText = strText + "[RF_HopIDX_SelectedIndex] = " + cmbTech_RF_HopIDX.SelectedIndex.ToString.Trim + Environment.NewLine
                strText = strText + "[RF_Preffered_Link_SN] = " + txtTech_RF_PreferredAP.Text.Trim + Environment.NewLine

                System.IO.File.WriteAllText(filename, strText)


            End If

        End If

    End Sub
    '--------------------------------------------------------------------
    Private Sub GetCommPorts()
        ' Rebuilds the port list and restores the previous selection by position. Example: if
        ' index 3 was selected and only 2 ports remain, index 0 is selected instead. Because only
        ' the position is restored, the same index can name a different port after the list
        ' changes. With no ports found, nothing is selected.
        Dim i, com_port_idx As Integer

        '----Remember the current index...
        com_port_idx = cmbCOM_Port.SelectedIndex
        If com_port_idx < 0 Then
            com_port_idx = 0
        End If

        '----- Clear the comboBox before we begin adding items to the list
        cmbCOM_Port.Items.Clear()

        '----- Get the available COM ports
        For i = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            cmbCOM_Port.Items.Add(My.Computer.Ports.SerialPortNames(i))
        Next
        If cmbCOM_Port.Items.Count > 0 Then
            If com_port_idx > (cmbCOM_Port.Items.Count - 1) Then
                com_port_idx = 0
            End If

            cmbCOM_Port.SelectedIndex = com_port_idx
            cmbCOM_Port.Text = CStr(cmbCOM_Port.Items(com_port_idx))
        End If

    End Sub

    '--------------------------------------------------------------------
    Private Sub PopulateGrids()
        Dim i As Int32

        ' With Resume Next, a failing assignment, such as an out-of-range SelectedIndex or a
        ' missing cell, is skipped and the remaining fields are still filled.
        On Error Resume Next


        If VPx.Radio.Type = VPx.eRadioType.e900 Then rb_900.Checked = True
        If VPx.Radio.Type = VPx.eRadioType.e868 Then rb_868.Checked = True
        If VPx.Radio.Type = VPx.eRadioType.WiFi Then rb_WiFi.Checked = True
        If VPx.Radio.Type = VPx.eRadioType.None Then rb_None.Checked = True


        ' InitGrids runs again here before any cell is written, as it also did during form load.
        Call InitGrids()

        dgv_DEV_CFG(0, 0).Value = VPx.Dev.FW_Rev
        ' The serial number is shown as 8 hex digits (4660 becomes "00001234"), and the CRC below
        ' as 4.
        dgv_DEV_CFG(0, 1).Value = Format(VPx.Dev.SN, "X8")
        dgv_DEV_CFG(0, 2).Value = VPx.Dev.Fast_Rate
        dgv_DEV_CFG(0, 3).Value = VPx.Dev.DAQ_SAmple_Rate
        dgv_DEV_CFG(0, 4).Value = VPx.Dev.LCD_Presence
        dgv_DEV_CFG(0, 5).Value = VPx.Dev.Localization
        dgv_DEV_CFG(0, 6).Value = Format(VPx.Dev.User_Config_CRC, "X4")
        dgv_DEV_CFG(0, 7).Value = VPx.Dev.TBD

        dgv_DEV_CFG.RowCount = dgv_DEV_CFG.RowCount   '----Force a repaint

        '-----Chan Hardware Config and Switch / Power tabs (the reverse of GridToCH_HW and GridToSWITCHnPOWER)
        cmbInputType_1.SelectedIndex = VPx.HW_CH(0).Data_Type
        ' Measure types are stored starting at 1 while the combo starts at 0, so type 1 selects
        ' item 0.
        cmbMeasureType_1.SelectedIndex = VPx.HW_CH(0).Meas_Type - 1
        cmbDecimals_1.SelectedIndex = VPx.HW_CH(0).Display_Digits
        txtSourceAmps_1.Text = VPx.HW_CH(0).RTD_Source_Amps
        cmbInputType_2.SelectedIndex = VPx.HW_CH(1).Data_Type
        cmbMeasureType_2.SelectedIndex = VPx.HW_CH(1).Meas_Type - 1
        cmbDecimals_2.SelectedIndex = VPx.HW_CH(1).Display_Digits
        txtSourceAmps_2.Text = VPx.HW_CH(1).RTD_Source_Amps
        ' Each channel has six coefficients, placed in rows 0 to 5 of its own grid.
        For i = 0 To 5
            dgv_HW_CH1(0, i).Value = VPx.HW_CH(0).k(i)
            dgv_HW_CH2(0, i).Value = VPx.HW_CH(1).k(i)
        Next

        cmbSwitchType.SelectedIndex = VPx.Switch.Type
        ' These flags count as set only when they equal 1; any other value leaves the box
        ' unchecked.
        chkSwitchAlarmEnabled.Checked = (VPx.Switch.Alarm_Enabled = &H1)
        rbSwitchAlarmClosed.Checked = (VPx.Switch.Alarm_On_State = &H1)
        ' Open is always the opposite of Closed, so exactly one switch-alarm state button ends up
        ' checked.
        rbSwitchAlarmOpen.Checked = Not rbSwitchAlarmClosed.Checked
        txtSwitchAlarmDelay.Text = VPx.Switch.Alarm_Delay
        txtPowerSleepDelay.Text = VPx.Power.Sleep_Delay
        txtPowerI2CWarmUp.Text = VPx.Power.I2C_Warm_Up
        txtFactoryCalDate.Text = CStr(G5TimetoDate(VPx.Power.Factory_Cal_Date))
        chkPowerFirstTimeFlag.Checked = (VPx.Power.First_Power_Up = &H1)
        ' 0 means no suppression and 1 means audible only; any other value selects audible plus
        ' LED.
        If VPx.Power.Local_Alert_Supress = &H0 Then
            rbLocalAlertSupressNone.Checked = True
        ElseIf VPx.Power.Local_Alert_Supress = &H1 Then
            rbLocalAlertSupressAudible.Checked = True
        Else
            rbLocalAlertSupressAudibleAndLED.Checked = True
        End If

        '-----Begin with 900/868 RADIO PARAMETERS group
        txtMainSN.Text = Format(VPx.Dev.SN, "X8")
        txtTech_FW.Text = VPx.Dev.FW_Rev   '----- Config Tab


        If VPx.Radio.Type = VPx.eRadioType.e900 Or VPx.Radio.Type = VPx.eRadioType.e868 Then
            dgv_RADIO_CFG(0, 0).Value = VPx.Radio.Max_Num_Forward_Attempts
            dgv_RADIO_CFG(0, 1).Value = VPx.Radio.DC_Radio_Timeout
            dgv_RADIO_CFG(0, 2).Value = VPx.Radio.BAT_Radio_Timeout
            dgv_RADIO_CFG(0, 3).Value = VPx.Radio.Comm_Mode
            dgv_RADIO_CFG(0, 4).Value = VPx.Radio.TBD
            ' The network ID is shown as 2 hex digits and the preferred partner as 8.
            dgv_RADIO_CFG(0, 5).Value = Format(VPx.RF.NetID, "X2")
            dgv_RADIO_CFG(0, 6).Value = VPx.RF.Hop_IDX
            dgv_RADIO_CFG(0, 7).Value = VPx.RF.Max_Hop_Count
            dgv_RADIO_CFG(0, 8).Value = VPx.RF.Transmit_Power
            dgv_RADIO_CFG(0, 9).Value = Format(VPx.RF.Preferred_Partner, "X8")
            dgv_RADIO_CFG(0, 10).Value = VPx.RF.FCC_TestMode
            dgv_RADIO_CFG(0, 11).Value = VPx.RF.FCC_TestChannel

            gbTechConfigRF.Visible = True
            gbTechConfigWifi.Visible = False
            ' The RF group moves from the 43/10 position set at load to 107/107.
            gbTechConfigRF.Top = 107
            gbTechConfigRF.Left = 107

            If VPx.Radio.Type = VPx.eRadioType.e900 Then
                rb_900.Checked = True
                txtTech_RF_Type.Text = "900 MHz"
                butApplyWiFiOr900.Text = "Apply 900 Mhz Config."
            Else
                rb_868.Checked = True
                txtTech_RF_Type.Text = "868 MHz"
                butApplyWiFiOr900.Text = "Apply 868 Mhz Config."
            End If
            butTech_ApplyRadio.Text = butApplyWiFiOr900.Text

            ' The Tech RF fields are filled from the device only while the NetID box is empty.
            ' Values typed by the user or loaded from a .VP9 file are kept.
            If txtTech_RF_NetID.Text = "" Then
                txtTech_RF_NetID.Text = CStr(dgv_RADIO_CFG(0, 5).Value)
                cmbTech_RF_HopIDX.SelectedIndex = CInt(dgv_RADIO_CFG(0, 6).Value)
                txtTech_RF_PreferredAP.Text = CStr(dgv_RADIO_CFG(0, 9).Value)
            End If

            ' Clearing the SSID lets the WiFi branch refill the Tech WiFi fields the next time a
            ' WiFi device is populated.
            txtTech_Wifi_SSID.Text = ""

        ElseIf VPx.Radio.Type = VPx.eRadioType.WiFi Then
            butApplyWiFiOr900.Text = "Apply WiFi Config."
            butTech_ApplyRadio.Text = butApplyWiFiOr900.Text
            rb_WiFi.Checked = True
            gbTechConfigRF.Visible = False
            gbTechConfigWifi.Visible = True


            dgv_RADIO_CFG(0, 0).Value = VPx.Radio.Max_Num_Forward_Attempts
            dgv_RADIO_CFG(0, 1).Value = VPx.Radio.DC_Radio_Timeout
            dgv_RADIO_CFG(0, 2).Value = VPx.Radio.BAT_Radio_Timeout
            dgv_RADIO_CFG(0, 3).Value = VPx.Radio.Comm_Mode
            dgv_RADIO_CFG(0, 4).Value = VPx.Radio.TBD
            dgv_RADIO_CFG(0, 5).Value = VPx.WiFi.SSID
            dgv_RADIO_CFG(0, 6).Value = VPx.WiFi.PassPhrase

            dgv_RADIO_CFG(0, 7).Value = VPx.WiFi.Host_IP_Addr(3).ToString & "." & VPx.WiFi.Host_IP_Addr(2).ToString & "." & VPx.WiFi.Host_IP_Addr(1).ToString & "." & VPx.WiFi.Host_IP_Addr(0).ToString

            dgv_RADIO_CFG(0, 8).Value = VPx.WiFi.Host_Port

            dgv_RADIO_CFG(0, 9).Value = VPx.WiFi.Subnet_Mask(3).ToString & "." & VPx.WiFi.Subnet_Mask(2).ToString & "." & VPx.WiFi.Subnet_Mask(1).ToString & "." & VPx.WiFi.Subnet_Mask(0).ToString
            dgv_RADIO_CFG(0, 10).Value = VPx.WiFi.Gateway_IP(3).ToString & "." & VPx.WiFi.Gateway_IP(2).ToString & "." & VPx.WiFi.Gateway_IP(1).ToString & "." & VPx.WiFi.Gateway_IP(0).ToString
            dgv_RADIO_CFG(0, 11).Value = VPx.WiFi.Local_IP(3).ToString & "." & VPx.WiFi.Local_IP(2).ToString & "." & VPx.WiFi.Local_IP(1).ToString & "." & VPx.WiFi.Local_IP(0).ToString

            dgv_RADIO_CFG(0, 12).Value = VPx.WiFi.DHCP_Mode
            dgv_RADIO_CFG(0, 13).Value = VPx.WiFi.DHCP_Wait_Timeout
            dgv_RADIO_CFG(0, 14).Value = VPx.WiFi.JOIN_Timeout


            If txtTech_Wifi_SSID.Text = "" Then
                txtTech_Wifi_SSID.Text = dgv_RADIO_CFG(0, 5).Value.ToString()
                txtTech_Wifi_PassPhrase.Text = dgv_RADIO_CFG(0, 6).Value.ToString()
                ' A passphrase of exactly 64 characters is taken as a hash, and both hash check
                ' boxes are set to match.
                If txtTech_Wifi_PassPhrase.Text.Length = 64 Then
                    chkTechWiFiUseHash.Checked = True
                    chkUseWifiHash.Checked = True
                Else
                    chkTechWiFiUseHash.Checked = False
                    chkUseWifiHash.Checked = False
                End If

                txtTech_Wifi_ServerIP.Text = dgv_RADIO_CFG(0, 7).Value.ToString.Trim()
                txtTech_Wifi_ServerPort.Text = dgv_RADIO_CFG(0, 8).Value.ToString.Trim()
                txtTech_Wifi_SubNet.Text = dgv_RADIO_CFG(0, 9).Value.ToString()
                txtTech_Wifi_GatewayIP.Text = CStr(dgv_RADIO_CFG(0, 10).Value)
                txtTech_Wifi_LocalIP.Text = CStr(dgv_RADIO_CFG(0, 11).Value)


                ' An unknown mode clears all three buttons, leaving no DHCP option selected.
                Select Case VPx.WiFi.DHCP_Mode
                    Case eIpAddressMode.DHCP_STATIC
                        rbDCHP_Static.Checked = True
                    Case eIpAddressMode.DHCP_LIVE
                        rbDCHP_Enabled.Checked = True
                    Case eIpAddressMode.DHCP_Cache
                        rbDCHP_Cached.Checked = True
                    Case Else
                        rbDCHP_Static.Checked = False
                        rbDCHP_Enabled.Checked = False
                        rbDCHP_Cached.Checked = False

                End Select

            End If

            ' Clearing NetID lets the RF branch refill the Tech RF fields the next time an RF
            ' device is populated.
            txtTech_RF_NetID.Text = ""

        Else
            rb_None.Checked = True

        End If

    End Sub

End Class
