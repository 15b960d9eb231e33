' Saves the sensor settings shown on the form into one text file, loads such a file back into the
' form, and handles a few serial-link actions. The save handler writes a fixed header line, then a
' "\NAME.CFG" section line for each area, each followed by "[key] = value" lines taken from grids,
' combo boxes, radio buttons and text boxes. The open handler reads the same layout line by line,
' keeps track of the current section, and sends each key back to the matching control. Grid rows
' are matched by their header cell text, so saved files load correctly only while those headers
' stay the same. The serial handlers set Command, Data and DataLength on SerialStream and then
' call Serialize and Transmit; ParseGetData decodes a status reply into SensorData and a display
' string, and WaitForACK polls SerialStream.Command for an acknowledgement.
Imports ViewPoint_VCAT.UtilitiesGALSALIX
Imports System.IO
Imports System.IO.Ports
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole file as one string in memory and writes it with a single WriteAllText call,
    ''' so nothing is written if the dialog is cancelled or reading a control raises an exception.
    ''' Sections are written in a fixed order: DEV, RADIO, CH1_HW, CH2_HW, USER, USER_CH1, USER_CH2,
    ''' SWITCH, POWER.
    ''' </summary>
    Private Sub butCFG_Save_Click(sender As System.Object, e As System.EventArgs) Handles butCFG_Save.Click
        '-- Save configuration files
        '--
        Dim p As Integer
        Dim strFile As String
        Dim strSection As String

        ' strInitialDirectory is shared with the open handler, so both dialogs start in the folder
        ' that either one used last.
        SaveFileDialog1.InitialDirectory = strInitialDirectory
        SaveFileDialog1.Title = "Save VPx Configuration File"
        SaveFileDialog1.Filter = "Configuration Files (*.cfg)|*.cfg|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            strFile = SaveFileDialog1.FileName

            If strFile <> "" Then
                ' This header must match, character for character, the first line that the open
                ' handler checks for. ReadAllLines drops the trailing newline again on load.
                strSection = "VPx Configuration File" & Environment.NewLine
                '-- Parse the selected path and update the Initial Directory
                '--
                SetInitialDirectory(strFile)

                '-- Build Device Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\DEV.CFG" & Environment.NewLine
                For p = 0 To dgv_DEV_CFG.RowCount - 1
                    ' Each grid row becomes one line, with the row header as the key and the
                    ' displayed (formatted) cell text as the value. For example, a row headed
                    ' "Name" showing "Tank 3" gives "[Name] = Tank 3". An empty cell still writes
                    ' "[Name] = ", and the loader ignores that line.
                    strSection = strSection + "[" + dgv_DEV_CFG.Rows(p).HeaderCell.Value.ToString() + "] = " + dgv_DEV_CFG.Rows(p).Cells(0).FormattedValue + Environment.NewLine
                Next

                '----------------- Radio Settings Section --------------------------------------------------
                strSection = strSection & Environment.NewLine & "\RADIO.CFG" & Environment.NewLine
                'NOTE: Radio type parameter is added here... 
                If rb_900.Checked = True Then
                    ' Radio type codes are 1 for the 900 button, 2 for 868, 3 for WiFi, and 0 when
                    ' none of those is checked. RadioType is written before the radio grid rows
                    ' because the loader acts on it before applying those rows.
                    strSection = strSection & "[RadioType] = 1" & Environment.NewLine
                ElseIf rb_868.Checked = True Then
                    strSection = strSection & "[RadioType] = 2" & Environment.NewLine
                ElseIf rb_WiFi.Checked = True Then
                    strSection = strSection & "[RadioType] = 3" & Environment.NewLine
                Else
                    strSection = strSection & "[RadioType] = 0" & Environment.NewLine
                End If
                '-- Build Radio Configuration file
                '--
                For p = 0 To dgv_RADIO_CFG.RowCount - 1
                    strSection = strSection + "[" + dgv_RADIO_CFG.Rows(p).HeaderCell.Value.ToString() + "] = " + dgv_RADIO_CFG.Rows(p).Cells(0).FormattedValue + Environment.NewLine
                Next

                '----------------- Channel 1 Hardware Section ----------------------------------------------
                '-- Build Channel 1 Hardware Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\CH1_HW.CFG" & Environment.NewLine
                ' Combo box settings are stored as their SelectedIndex rather than their text, so
                ' reordering the combo items changes what a saved file means. An empty selection
                ' writes -1.
                strSection = strSection & "[CH1_InputType] = " & cmbInputType_1.SelectedIndex.ToString() & Environment.NewLine
                strSection = strSection & "[CH1_MeasType] = " & cmbMeasureType_1.SelectedIndex.ToString() & Environment.NewLine
                strSection = strSection & "[CH1_Decimals] = " & cmbDecimals_1.SelectedIndex.ToString() & Environment.NewLine
                ' Only the source current text is trimmed; the other text boxes below are written
                ' exactly as typed.
                strSection = strSection & "[CH1_SourceAmps] = " & txtSourceAmps_1.Text.Trim() & Environment.NewLine
                For p = 0 To dgv_HW_CH1.RowCount - 1
                    strSection = strSection + "[" + dgv_HW_CH1.Rows(p).HeaderCell.Value.ToString() + "] = " + dgv_HW_CH1.Rows(p).Cells(0).FormattedValue + Environment.NewLine
                Next

                '----------------- Channel 2 Hardware Section ----------------------------------------------
                '-- Build Channel 2 Hardware Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\CH2_HW.CFG" & Environment.NewLine
                strSection = strSection & "[CH2_InputType] = " & cmbInputType_2.SelectedIndex.ToString() & Environment.NewLine
                strSection = strSection & "[CH2_MeasType] = " & cmbMeasureType_2.SelectedIndex.ToString() & Environment.NewLine
                strSection = strSection & "[CH2_Decimals] = " & cmbDecimals_2.SelectedIndex.ToString() & Environment.NewLine
                strSection = strSection & "[CH2_SourceAmps] = " & txtSourceAmps_2.Text.Trim() & Environment.NewLine
                For p = 0 To dgv_HW_CH2.RowCount - 1
                    strSection = strSection + "[" + dgv_HW_CH2.Rows(p).HeaderCell.Value.ToString() + "] = " + dgv_HW_CH2.Rows(p).Cells(0).FormattedValue + Environment.NewLine
                Next

                '----------------- User UI Section ----------------------------------------------
                '-- Build User Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\USER.CFG" & Environment.NewLine
                strSection = strSection & "[StandardRate] = " & txtUserSTD_XMIT.Text & Environment.NewLine
                strSection = strSection & "[AlarmRate] = " & txtUserALARM_XMIT.Text & Environment.NewLine
                ' AlarmSupressed is 0 for none, 1 for audible only, and 2 for any other state,
                ' including when no button in the group is checked.
                If rbUserAlarmSuppressNone.Checked = True Then
                    strSection = strSection & "[AlarmSupressed] = 0" & Environment.NewLine
                ElseIf rbUserAlarmSuppressAudibleOnly.Checked = True Then
                    strSection = strSection & "[AlarmSupressed] = 1" & Environment.NewLine
                Else
                    strSection = strSection & "[AlarmSupressed] = 2" & Environment.NewLine
                End If
                '-- Build User Channel 1 Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\USER_CH1.CFG" & Environment.NewLine
                strSection = strSection & "[CH1_UoM] = " & cmbUoM_1.SelectedIndex.ToString() & Environment.NewLine
                For p = 0 To dgv_User_CH1.RowCount - 1
                    strSection = strSection + "[" + dgv_User_CH1.Rows(p).HeaderCell.Value.ToString() + "] = " + dgv_User_CH1.Rows(p).Cells(0).FormattedValue + Environment.NewLine
                Next

                '-- Build User Channel 2 Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\USER_CH2.CFG" & Environment.NewLine
                strSection = strSection & "[CH2_UoM] = " & cmbUoM_2.SelectedIndex.ToString() & Environment.NewLine
                For p = 0 To dgv_User_CH2.RowCount - 1
                    strSection = strSection + "[" + dgv_User_CH2.Rows(p).HeaderCell.Value.ToString() + "] = " + dgv_User_CH2.Rows(p).Cells(0).FormattedValue + Environment.NewLine
                Next

                '----------------- Alarm Switch Section ----------------------------------------------
                '-- Build Alarm Switch Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\SWITCH.CFG" & Environment.NewLine
                ' The switch type is also saved by index. SwitchEnabled and AlarmWhenOpen are
                ' written as 1 or 0 from the check box and from the "open" radio button.
                strSection = strSection & "[SwitchType] = " & cmbSwitchType.SelectedIndex.ToString() & Environment.NewLine
                If chkSwitchAlarmEnabled.Checked = True Then
                    strSection = strSection & "[SwitchEnabled] = 1" & Environment.NewLine
                Else
                    strSection = strSection & "[SwitchEnabled] = 0" & Environment.NewLine
                End If
                If rbSwitchAlarmOpen.Checked = True Then
                    strSection = strSection & "[AlarmWhenOpen] = 1" & Environment.NewLine
                Else
                    strSection = strSection & "[AlarmWhenOpen] = 0" & Environment.NewLine
                End If
                strSection = strSection & "[SwitchAlarmDelay] = " & txtSwitchAlarmDelay.Text & Environment.NewLine
                '----------------- Power Management Section --------------------------------------------------
                '-- Build Power Management Configuration file
                '--
                strSection = strSection & Environment.NewLine & "\POWER.CFG" & Environment.NewLine
                strSection = strSection & "[SleepDelay] = " & txtPowerSleepDelay.Text & Environment.NewLine
                strSection = strSection & "[I2CWarmUp] = " & txtPowerI2CWarmUp.Text & Environment.NewLine
                ' The BatInstall key takes its value from txtFactoryCalDate, and the loader puts
                ' it back into the same text box, so the round trip matches.
                strSection = strSection & "[BatInstall] = " & txtFactoryCalDate.Text & Environment.NewLine
                If chkPowerFirstTimeFlag.Checked = True Then
                    strSection = strSection & "[FirstPowerUp] = 1" & Environment.NewLine
                Else
                    strSection = strSection & "[FirstPowerUp] = 0" & Environment.NewLine
                End If
                ' LocalSuppress is the last line and has no trailing newline; ReadAllLines still
                ' returns it as the final line.
                If rbLocalAlertSupressNone.Checked = True Then
                    strSection = strSection & "[LocalSuppress] = 0"
                ElseIf rbLocalAlertSupressAudible.Checked = True Then
                    strSection = strSection & "[LocalSuppress] = 1"
                Else
                    strSection = strSection & "[LocalSuppress] = 2"
                End If

                '-- Write out the configuration text to the file.
                '--
                IO.File.WriteAllText(strFile, strSection)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads a file written by the save handler and pushes each value back into the form. A line
    ''' starting with "\" sets the current section, and a line containing "=" is split into a key
    ''' and a value and applied according to that section. Lines before the first section line,
    ''' blank lines and unknown keys have no effect. Empty values are skipped for grid rows, so the
    ''' defaults set by InitGrids remain.
    ''' </summary>
    Private Sub butCFG_Open_Click(sender As System.Object, e As System.EventArgs) Handles butCFG_Open.Click
        '-- Open configuration files
        '--
        Dim lines As Integer
        Dim strValue As String
        Dim strSection As String
        Dim strFile As String
        Dim strKey As String
        Dim arrayLines() As String
        Dim bInvalidRadio As Boolean

        OpenFileDialog1.InitialDirectory = strInitialDirectory
        OpenFileDialog1.Title = "Open VPx Configuration File"
        OpenFileDialog1.Filter = "VPx Firmware Files (*.cfg)|*.cfg|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            strFile = OpenFileDialog1.FileName
            If strFile <> "" Then
                '-- Clear out dataGrids
                InitGrids()

                '-- Read lines from file and check for proper header
                arrayLines = File.ReadAllLines(strFile)
                ' InitGrids has already run above, so a rejected file still leaves the grids
                ' reset. The header comparison is exact and case-sensitive, so a leading space or
                ' any other first line fails.
                If arrayLines.Length = 0 OrElse arrayLines(0) <> "VPx Configuration File" Then
                    MsgBox(strFile & " is not a valid VPx configuration file!", MsgBoxStyle.Critical, "Invalid File")
                    Exit Sub
                Else
                    '-- Parse the selected path and update the Initial Directory
                    '--
                    SetInitialDirectory(strFile)

                    strSection = ""
                    strKey = ""
                    strValue = ""
                    bInvalidRadio = False
                    ' The loop starts at index 1 because index 0 is the header line checked above.
                    For lines = 1 To arrayLines.Count - 1
                        ' A section line contains no "=", so it only switches strSection and skips
                        ' the key handling below.
                        If arrayLines(lines).StartsWith("\") Then
                            strSection = arrayLines(lines)
                        End If
                        If arrayLines(lines).Contains("=") = True Then
                            ' The value is all the text after the first "=". Brackets and
                            ' surrounding spaces are stripped from the key, and the value is
                            ' trimmed.
                            strKey = arrayLines(lines).Split("=").ElementAt(0).Trim()
                            strKey = strKey.Replace("[", "")
                            strKey = strKey.Replace("]", "")
                            strKey = strKey.Trim()
                            ' Split with a count of 2 keeps any later "=" inside the value, so
                            ' "[Label] = a=b" gives key "Label" and value "a=b".
                            strValue = arrayLines(lines).Split({"="c}, 2).ElementAt(1).Trim()

                            Select Case strSection
                                '-------------------- DEVICE configuration file items
                                Case "\DEV.CFG" 'Device
                                    ' The loop starts at row 2, so a loaded file never changes the
                                    ' first two device rows, which keep whatever InitGrids put
                                    ' there.
                                    For i = 2 To dgv_DEV_CFG.RowCount - 1
                                        If strKey = dgv_DEV_CFG.Rows(i).HeaderCell.Value.ToString().Trim() AndAlso strValue <> "" Then
                                            dgv_DEV_CFG.Rows(i).Cells(0).Value = strValue
                                        End If
                                    Next
                                    '----------------- Radio Settings Section --------------------------------------------------
                                Case "\RADIO.CFG" 'Radio
                                    ' RadioType is checked against the radio button already
                                    ' selected for the connected sensor: 1, 2 and 3 must match the
                                    ' 900, 868 and WiFi buttons. A mismatch sets bInvalidRadio,
                                    ' which is never cleared during this load, so every later
                                    ' RADIO.CFG grid row is ignored.
                                    If strKey = "RadioType" Then
                                        If strValue = "1" And rb_900.Checked = False Then
                                            bInvalidRadio = True
                                        End If
                                        If strValue = "2" And rb_868.Checked = False Then
                                            bInvalidRadio = True
                                        End If
                                        If strValue = "3" And rb_WiFi.Checked = False Then
                                            bInvalidRadio = True
                                        End If

                                        If bInvalidRadio = True Then
                                            MsgBox("Configuration file Radio Type does not match the Connected Sensor radio!   Radio settings will not be imported.", MsgBoxStyle.Exclamation, "Radio Type Mis-Match")
                                        End If

                                        ' A value of 0 selects no radio and disables applying
                                        ' radio settings. Any other value, including a mismatched
                                        ' one, enables the apply button.
                                        If strValue = "0" Then
                                            rb_None.Checked = True
                                            butApplyRADIO.Enabled = False
                                        Else
                                            butApplyRADIO.Enabled = True
                                        End If
                                        '-- Force InitGrids to populate defaults in grid
                                        InitGrids()
                                    Else
                                        ' The grid rows are filled after the InitGrids call above.
                                        ' For that reason, RadioType must come before the other
                                        ' RADIO.CFG keys in the file, which is the order the save
                                        ' handler writes them in.
                                        If bInvalidRadio = False Then
                                            For i = 0 To dgv_RADIO_CFG.RowCount - 1
                                                If strKey = dgv_RADIO_CFG.Rows(i).HeaderCell.Value.ToString().Trim() AndAlso strValue <> "" Then
                                                    dgv_RADIO_CFG.Rows(i).Cells(0).Value = strValue
                                                End If
                                            Next
                                        End If
                                    End If


                                    '----------------- Channel 1 Hardware Section ----------------------------------------------
                                Case "\CH1_HW.CFG" 'Channel 1 Hardware Configuration
                                    If strKey = "CH1_InputType" Then
                                        ' Val gives 0 for text that does not start with a number,
                                        ' so a garbled value selects the first item of the combo
                                        ' box.
                                        cmbInputType_1.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "CH1_MeasType" Then
                                        cmbMeasureType_1.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "CH1_Decimals" Then
                                        cmbDecimals_1.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "CH1_SourceAmps" Then
                                        txtSourceAmps_1.Text = strValue
                                    End If
                                    For i = 0 To dgv_HW_CH1.RowCount - 1
                                        If strKey = dgv_HW_CH1.Rows(i).HeaderCell.Value.ToString().Trim() AndAlso strValue <> "" Then
                                            dgv_HW_CH1.Rows(i).Cells(0).Value = strValue
                                        End If
                                    Next

                                    '----------------- Channel 2 Hardware Section ----------------------------------------------
                                Case "\CH2_HW.CFG" 'Channel 2 Hardware Configuration
                                    If strKey = "CH2_InputType" Then
                                        cmbInputType_2.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "CH2_MeasType" Then
                                        cmbMeasureType_2.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "CH2_Decimals" Then
                                        cmbDecimals_2.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "CH2_SourceAmps" Then
                                        txtSourceAmps_2.Text = strValue
                                    End If
                                    For i = 0 To dgv_HW_CH2.RowCount - 1
                                        If strKey = dgv_HW_CH2.Rows(i).HeaderCell.Value.ToString().Trim() AndAlso strValue <> "" Then
                                            dgv_HW_CH2.Rows(i).Cells(0).Value = strValue
                                        End If
                                    Next

                                    '----------------- User UI Section ----------------------------------------------
                                Case "\USER.CFG" 'User UI Configuration
                                    If strKey = "StandardRate" Then
                                        txtUserSTD_XMIT.Text = strValue
                                    End If
                                    If strKey = "AlarmRate" Then
                                        txtUserALARM_XMIT.Text = strValue
                                    End If
                                    ' Any AlarmSupressed value other than 0 or 1 selects audible
                                    ' and LED suppression, matching the save handler's
                                    ' fall-through value of 2.
                                    If strKey = "AlarmSupressed" Then
                                        If strValue = "0" Then
                                            rbUserAlarmSuppressNone.Checked = True
                                        ElseIf strValue = "1" Then
                                            rbUserAlarmSuppressAudibleOnly.Checked = True
                                        Else
                                            rbUserAlarmSuppressAudibleAndLED.Checked = True
                                        End If
                                    End If

                                Case "\USER_CH1.CFG" 'Channel 1 User UI Configuration
                                    If strKey = "CH1_UoM" Then
                                        cmbUoM_1.SelectedIndex = Val(strValue)
                                    End If

                                    For i = 0 To dgv_User_CH1.RowCount - 1
                                        If strKey = dgv_User_CH1.Rows(i).HeaderCell.Value.ToString().Trim() AndAlso strValue <> "" Then
                                            dgv_User_CH1.Rows(i).Cells(0).Value = strValue
                                        End If
                                    Next

                                Case "\USER_CH2.CFG" 'Channel 2 User UI Configuration
                                    If strKey = "CH2_UoM" Then
                                        cmbUoM_2.SelectedIndex = Val(strValue)
                                    End If
                                    For i = 0 To dgv_User_CH2.RowCount - 1
                                        If strKey = dgv_User_CH2.Rows(i).HeaderCell.Value.ToString().Trim() AndAlso strValue <> "" Then
                                            dgv_User_CH2.Rows(i).Cells(0).Value = strValue
                                        End If
                                    Next

                                    '----------------- Alarm Switch Section ----------------------------------------------
                                Case "\SWITCH.CFG" 'Alarm Switch Configuration
                                    If strKey = "SwitchType" Then
                                        cmbSwitchType.SelectedIndex = Val(strValue)
                                    End If
                                    If strKey = "SwitchEnabled" Then
                                        ' Only the exact text "1" counts as checked; anything
                                        ' else, including "true", clears the check box.
                                        chkSwitchAlarmEnabled.Checked = (strValue = "1")
                                    End If
                                    If strKey = "AlarmWhenOpen" Then
                                        ' Both buttons are set from the value, so a value other
                                        ' than 0 or 1 leaves both unchecked.
                                        rbSwitchAlarmOpen.Checked = (strValue = "1")
                                        rbSwitchAlarmClosed.Checked = (strValue = "0")
                                    End If
                                    If strKey = "SwitchAlarmDelay" Then
                                        txtSwitchAlarmDelay.Text = strValue
                                    End If

                                Case "\POWER.CFG"
                                    If strKey = "SleepDelay" Then
                                        txtPowerSleepDelay.Text = strValue
                                    End If
                                    If strKey = "I2CWarmUp" Then
                                        txtPowerI2CWarmUp.Text = strValue
                                    End If
                                    If strKey = "BatInstall" Then
                                        txtFactoryCalDate.Text = strValue
                                    End If
                                    If strKey = "FirstPowerUp" Then
                                        chkPowerFirstTimeFlag.Checked = (strValue = "1")
                                    End If
                                    ' Unlike AlarmSupressed, only 0, 1 and 2 are recognised here;
                                    ' any other value leaves the current selection unchanged.
                                    If strKey = "LocalSuppress" Then
                                        If strValue = "0" Then
                                            rbLocalAlertSupressNone.Checked = True
                                        End If
                                        If strValue = "1" Then
                                            rbLocalAlertSupressAudible.Checked = True
                                        End If
                                        If strValue = "2" Then
                                            rbLocalAlertSupressAudibleAndLED.Checked = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Calls INI_Write when the port selection changes, except while the form's Tag is Nothing or
    ''' "INIT". This means that setting the combo box during start-up does not write the file.
    ''' </summary>
    Private Sub cmbCOM_Port_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbCOM_Port.SelectedIndexChanged
        If Me.Tag IsNot Nothing Then
            If Me.Tag <> "INIT" Then INI_Write()
        End If
    End Sub

    ''' <summary>
    ''' Sends a one-byte SET_SYS_VARS command to the sensor and shows any failure in a message box.
    ''' </summary>
    Private Sub butEnableSourceCurrent_Click(sender As System.Object, e As System.EventArgs) Handles butEnableSourceCurrent.Click
        ' Any error jumps to EXIT_SUB, where it is shown, so the wait cursor is always reset.
        On Error GoTo EXIT_SUB
        Me.Cursor = Cursors.WaitCursor
        SerialStream.Data = {10}    '--Data Byte #0 = 0x0A  (10), Enable Source Current on ISA100 listed Sensors
        SerialStream.Command = &H50 'SET_SYS_VARS
        SerialStream.DataLength = 1
        ' Command, Data and DataLength are all set before Serialize, and Transmit comes after it.
        ' This is the same order used by the status request in butGetData_Click.
        SerialStream.Serialize()
        SerialStream.Transmit()
EXIT_SUB:
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Comm. Error")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The button caption doubles as the polling state: "Stop Getting Data" means polling is
    ''' running, so a click stops the timer and re-enables the force-transmit button.
    ''' </summary>
    Private Sub butGetData_Click(sender As System.Object, e As System.EventArgs) Handles butGetData.Click
        If butGetData.Text = "Stop Getting Data" Then
            chkGetData.Checked = False
            butGetData.Text = "Get Sensor Data"
            tmrGetData.Enabled = False
            butForceXmit.Enabled = True
        Else
            ' With the check box ticked, the first request is sent at once by calling the tick
            ' handler directly, and the timer then repeats it. Force transmit stays disabled while
            ' polling runs.
            If chkGetData.Checked = True Then
                butGetData.Text = "Stop Getting Data"
                tmrGetData_Tick(sender, e)
                tmrGetData.Enabled = True
                butForceXmit.Enabled = False
            Else
                ' Without the check box, a single status request is sent with no data bytes, and
                ' the timer is kept off.
                SerialStream.Command = SerialStream.Commands.GET_STATUS_CMD
                SerialStream.DataLength = 0
                SerialStream.Serialize()
                SerialStream.Transmit()
                tmrGetData.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Waits up to intDelay seconds for SerialStream.Command to become Commands.None, which is how
    ''' an acknowledgement appears. Returns True only if that happens before the time runs out. The
    ''' wait is a busy loop on DateAndTime.Timer, which counts seconds since midnight.
    ''' </summary>
    Private Function WaitForACK(ByVal intDelay As Single) As Boolean
        Dim zTime As Double
        Dim t As Double
        Dim bAckFlag As Boolean

        WaitForACK = False

        bAckFlag = False
        zTime = DateAndTime.Timer
        t = zTime
        ' For example, an intDelay of 0.5 keeps the loop running for about half a second, with
        ' DoEvents called roughly every 30 ms, about 16 times.
        Do While Math.Abs(DateAndTime.Timer - zTime) < intDelay
            '-- Allow the main app loop to continue
            '--
            If Math.Abs(DateAndTime.Timer - t) > 0.03 Then
                ' t holds the time of the last DoEvents call, which limits DoEvents to at most one
                ' call every 0.03 seconds.
                t = DateAndTime.Timer
                Application.DoEvents()
            End If

            '-- Check for ACK (SerialStream.Command = 255)
            '--
            If SerialStream.Command = SerialStream.Commands.None Then
                ' Leaving the loop here returns True at once instead of waiting out the full
                ' delay.
                bAckFlag = True
                Exit Do
            End If

        Loop
        WaitForACK = bAckFlag


    End Function

    ''' <summary>
    ''' Decodes a status reply held in SerialStream.Data into SensorData, copies the battery status
    ''' into VPx.Status.Battery, and returns a comma-separated line for display. Returns an empty
    ''' string when the command is not a status reply or the data length is outside 21 to 49 bytes.
    ''' </summary>
    Private Function ParseGetData() As String
        Dim strString As String

        ' The empty string remains the result if validation fails, so callers can test for "".
        strString = ""

        '-- Validate the command code and the data length
        If (SerialStream.Command = SerialStream.Commands.GET_STATUS_CMD Or SerialStream.Command = SerialStream.Commands.GET_STATUS_CMD_APP) And SerialStream.Data.Count > 20 And SerialStream.Data.Count < 50 Then
            '--
            SensorData.TimeStamp = BitConverter.ToUInt32(SerialStream.Data, 0)
            ' Byte layout: 0-3 time stamp, 4-5 configuration CRC, 6 channel mask, 7-8 channel 1
            ' status and type, 9-12 channel 1 value as a Single, 13-14 channel 2 status and type,
            ' 15-18 channel 2 value, 19 battery, 20 RSSI. The highest index read is 20, and the
            ' length check of more than 20 bytes guarantees it exists. BitConverter reads the
            ' multi-byte fields in the machine's byte order.
            SensorData.CFG_CRC = BitConverter.ToUInt16(SerialStream.Data, 4)
            SensorData.CHAN_MASK = SerialStream.Data(6)
            SensorData.CHAN_1_Status = SerialStream.Data(7)
            SensorData.CHAN_1_Type = SerialStream.Data(8)
            SensorData.CHAN_1_Value = BitConverter.ToSingle(SerialStream.Data, 9)

            SensorData.CHAN_2_Status = SerialStream.Data(13)
            SensorData.CHAN_2_Type = SerialStream.Data(14)
            SensorData.CHAN_2_Value = BitConverter.ToSingle(SerialStream.Data, 15)
            SensorData.BAT_STATUS = SerialStream.Data(19)
            VPx.Status.Battery = SensorData.BAT_STATUS
            ' Subtracting 255 turns the raw byte into a value of zero or below; for example, a
            ' byte of 200 gives an RSSI of -55.
            SensorData.RSSI = SerialStream.Data(20) - 255

            ' The first time is labelled UTC, and the second is its ToLocalTime conversion.
            Dim dt As DateTime = G5TimetoDate(SensorData.TimeStamp)
            Dim dtCurrent As DateTime = dt.ToLocalTime()
            strString = dt.ToString & " UTC, (" & dtCurrent.ToString & " Local) "
            ' The CRC is shown as four upper-case hex digits; for example, 6699 appears as "1A2B".
            strString = strString & Format(SensorData.CFG_CRC, "X4") & ",  "
            ' The channel mask is formatted as two hex digits before being passed through HEX2BIN.
            strString = strString & HEX2BIN(Format(SensorData.CHAN_MASK, "X2")) & ",  "
            strString = strString & SensorData.CHAN_1_Status.ToString & ",  "
            strString = strString & SensorData.CHAN_1_Type.ToString & ",  "
            ' A NaN channel value is written as "NaN, " with one space, while a number is written
            ' with five decimals, for example 3.14159, followed by two spaces.
            If Single.IsNaN(SensorData.CHAN_1_Value) Then
                strString = strString & "NaN, "
            Else
                strString = strString & Format(SensorData.CHAN_1_Value, "F5") & ",  "
            End If
            strString = strString & SensorData.CHAN_2_Status.ToString & ",  "
            strString = strString & SensorData.CHAN_2_Type.ToString & ",  "
            If Single.IsNaN(SensorData.CHAN_2_Value) Then
                strString = strString & "NaN, "
            Else
                strString = strString & Format(SensorData.CHAN_2_Value, "F5") & ",  "
            End If
            strString = strString & SensorData.BAT_STATUS.ToString & ",  "
            strString = strString & SensorData.RSSI.ToString
        End If
        ParseGetData = strString
    End Function
End Class
