' Turns device log data into entries of the shared G5Log array and sends configuration and
' firmware images to the VPx over SerialStream. G5Log_ParseDataLine decodes one binary packet,
' read through the shared SensorData record, into one G5Log entry. VPCLog_ParseDataLine rebuilds
' the whole G5Log array from a text log and then calls G5Log_CreateSummary. Every send follows the
' same order: set SerialStream Data, Command and DataLength, call Serialize, then Transmit at most
' twice, waiting for an ACK after each try. The radio handler checks the text boxes and copies
' them into dgv_RADIO_CFG before Apply_WiFI_900_Config sends that configuration.
Imports System.IO
Imports ViewPoint_VCAT.MesaConversion

Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decodes one binary data packet into G5Log(LogIDX).Data and returns True. Any exception, such
    ''' as a packet too short for the fixed offsets or a failed table lookup, jumps to BadFormat and
    ''' returns False. Fields already written to .Data before the failure stay in place.
    ''' </summary>
    Private Function G5Log_ParseDataLine(ByVal bytData() As Byte, ByVal LogIDX As Integer) As Boolean
        Dim bResult As Boolean = False
        With G5Log(LogIDX)
            On Error GoTo BadFormat

            '[ TH1 ][ CFGID(2B) ][ NUM_ADC ][ ADC_1 ][ ADC_2 ]
            Dim DataPTR As Integer = 9

            ' BitConverter reads multi-byte fields in the platform's byte order, which is
            ' little-endian on x86 and x64 Windows.
            SensorData.TimeStamp = BitConverter.ToUInt32(bytData, 0 + DataPTR)       '4 byte TimeStamp 
            SensorData.CFG_CRC = BitConverter.ToUInt16(bytData, 4 + DataPTR)         '2 byte CRC of current configuration
            SensorData.CHAN_MASK = bytData(6 + DataPTR)                      'single byte "Channel Mask/Present"
            SensorData.CHAN_1_Status = bytData(7 + DataPTR)                      'single byte channel 1 error status
            SensorData.CHAN_1_Type = bytData(8 + DataPTR)                      'single byte channel 1 data type
            SensorData.CHAN_1_Value = BitConverter.ToSingle(bytData, 9 + DataPTR)  'single channel 4 byte data value in Floating Point format
            SensorData.CHAN_2_Status = bytData(13 + DataPTR)                      'single byte channel 2 error status
            SensorData.CHAN_2_Type = bytData(14 + DataPTR)                      'single byte channel 2 data type
            SensorData.CHAN_2_Value = BitConverter.ToSingle(bytData, 15 + DataPTR) 'single channel 4 byte data value in Floating Point format
            SensorData.BAT_STATUS = bytData(19 + DataPTR)
            ' Worked example: a raw byte of 200 is stored as 200 - 255 = -55.
            SensorData.RSSI = bytData(20 + DataPTR) - 255    '(0-255 to +/-100dB range)

            Dim origin As DateTime = G5TimetoDate(SensorData.TimeStamp)
            origin.ToLocalTime()
            .Data.dtTimeStamp = origin

            ' The CRC is kept as four uppercase hex digits, for example 6699 becomes "1A2B".
            .Data.CFG_CRC = Format(SensorData.CFG_CRC, "X4")

            ' The mask goes to HEX2BIN as a two-digit hex string, for example 5 becomes "05".
            .Data.CHAN_MASK = HEX2BIN(Format(SensorData.CHAN_MASK, "X2"))
            ' The raw status is shifted by 20 before the lookup, so status 3 reads
            ' ErrCodeDescription(23).
            .Data.CHAN_1_Status = ErrCodeDescription(SensorData.CHAN_1_Status + 20)
            .Data.CHAN_1_Type = DataType(GetDT_IDX(SensorData.CHAN_1_Type, 1)).UnitText
            .Data.CHAN_1_Value = SensorData.CHAN_1_Value
            .Data.CHAN_2_Status = ErrCodeDescription(SensorData.CHAN_2_Status + 20)
            .Data.CHAN_2_Type = DataType(GetDT_IDX(SensorData.CHAN_2_Type, 1)).UnitText
            .Data.CHAN_2_Value = SensorData.CHAN_2_Value
            .Data.BAT_STATUS = SensorData.BAT_STATUS
            .Data.RSSI = SensorData.RSSI

            bResult = True

            Return bResult

BadFormat:
        End With
        Return bResult
    End Function

    ''' <summary>
    ''' Reads a text log file and replaces G5Log with one entry per "*"-separated record. Returns
    ''' False when fewer than two records are found, and leaves G5Log untouched in that case.
    ''' </summary>
    Private Function VPCLog_ParseDataLine(ByVal strFN As String) As Boolean
        Dim bResult As Boolean = False

        ' BadFormat resumes at the next statement, so a field that fails to convert is skipped and
        ' parsing goes on with the remaining fields and lines.
        On Error GoTo BadFormat

        Cursor = Cursors.WaitCursor

        strG5Log = File.ReadAllLines(strFN)

        ' Starts with room for twice as many records as there are lines; the buffer grows inside
        ' the loop if that is not enough.
        Dim strTempLogStrings(2 * strG5Log.Length) As String
        Dim nStringsAdded As Integer = 0
        Dim sa() As String
        Dim sb() As String
        Dim i As Integer
        For n = 0 To strG5Log.Length - 1
            ' Each line expands into one record per "*" piece after the first. For example
            ' "T,H*X*Y" gives "T,H,X" and "T,H,Y". Lines without a comma, or with no "*" in the
            ' second field, add nothing, and fields after the second are dropped.
            If strG5Log(n).Contains(",") Then
                sa = strG5Log(n).Split(",")
                If sa.Length > 1 Then
                    sb = sa(1).Split("*")
                    If sb.Length > 1 Then
                        For i = 1 To sb.Length - 1
                            ' When the buffer is full it grows by about 1000 slots and keeps its
                            ' contents.
                            If nStringsAdded > strTempLogStrings.Length - 1 Then
                                ReDim Preserve strTempLogStrings(strTempLogStrings.Length + 1000)
                            End If
                            strTempLogStrings(nStringsAdded) = sa(0) & "," & sb(0) & "," & sb(i)
                            nStringsAdded += 1
                        Next
                    End If
                End If
            End If
        Next

        ' Trims the buffer to the records actually added. With none added it becomes an empty
        ' array.
        ReDim Preserve strTempLogStrings(nStringsAdded - 1)

        If nStringsAdded < 2 Then GoTo BadLog

        ' ReDim without Preserve discards every previous G5Log entry before the new ones are
        ' filled.
        ReDim G5Log(strTempLogStrings.Length - 1)

        Dim strTokens() As String

        For n = 0 To strTempLogStrings.Length - 1
            G5Log(n).strData = strTempLogStrings(n)
            strTokens = strTempLogStrings(n).Split(",")
            ' The "Z" suffix is removed before CDate converts the timestamp.
            strTokens(0) = strTokens(0).Replace("Z", "")

            Dim origin As DateTime = CDate(strTokens(0))
            origin.ToLocalTime()
            G5Log(n).dtVSC_TimeStamp = origin
            G5Log(n).strVSC_RawTimeStamp = strTokens(0)

            If strTokens.Length = 3 Then

                ' The middle token is "|"-separated; its first two fields are the command and the
                ' sequence number.
                sa = strTokens(1).Split("|")
                G5Log(n).Command = sa(0)
                G5Log(n).SeqNum = sa(1)

                ' A "<VPCSTD" record carries the device timestamp in field 6 of the middle token.
                ' The last token holds serial number, value, unit, status and CRC, in that order.
                If G5Log(n).Command = "<VPCSTD" Then
                    G5Log(n).Data.dtTimeStamp = CDate(sa(6))
                    sa = strTokens(2).Split("|")
                    G5Log(n).strSN = sa(0)
                    G5Log(n).Data.CHAN_1_Value = CSingle(sa(1))
                    G5Log(n).Data.CHAN_1_Type = sa(2)
                    G5Log(n).Data.CHAN_1_Status = sa(3)
                    ' Only the first space-separated word of the CRC field is kept, in uppercase.
                    G5Log(n).Data.CFG_CRC = sa(4).Split(" ").ElementAt(0).ToUpper
                    ' This record type reports one channel, so the channel 2 fields and RSSI are
                    ' cleared.
                    G5Log(n).Data.CHAN_2_Status = ""
                    G5Log(n).Data.CHAN_2_Type = ""
                    G5Log(n).Data.CHAN_2_Value = 0
                    G5Log(n).Data.RSSI = 0
                ElseIf G5Log(n).Command = "<ACKSET" Then
                    sa = strTokens(2).Split("|")            ' ACKSET has variable content!
                    G5Log(n).strSN = sa(0)
                    ' sa(1) should be Orion version number, unless this is BIST message from FTS Provisioning.
                    If sa.Length > 10 Then
                        G5Log(n).Data.CFG_CRC = sa(10).ToUpper   ' CRC is last item on "set" command (when all registers are loaed).
                    End If
                End If
            End If
        Next
        ' Called once, after every entry has been filled.
        G5Log_CreateSummary()

        Cursor = Cursors.Default

        bResult = True
        Return bResult

BadLog:
        Cursor = Cursors.Default
        Return bResult

BadFormat:
        Resume Next
    End Function

    ''' <summary>
    ''' Copies the grid into the hardware calibration records, then sends channel 1's record. Shows
    ''' an error if neither of the two transmissions is acknowledged.
    ''' </summary>
    Private Sub butHW_Cal_Apply_CH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHW_Cal_Apply_CH1.Click
        GridToCH_HW_Cal()
        SerialStream.Data = VPx.HW_CH_CAL(0).Serialize
        SerialStream.Command = SerialStream.Commands.CONFIG_HW_CH1
        ' DataLength has to follow the Data assignment, and Serialize runs only after Data,
        ' Command and DataLength are all set.
        SerialStream.DataLength = SerialStream.Data.Count
        SerialStream.Serialize()
        Dim bAckOk As Boolean = False
        ' At most two attempts. Pauser(1.1) runs after each failed attempt, including the last.
        For i As Integer = 0 To 1
            SerialStream.Transmit()
            bAckOk = WaitForACK(2)
            If bAckOk Then Exit For
            Pauser(1.1)
        Next
        If Not bAckOk Then
            MsgBox("VPx did not respond to Apply CH1 Hardware Cal Configuration command!", MsgBoxStyle.Exclamation, "Comm Error")
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the channel 1 handler, but it sends HW_CH_CAL(1) with the channel 2
    ''' command.
    ''' </summary>
    Private Sub butHW_Cal_Apply_CH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHW_Cal_Apply_CH2.Click
        GridToCH_HW_Cal()
        SerialStream.Data = VPx.HW_CH_CAL(1).Serialize
        SerialStream.Command = SerialStream.Commands.CONFIG_HW_CH2
        SerialStream.DataLength = SerialStream.Data.Count
        SerialStream.Serialize()
        Dim bAckOk As Boolean = False
        For i As Integer = 0 To 1
            SerialStream.Transmit()
            bAckOk = WaitForACK(2)
            If bAckOk Then Exit For
            Pauser(1.1)
        Next
        If Not bAckOk Then
            MsgBox("VPx did not respond to Apply CH2 Hardware Cal Configuration command!", MsgBoxStyle.Exclamation, "Comm Error")
        End If
    End Sub

    ''' <summary>
    ''' Sends the six configuration groups in a fixed order, with Pauser(2.5) after each one. The
    ''' first group that returns False skips every group after it.
    ''' </summary>
    Private Sub butDevConfigApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDevConfigApply.Click
        Cursor = Cursors.WaitCursor

        If Not ApplyGENERAL() Then GoTo ApplyAllConfig_Abort
        Pauser(2.5)
        If Not ApplyRADIO() Then GoTo ApplyAllConfig_Abort
        Pauser(2.5)
        If Not Apply_WiFI_900_Config() Then GoTo ApplyAllConfig_Abort
        Pauser(2.5)
        If Not ApplyHW() Then GoTo ApplyAllConfig_Abort
        Pauser(2.5)
        If Not ApplyUSER() Then GoTo ApplyAllConfig_Abort
        Pauser(2.5)
        If Not ApplySWITCHnPOWER() Then GoTo ApplyAllConfig_Abort
        Pauser(2.5)

' Reached both on success and on abort, so the wait cursor is always cleared. This handler shows
' no message itself.
ApplyAllConfig_Abort:
        Cursor = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' The label's own text records the current state. "Advanced" means the panel is currently
    ''' hidden.
    ''' </summary>
    Private Sub lblAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAdvanced.Click
        If lblAdvanced.Text = "Advanced" Then
            lblAdvanced.Text = "Hide Advanced"
            panAdvanced.Left = 5
            panStandardData.Visible = False
            panStandardPix.Visible = False
        Else
            lblAdvanced.Text = "Advanced"
            ' The panel is hidden by moving it far off-screen instead of clearing Visible.
            panAdvanced.Left = -30000
            panStandardData.Visible = True
            panStandardPix.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Restores the same state as the label's hide branch and resets the label text, so the next
    ''' label click shows the panel again.
    ''' </summary>
    Private Sub butHideAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHideAdvanced.Click
        lblAdvanced.Text = "Advanced"
        panAdvanced.Left = -30000
        panStandardData.Visible = True
        panStandardPix.Visible = True
    End Sub

    Private Sub rbDCHP_Static_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDCHP_Static.CheckedChanged
        ' The static IP settings can be edited only while the static mode is selected.
        gbStaticSettings.Enabled = rbDCHP_Static.Checked
    End Sub

    ''' <summary>
    ''' Returns six uppercase hex pairs joined by colons, for example {0,17,34,51,68,85} gives
    ''' "00:11:22:33:44:55". Any length other than 6 returns "".
    ''' </summary>
    Private Function MacToString(ByVal MacBytes() As Byte) As String
        Dim strResult As String = ""
        If MacBytes.Length = 6 Then
            Dim strMac As String = ""
            For i = 0 To 5
                strMac &= Format(MacBytes(i), "X2")
                If i < 5 Then strMac &= ":"
            Next
            strResult = strMac
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Checks the technician radio fields and copies them into dgv_RADIO_CFG, then calls
    ''' Apply_WiFI_900_Config. Any failed check shows a message, resets the cursor and returns
    ''' before anything is sent.
    ''' </summary>
    Private Sub butTechApplyRadio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTech_ApplyRadio.Click
        Cursor = Cursors.WaitCursor

        If VPx.Radio.Type = VPx.eRadioType.WiFi Then

            'Validate WiFi Settings
            If chkTechWifiUseWEP.Checked Then
                Dim strPassPhrase As String = txtTech_Wifi_PassPhrase.Text.Trim
                ' A WEP passphrase must be exactly 26 characters after trimming.
                If strPassPhrase.Length <> 26 Then
                    MsgBox("For WEP mode, Passphrase must be exactly 26 characters!" & vbCrLf & "(Currently it is " & strPassPhrase.Length.ToString & " characters)", MsgBoxStyle.Critical, "Invalid WEP Format")
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    Dim bGoodWEP As Boolean = True
                    strPassPhrase = strPassPhrase.ToUpper
                    Dim nn As Integer
                    For i As Integer = 0 To strPassPhrase.Length - 1
                        nn = Asc(strPassPhrase.Substring(i, 1))
                        ' And binds tighter than Or, so this accepts codes 48–57 (0–9) and 65–70
                        ' (A–F) after uppercasing. Any other character fails.
                        If Not (nn > 47 And nn < 58 Or nn > 64 And nn < 71) Then
                            bGoodWEP = False
                            Exit For
                        End If
                    Next
                    If Not bGoodWEP Then
                        MsgBox("For WEP mode, All 26 Passphrase characters must be Hexadecimals!", MsgBoxStyle.Critical, "Invalid WEP Format")
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If

            ' The four addresses are checked in order, and the first invalid one stops the
            ' handler.
            If Not ValidateIP(txtTech_Wifi_ServerIP.Text.Trim) Then
                MsgBox("Invalid Server IP format!    Aborting...", MsgBoxStyle.Critical, "Invalid IP Format")
                Cursor = Cursors.Default
                Exit Sub
            End If

            If Not ValidateIP(txtTech_Wifi_SubNet.Text.Trim) Then
                MsgBox("Invalid Sub Net Mask format!    Aborting...", MsgBoxStyle.Critical, "Invalid IP Format")
                Cursor = Cursors.Default
                Exit Sub
            End If

            If Not ValidateIP(txtTech_Wifi_GatewayIP.Text.Trim) Then
                MsgBox("Invalid Gateway IP format!    Aborting...", MsgBoxStyle.Critical, "Invalid IP Format")
                Cursor = Cursors.Default
                Exit Sub
            End If

            If Not ValidateIP(txtTech_Wifi_LocalIP.Text.Trim) Then
                MsgBox("Invalid Local IP format!    Aborting...", MsgBoxStyle.Critical, "Invalid IP Format")
                Cursor = Cursors.Default
                Exit Sub
            End If

            'sync wifi grid load
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.SSID).Value = txtTech_Wifi_SSID.Text.Trim
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.PASSPHRASE).Value = txtTech_Wifi_PassPhrase.Text.Trim
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.SERVER_ADDRESS).Value = txtTech_Wifi_ServerIP.Text.Trim
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.PORT).Value = txtTech_Wifi_ServerPort.Text.Trim
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.SUBNET_MASK).Value = txtTech_Wifi_SubNet.Text.Trim
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.GATEWAY_IPADDR).Value = txtTech_Wifi_GatewayIP.Text.Trim
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.STATIC_IPADDR).Value = txtTech_Wifi_LocalIP.Text.Trim

            ' The hash setting on the main configuration view is kept in sync with the technician
            ' checkbox.
            chkUseWifiHash.Checked = chkTechWiFiUseHash.Checked

            ' When neither the cached nor the static option is checked, live DHCP is used.
            If rbDCHP_Cached.Checked Then
                VPx.WiFi.DHCP_Mode = eIpAddressMode.DHCP_Cache
            ElseIf rbDCHP_Static.Checked Then
                VPx.WiFi.DHCP_Mode = eIpAddressMode.DHCP_STATIC
            Else
                VPx.WiFi.DHCP_Mode = eIpAddressMode.DHCP_LIVE
            End If
            ' The grid stores the mode as its integer value.
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.IPADDR_MODE).Value = CInt(VPx.WiFi.DHCP_Mode)
        Else

            ' The trimmed text is written back into the box, so the checks below and the grid see
            ' the same value.
            txtTech_RF_NetID.Text = txtTech_RF_NetID.Text.Trim
            If txtTech_RF_NetID.Text.Length <> 2 Then
                MsgBox("Net ID must be TWO Hexadecimal characters!", MsgBoxStyle.Critical, "Invalid Net ID Format")
                Cursor = Cursors.Default
                Exit Sub
            End If

            Dim strNetID As String = txtTech_RF_NetID.Text.ToUpper
            Dim n As Integer
            For i As Integer = 0 To strNetID.Length - 1
                n = Asc(strNetID.Substring(i, 1))
                ' The same hex range test as the WEP check above.
                If Not (n > 47 And n < 58 Or n > 64 And n < 71) Then
                    MsgBox("Net ID must be Hexadecimal characters!", MsgBoxStyle.Critical, "Invalid Net ID Format")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Next

            ' An empty preferred link partner defaults to "0". Unlike the Net ID, it has no length
            ' limit.
            If txtTech_RF_PreferredAP.Text.Trim = "" Then txtTech_RF_PreferredAP.Text = "0"

            strNetID = txtTech_RF_PreferredAP.Text.ToUpper
            For i As Integer = 0 To strNetID.Length - 1
                n = Asc(strNetID.Substring(i, 1))
                If Not (n > 47 And n < 58 Or n > 64 And n < 71) Then
                    MsgBox("Preferred Link Partner must be Hexadecimal characters!", MsgBoxStyle.Critical, "Invalid Link Partner Format")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            Next

            ' Tag starts as "" so the comparison below never sees Nothing.
            If txtTech_RF_NetID.Tag Is Nothing Then txtTech_RF_NetID.Tag = ""
            ' Any Net ID other than "AD" must be confirmed; answering No or Cancel aborts.
            If txtTech_RF_NetID.Text <> "AD" AndAlso Not txtTech_RF_NetID.Tag = "SKIP" Then
                If MsgBox("Net ID is not the standard default value (AD)!  Are you sure this is desired?", MsgBoxStyle.YesNoCancel, "Confirm Non-Standard Net ID") <> MsgBoxResult.Yes Then
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' After one confirmation, later applies skip this prompt while Tag still holds
                ' "SKIP".
                txtTech_RF_NetID.Tag = "SKIP"
            End If

            'sync RF data into RF Config grid
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.NETWORK_ID).Value = txtTech_RF_NetID.Text
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.HOP_INDEX).Value = cmbTech_RF_HopIDX.SelectedIndex
            dgv_RADIO_CFG.Item(0, eRadioCfgRow.PREFERRED_AP).Value = txtTech_RF_PreferredAP.Text.Trim
        End If

        ' Uses the same send routine as the full configuration apply. A success message appears
        ' only when it returns True.
        Dim bSuccess As Boolean = Apply_WiFI_900_Config()

        Cursor = Cursors.Default
        If bSuccess Then MsgBox("Radio/Wifi Configuration has been succesfully applied", MsgBoxStyle.Information, "Configuration Success")

    End Sub

    'VERIFY Valid IP address format
    Private Function ValidateIP(ByVal strIP As String) As Boolean
        Dim bResult As Boolean = True
        Dim IPa() As String = strIP.Trim.Split(".")
        If IPa.Length <> 4 Then
            bResult = False
        Else
            Dim vl As Integer
            For j As Integer = 0 To 3
                If IsNumeric(IPa(j)) Then
                    vl = Val(IPa(j))
                    If vl < 0 Or vl > 255 Then
                        bResult = False
                        Exit For
                    End If
                Else
                    bResult = False
                    Exit For
                End If
            Next
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Shared by several combo boxes so that none of them is left with no selection.
    ''' </summary>
    Private Sub cmbComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInputType_1.TextChanged, cmbMeasureType_1.TextChanged, cmbDecimals_1.TextChanged, cmbInputType_2.TextChanged, cmbMeasureType_2.TextChanged, cmbSwitchType.TextChanged, cmbDecimals_2.TextChanged, cmbUoM_2.TextChanged, cmbUoM_1.TextChanged, cmbTech_RF_HopIDX.TextChanged
        ' supports bugfix where TextChanged Event was called with INTEGER argument (out of bounds exception says cast cannot be done!)
        On Error GoTo Bad_Call
        Dim CMB As ComboBox = sender
        ' Selects the first item when nothing is selected. The TextChanged event this raises then
        ' finds index 0 and changes nothing.
        If CMB.SelectedIndex = -1 AndAlso CMB.Items.Count > 0 Then CMB.SelectedIndex = 0
Bad_Call:
    End Sub

    ''' <summary>
    ''' Uploads one image file, or every .lcd and .fnt file in the chosen folder. For each file it
    ''' sends a file request, waits for an ACK and then calls FileUpload. The first failure stops
    ''' the batch and is reported in lblUploadProgress.
    ''' </summary>
    Private Sub butTech_FW_UploadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTech_FW_UploadImage.Click
        On Error GoTo ReadError

        OpenFileDialog1.InitialDirectory = strInitialDirectory
        OpenFileDialog1.Title = "Open VPx Firmware Image File"
        OpenFileDialog1.Filter = "VPx Font Files (*.fnt)|*.fnt|VPx LCD Files (*.lcd)|*.lcd|All files (*.*)|*.*"
        ' Filter index 3 opens the dialog on "All files".
        OpenFileDialog1.FilterIndex = 3

        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim FileName As String = OpenFileDialog1.FileName
        If FileName = "" Then Exit Sub

        ' The extension test is case-sensitive, so ".LCD" is rejected.
        If Not (FileName.EndsWith(".fnt") Or FileName.EndsWith(".lcd")) Then
            MsgBox("The selected file (" & FileName & ") is not a valid VPx image file (must be of type *.lcd or *.fnt)!", MsgBoxStyle.Critical, "Invalid File Type")
            lblUploadProgress.Text = "Abort due to Bad Filename extension."
            Exit Sub
        End If

        ' Yes uploads the whole folder, No uploads only the selected file, and Cancel clears the
        ' progress label and stops.
        Dim r As MsgBoxResult = MsgBox("Upload All image files in this folder?" & vbCrLf & "(If No, only the selected file will be loaded)", MsgBoxStyle.YesNoCancel, "All Image Files?")
        If r = MsgBoxResult.Cancel Then
            lblUploadProgress.Text = ""
            Exit Sub
        End If

        SetInitialDirectory(FileName)

        Cursor = Cursors.WaitCursor
        ' Device output is turned off before the transfer starts.
        rbVerbosityNone.Checked = True
        SetVerbosity()
        Pauser(2)

        Dim strFilesToUpload(0) As String

        If r = MsgBoxResult.Yes Then
            Dim strFolder As String = OpenFileDialog1.SafeFileName
            ' Removes the separator and the file name from the full path to get the folder, for
            ' example C:\img\a.lcd becomes C:\img.
            FileName = FileName.Replace(IO.Path.DirectorySeparatorChar & strFolder, "")
            Dim ff As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(FileName)
            ReDim strFilesToUpload(ff.Count - 1)
            For i As Integer = 0 To ff.Count - 1
                strFilesToUpload(i) = ff(i).ToString
            Next
        Else
            strFilesToUpload(0) = FileName
        End If

        Dim bAbort As Boolean = False
        Dim nTotalImageFiles As Integer = 0
        Dim nImageFile As Integer = 0
        ' A first pass counts the image files so the progress text can show "n of total". Files of
        ' other types in the folder are skipped in both passes.
        For i = 0 To strFilesToUpload.Count - 1
            If strFilesToUpload(i).EndsWith(".lcd") Or strFilesToUpload(i).EndsWith(".fnt") Then
                nTotalImageFiles += 1
            End If
        Next
        For i = 0 To strFilesToUpload.Count - 1
            If strFilesToUpload(i).EndsWith(".lcd") Or strFilesToUpload(i).EndsWith(".fnt") Then
                nImageFile += 1
                ' The request below uses BinaryFileName, BinaryFileSize and BinaryFileCRC as left
                ' by this import.
                If FileImport(strFilesToUpload(i), False) Then
                    lblUploadProgress.Text = "Processing " & nImageFile.ToString & " of " & nTotalImageFiles.ToString & ":  " & BinaryFileName
                    lblUploadProgress.Refresh()

                    ReDim SerialStream.Data(19 - 1)  ' 19 Data bytes:  [ FLENGTH(4B) ][ FCRC(2B) ][ FNAME(13B) ]

                    Dim bytTemp() As Byte
                    ' Size fills bytes 0–3, and the low two bytes of the CRC fill bytes 4–5.
                    bytTemp = BitConverter.GetBytes(BinaryFileSize) : SerialStream.Data(0) = bytTemp(0) : SerialStream.Data(1) = bytTemp(1) : SerialStream.Data(2) = bytTemp(2) : SerialStream.Data(3) = bytTemp(3)
                    bytTemp = BitConverter.GetBytes(BinaryFileCRC) : SerialStream.Data(4) = bytTemp(0) : SerialStream.Data(5) = bytTemp(1)
                    For j As Integer = 6 To 18 : SerialStream.Data(j) = 0 : Next
                    For j = 0 To BinaryFileName.Length - 1
                        ' The name goes into bytes 6–18 as single bytes. Shorter names keep the
                        ' zero padding set by the loop above.
                        SerialStream.Data(6 + j) = CByte(Asc(BinaryFileName.Substring(j, 1)) And &HFF)
                    Next
                    SerialStream.Command = SerialStream.Commands.FILE_REQUEST : SerialStream.DataLength = SerialStream.Data.Count
                    SerialStream.Serialize()
                    Dim bRequestAckOk As Boolean = False
                    ' Same two-attempt ACK wait as the calibration commands.
                    For f As Integer = 0 To 1
                        SerialStream.Transmit()
                        bRequestAckOk = WaitForACK(2)
                        If bRequestAckOk Then Exit For
                        Pauser(1.1)
                    Next
                    If bRequestAckOk Then
                        Pauser(0.1)
                        ' A non-zero result from FileUpload counts as failure and stops the batch.
                        If FileUpload(True) > 0 Then
                            bAbort = True
                            Exit For
                        End If
                        ' Pauses before the next file's request.
                        Pauser(1.2)
                    Else
                        lblUploadProgress.Text = "VPx did not respond to the Upload Image File Request for " & BinaryFileName & " !" : bAbort = True : Exit For
                    End If
                Else
                    lblUploadProgress.Text = lblUploadProgress.Text & Environment.NewLine & "Upload Aborted (file access error)" : bAbort = True : Exit For
                End If
            End If
        Next

        ' The success text is set only when nothing aborted; otherwise the error text already in
        ' the label stays.
        If strFilesToUpload.Count > 1 Then
            If Not bAbort Then
                lblUploadProgress.Text = "All Files Uploaded OK"
            End If
        Else
            If Not bAbort Then
                lblUploadProgress.Text = BinaryFileName & " Uploaded OK"
            End If
        End If

        Cursor = Cursors.Default

        ' Records the last communication time only on the normal path, not after ReadError.
        dblLastG5CommTime = DateAndTime.Timer

        Exit Sub

' The cursor is reset and lblUploadProgress tells of the error.
ReadError:
        Cursor = Cursors.Default
        lblUploadProgress.Text = "Upload Error:  " & Err.Description

    End Sub

    Private Sub rbVerbosityCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVerbosityCustom.CheckedChanged
        ' The custom verbosity options can be edited only while the custom mode is selected.
        gbVerbosityCustom.Enabled = rbVerbosityCustom.Checked
    End Sub

    Private Sub butSetVerbosity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetVerbosity.Click
        ' Applies the verbosity options currently selected, using the same routine the upload
        ' handler calls.
        SetVerbosity()
    End Sub

End Class
