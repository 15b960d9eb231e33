' Partial form code that drives the VPx device over the serial link: it sends the debug verbosity
' table, uploads a firmware image and reads back the new revision, switches the device to ASCII
' mode, forces a status transmission, and opens the COM port. Each outgoing frame follows the same
' order on the shared SerialStream: set Command, Data and DataLength, then Serialize, then
' Transmit. Requests that need confirmation then call WaitForACK in a two-try loop with Pauser
' delays. DebugCommStats keeps running counters in form-level fields, updated from debug text
' lines, and rebuilds the statistics text box when any counter it tracks changes. The ASCII macro
' and log-to-file buttons keep their state in their own caption text, and the macro button also
' uses its Tag.
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form


    'Baud Rate Constants

#Region "Utility Functions"
    'Set Verbosity
    Private Function SetVerbosity() As Boolean
        ' Builds an 11-byte table (indices 0 to 10), one level byte per index, and reports True
        ' only if the device ACKs it.
        SetVerbosity = False
        SerialStream.Data = New Byte(10) {}
        Dim vrbAllLevel As Byte = 0
        ' With All selected every used index gets 3; if neither All nor Custom is selected,
        ' vrbAllLevel stays 0 and every index is sent as 0.
        If rbVerbosityAll.Checked Then vrbAllLevel = 3                         'Debug Level = 3   -->  ALL Levels are Enabled
        If rbVerbosityCustom.Checked Then
            ' Each enabled index gets 1 when its Info box is checked and 3 otherwise, and 0 when
            ' disabled; e.g. chkVerbosity_2 checked with its Info box clear gives Data(2) = 3.
            If chkVerbosity_0.Checked Then SerialStream.Data(0) = IIf(chkVerbosity_0_Info.Checked, 1, 3) Else SerialStream.Data(0) = 0
            If chkVerbosity_1.Checked Then SerialStream.Data(1) = IIf(chkVerbosity_1_Info.Checked, 1, 3) Else SerialStream.Data(1) = 0
            If chkVerbosity_2.Checked Then SerialStream.Data(2) = IIf(chkVerbosity_2_Info.Checked, 1, 3) Else SerialStream.Data(2) = 0
            If chkVerbosity_3.Checked Then SerialStream.Data(3) = IIf(chkVerbosity_3_Info.Checked, 1, 3) Else SerialStream.Data(3) = 0
            If chkVerbosity_4.Checked Then SerialStream.Data(4) = IIf(chkVerbosity_4_Info.Checked, 1, 3) Else SerialStream.Data(4) = 0
            If chkVerbosity_5.Checked Then SerialStream.Data(5) = IIf(chkVerbosity_5_Info.Checked, 1, 3) Else SerialStream.Data(5) = 0
            If chkVerbosity_6.Checked Then SerialStream.Data(6) = IIf(chkVerbosity_6_Info.Checked, 1, 3) Else SerialStream.Data(6) = 0
            ' Index 7 has no checkbox and is forced to 0 in both branches.
            SerialStream.Data(7) = 0      'BLANK
            If chkVerbosity_8.Checked Then SerialStream.Data(8) = IIf(chkVerbosity_8_Info.Checked, 1, 3) Else SerialStream.Data(8) = 0
            If chkVerbosity_9.Checked Then SerialStream.Data(9) = IIf(chkVerbosity_9_Info.Checked, 1, 3) Else SerialStream.Data(9) = 0
            If chkVerbosity_10.Checked Then SerialStream.Data(10) = IIf(chkVerbosity_10_Info.Checked, 1, 3) Else SerialStream.Data(10) = 0
        Else
            For i = 0 To 10
                SerialStream.Data(i) = vrbAllLevel
            Next i
            SerialStream.Data(7) = 0      'BLANK
        End If

        SerialStream.Command = SerialStream.Commands.DEBUG_VERBOSE_LVL
        ' DataLength comes from the array itself, so it is 11 here.
        SerialStream.DataLength = SerialStream.Data.Count
        SerialStream.Serialize()
        SerialStream.Transmit()
        Dim blnGoodACK As Boolean
        ' The frame is transmitted once before this loop; the loop only waits a second time, after
        ' a 1.1 pause, if the first wait gets no ACK.
        For i = 0 To 1
            blnGoodACK = WaitForACK(4)
            If blnGoodACK Then Exit For
            Pauser(1.1)
        Next
        If blnGoodACK Then SetVerbosity = True
        ' Fires the Listen button's click handler when its caption still reads "Enable Listen".
        If butListen.Text = "Enable Listen" Then butListen.PerformClick()
    End Function

    Private Sub butTech_FW_UpgradeFW_Click(sender As Object, e As EventArgs) Handles butTech_FW_UpgradeFW.Click
        OpenFileDialog1.InitialDirectory = strInitialDirectory
        OpenFileDialog1.Title = "Open VPx Firmware File"
        OpenFileDialog1.Filter = "VPx Firmware Files (*.bin)|*.bin|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 0
        ' Cancelling the dialog leaves the handler without any change.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strFileName As String = OpenFileDialog1.FileName
            If strFileName = "" Then Exit Sub
            ' The test is case-sensitive, so a name ending in ".BIN" is rejected here.
            If Not strFileName.EndsWith(".bin") Then
                MsgBox("The selected file (" & strFileName & ") is not a valid VPx firmware file (must be of type *.bin)!", MsgBoxStyle.Critical, "Invalid File Type")
                Exit Sub
            End If

            Dim strCurrRadioType As String = ""
            Dim strSelectedRadioType As String = ""
            Dim blnWrongRadioType As Boolean = False

            ' Later tests win, so a name containing both "WiFi" and "900" is labelled "900 MHz"; a
            ' name with none of the three tags leaves the label empty.
            If strFileName.Contains("WiFi") Then strSelectedRadioType = "WiFi"
            If strFileName.Contains("900") Then strSelectedRadioType = "900 MHz"
            If strFileName.Contains("868") Then strSelectedRadioType = "868 MHz"

            ' A mismatch is flagged only when the current radio is WiFi, 900 or 868; any other
            ' radio type never triggers the warning.
            If VPx.Radio.Type = VPx.eRadioType.WiFi Then
                strCurrRadioType = "WiFi"
                If Not strFileName.Contains("WiFi") Then blnWrongRadioType = True
            End If

            If VPx.Radio.Type = VPx.eRadioType.e900 Then
                strCurrRadioType = "900 MHz"
                If Not strFileName.Contains("900") Then blnWrongRadioType = True
            ElseIf VPx.Radio.Type = VPx.eRadioType.e868 Then
                strCurrRadioType = "868 MHz"
                If Not strFileName.Contains("868") Then blnWrongRadioType = True
            End If

            ' OrElse means the confirmation box appears only on a mismatch, and only Yes
            ' continues; No or Cancel ends the handler with nothing sent.
            If Not blnWrongRadioType OrElse MsgBox("Selected Firmware (" & strSelectedRadioType & ") does not match the current radio type (" & strCurrRadioType & ")!" & Environment.NewLine & "Are you sure you want to do this?", MsgBoxStyle.Exclamation Or vbYesNoCancel, "Firmware Conflict:  WiFi / 900 / 868") = MsgBoxResult.Yes Then

                'Set Cursor
                Me.Cursor = Windows.Forms.Cursors.WaitCursor

                'Set Initial Directory
                SetInitialDirectory(strFileName)

                Dim bytTemp() As Byte
                Dim blnGoodFile As Boolean
                ' The rest of the upload uses BinaryFileName, BinaryFileSize and BinaryFileCRC
                ' after this import succeeds.
                blnGoodFile = FileImport(strFileName, False)
                If blnGoodFile Then
                    lblUploadProgress.Text = "Uploading " & BinaryFileName
                    lblUploadProgress.Refresh()

                    'Send File Size
                    SerialStream.Data = New Byte(5) {}
                    ' Clears bytes already waiting on the port so they are not read while waiting
                    ' for this request's ACK.
                    SerialPort.DiscardInBuffer()
                    txtSerialDataAppendText("Start FW Upload @ " & Now.ToString)
                    ' Payload is 6 bytes: the first four bytes of the size, then the first two of
                    ' the CRC, in BitConverter's byte order (little-endian on x86); e.g. a size of
                    ' 70000 (0x11170) is sent as 70 11 01 00 hex.
                    bytTemp = BitConverter.GetBytes(BinaryFileSize)
                    SerialStream.Data(0) = bytTemp(0)
                    SerialStream.Data(1) = bytTemp(1)
                    SerialStream.Data(2) = bytTemp(2)
                    SerialStream.Data(3) = bytTemp(3)
                    bytTemp = BitConverter.GetBytes(BinaryFileCRC)
                    SerialStream.Data(4) = bytTemp(0)
                    SerialStream.Data(5) = bytTemp(1)
                    SerialStream.Command = SerialStream.Commands.FILE_REQUEST
                    SerialStream.DataLength = SerialStream.Data.Count
                    SerialStream.Serialize()
                    Dim blnGoodACK As Boolean = False
                    ' Unlike the verbosity loop, Transmit is inside this loop, so the request is
                    ' sent again if the first wait fails.
                    For i = 0 To 1
                        SerialStream.Transmit()
                        blnGoodACK = WaitForACK(4)
                        If blnGoodACK Then Exit For
                        Pauser(1.1)
                    Next
                    If blnGoodACK Then
                        Pauser(0.1)
                        ' The file body is sent only after the device ACKs the size and CRC
                        ' request.
                        FileUpload(False)
                        lblUploadProgress.Text = "Upload Complete. Waiting for Reset"
                        lblUploadProgress.Refresh()
                        ' A 4.5 pause gives the device time to reset before its revision is asked
                        ' for.
                        Pauser(4.5)
                        lblUploadProgress.Text = "Reading new Firmware Rev..."
                        lblUploadProgress.Refresh()
                        ' DEV_CMD is sent with no payload and up to two tries, each waiting
                        ' WaitForACK(2).
                        SerialStream.Command = SerialStream.Commands.DEV_CMD
                        SerialStream.DataLength = 0
                        SerialStream.Serialize()
                        Dim blnGoodAck2 As Boolean
                        For i = 0 To 1
                            SerialStream.Transmit()
                            blnGoodAck2 = WaitForACK(2)
                            If blnGoodAck2 Then Exit For
                            Pauser(1.1)
                        Next
                        Pauser(0.11)
                        If blnGoodAck2 Then
                            ' VPx.Dev.FW_Rev is shown only after an ACK for the DEV_CMD request.
                            txtTech_FW.Text = VPx.Dev.FW_Rev
                            lblUploadProgress.Text = "Firmware Rev. " & VPx.Dev.FW_Rev & " uploaded."
                        Else
                            lblUploadProgress.Text = "VPx did not respond to the Read Revision request!"
                        End If
                    Else
                        lblUploadProgress.Text = "VPx did not respond to the Upload Firmware File Request!"
                        txtSerialDataAppendText("VPx did not respond to the Upload Firmware File Request!")
                    End If
                Else
                    ' A failed import appends "Upload Aborted" beneath whatever the label already
                    ' shows.
                    lblUploadProgress.Text = lblUploadProgress.Text & Environment.NewLine & "Upload Aborted"
                End If
                ' Runs for every accepted file, whether the upload succeeded or not, and stamps
                ' the time as DateAndTime.Timer's seconds since midnight.
                dblLastG5CommTime = DateAndTime.Timer
                txtSerialDataAppendText("End FW Upload @ " & Now.ToString)
                Me.Cursor = Windows.Forms.Cursors.Default
            End If
        End If

    End Sub
    ''' <summary>
    ''' Delegates to the config Save button handler, passing the same sender and event arguments.
    ''' </summary>
    Private Sub rbTech_SaveDefaultConfig_Click(sender As Object, e As EventArgs)
        butCFG_Save_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Delegates to the config Open button handler in the same way.
    ''' </summary>
    Private Sub rbTech_SetDefaultConfig_Click(sender As Object, e As EventArgs)
        butCFG_Open_Click(sender, e)
    End Sub

#End Region


    Private Sub butASCII_Mode_Click(sender As Object, e As EventArgs) Handles butASCII_Mode.Click
        ' Any runtime error jumps to Catch_Err, which shows the message and still re-enables the
        ' Start Comm and ASCII buttons.
        On Error GoTo Catch_Err
        ' Clicking Get Data while it reads "Stop Getting Data" stops sensor polling before the
        ' mode switch.
        If butGetData.Text = "Stop Getting Data" Then butGetData.PerformClick()

        ' These controls stay disabled after this handler; it does not re-enable them.
        butGetData.Enabled = False
        butForceXmit.Enabled = False
        butSetVerbosity.Enabled = False
        butReset.Enabled = False
        butSleep.Enabled = False

        Pauser(0.15)
        lblASCIIMode.Visible = True
        butASCIIMacro.Visible = True
        butASCIIMacro.Enabled = True
        If SerialPort.IsOpen Then
            ' The raw command number is sent with no payload, and only when the port is open; the
            ' macro controls are shown either way.
            SerialStream.Command = 71
            SerialStream.DataLength = 0
            SerialStream.Serialize()
            SerialStream.Transmit()
        End If
        butStartComm.Enabled = True
        butASCII_Mode.Enabled = True
        Exit Sub
Catch_Err:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Comm. Error")
        butStartComm.Enabled = True
        butASCII_Mode.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends GET_STATUS_CMD_APP with no payload, then disables the data timer and restores the
    ''' button caption, so periodic polling is off afterwards.
    ''' </summary>
    Private Sub butForceXmit_Click(sender As Object, e As EventArgs) Handles butForceXmit.Click
        Pauser(0.1)
        SerialStream.Command = SerialStream.Commands.GET_STATUS_CMD_APP
        SerialStream.DataLength = 0
        SerialStream.Serialize()
        SerialStream.Transmit()
        tmrGetData.Enabled = False
        butGetData.Text = "Get Sensor Data"
    End Sub

    Private Sub txtTech_Wifi_SSID_TextChanged(sender As Object, e As EventArgs) Handles txtTech_Wifi_SSID.TextChanged
        ' Truncates to 32 characters; setting Text raises this event again, but the shorter text
        ' no longer meets the test, so it stops there.
        If txtTech_Wifi_SSID.Text.Length > 32 Then txtTech_Wifi_SSID.Text = txtTech_Wifi_SSID.Text.Substring(0, 32)
    End Sub

    Private Sub txtTech_Wifi_PassPhrase_TextChanged(sender As Object, e As EventArgs) Handles txtTech_Wifi_PassPhrase.TextChanged
        ' Same truncation as the SSID box, with a 64-character limit.
        If txtTech_Wifi_PassPhrase.Text.Length > 64 Then txtTech_Wifi_PassPhrase.Text = txtTech_Wifi_PassPhrase.Text.Substring(0, 64)
    End Sub

#Region "Nano 3 Comm"
    Private Sub butSetFactoryCalDateToday_Click(sender As Object, e As EventArgs) Handles butSetFactoryCalDateToday.Click
        ' Format "d" writes today's date as a short date in the current culture.
        txtFactoryCalDate.Text = Format$(Now, "d")
    End Sub

    Private Sub butLogToFile_Click(sender As Object, e As EventArgs) Handles butLogToFile.Click
        ' The caption holds the state: "Log To File" means not logging, and any other caption
        ' means logging is on.
        If butLogToFile.Text = "Log To File" Then
            SaveFileDialog1.Title = "Open VPx Debug Log File"
            SaveFileDialog1.Filter = "VPx Log Files (*.txt)|*.txt|All files (*.*)|*.*"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.FileName = "VPx Log.txt"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strNewFileName As String = SaveFileDialog1.FileName
                ' An empty name, or a cancelled dialog, clears the label and leaves the caption
                ' unchanged, so logging stays off.
                If strNewFileName = "" Then
                    lblLogToFileName.Text = ""
                    Exit Sub
                End If
                lblLogToFileName.Text = strNewFileName
                lblLogToFileName.Visible = True
                butLogToFile.Text = "Stop Logging"
            Else
                lblLogToFileName.Text = ""
            End If
        Else
            butLogToFile.Text = "Log To File"
            lblLogToFileName.Visible = False
            lblLogToFileName.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Parses one line of device debug text and updates the communication counters. blnXmitIsFirst
    ''' is True from a wake-up until the first ACK or hibernate, so each Tx in that window counts as
    ''' a first try and later ones count as logged. Each marker is tested on its own, so one line
    ''' can match several. Example: wake, Tx, ACK, Tx, ACK gives one first try ACKd and one logged
    ''' packet ACKd, which is 2 of 2 in total.
    ''' </summary>
    Public Sub DebugCommStats(strData As String)
        Dim blnNewData As Boolean = False
        If strData.Contains("transmitRateCounter Expired") Then
            ' A new wake-up while the previous one is still unacknowledged counts as a first-try
            ' failure; a wake-up with no such failure does not redraw the stats.
            If blnXmitIsFirst Then
                intDebugTotalXmitsFirstTryFAIL += 1
                blnNewData = True
            End If
            intDebugTotalXmitWakeUp += 1
            blnXmitIsFirst = True
            blnDidJoin = False
        End If
        If strData.Contains("DAQ_DAT: Tx to ") Then
            blnDidJoin = True
            blnXmitDetect = True
            blnNewData = True
            ' Only the first Tx after a wake-up counts as a first try; later Tx lines count as
            ' logged packets.
            If blnXmitIsFirst Then
                intDebugTotalXmitsFirstTry += 1
            Else
                intDebugTotalXmitsLogged += 1
            End If
            ' The total is recomputed from the two parts rather than incremented.
            intDebugTotalXmits = intDebugTotalXmitsFirstTry + intDebugTotalXmitsLogged
        End If
        If strData.Contains("RFWIFI: ACK_STD") Then
            intDebugTotalXmitsACKd += 1
            blnXmitDetect = False
            blnNewData = True
            ' After this ACK, blnXmitIsFirst becomes False, so any further Tx before the next
            ' wake-up is counted as logged.
            If blnXmitIsFirst Then
                intDebugTotalXmitsFirstTryACKd += 1
            Else
                intDebugTotalXmitsLoggedACKd += 1
            End If
            blnXmitIsFirst = False
        End If

        'Check if we did not join...
        If strData.Contains("Hibernate") Then
            ' A hibernate with no Tx seen since the wake-up counts as a WiFi join error.
            If Not blnDidJoin Then
                intDebugWiFiJoinErr += 1
                blnNewData = True
            End If
            ' Clearing the flag here stops the next wake-up from counting the same failure again.
            If blnXmitIsFirst Then
                intDebugTotalXmitsFirstTryFAIL += 1
                blnNewData = True
                blnXmitIsFirst = False
            End If
        End If

        ' An ACK timeout changes no counter; it only clears blnXmitDetect and redraws the stats.
        If strData.Contains("RFWIFI: ERROR: ACK Timeout") Then
            blnXmitDetect = False
            blnNewData = True
        End If

        If blnNewData Then
            Dim strA As String = "Total Xmits:   " & vbTab & intDebugTotalXmits.ToString & Environment.NewLine
            strA &= "Xmits ACKd:   " & vbTab & intDebugTotalXmitsACKd.ToString & Environment.NewLine
            ' Each percentage is shown only when its divisor is above zero, which avoids a
            ' division by zero; e.g. 8 ACKd out of 10 sent shows 80.00.
            If intDebugTotalXmits > 0 Then strA &= "% Success:   " & vbTab & Format$(100 * (intDebugTotalXmitsACKd / intDebugTotalXmits), "F2") & Environment.NewLine
            strA &= Environment.NewLine
            strA &= "Current Rdg. Wake Up:  " & vbTab & intDebugTotalXmitWakeUp.ToString & Environment.NewLine
            ' The join lines appear only after at least one join error has been counted.
            If intDebugWiFiJoinErr > 0 Then
                strA &= "WiFi Join Cnt: " & vbTab & (intDebugTotalXmitWakeUp - intDebugWiFiJoinErr).ToString & Environment.NewLine
                If intDebugTotalXmitWakeUp > 0 Then strA &= "Join Success %: " & vbTab & Format$((100 * (intDebugTotalXmitWakeUp - intDebugWiFiJoinErr) / intDebugTotalXmitWakeUp), "F2") & Environment.NewLine
            End If
            ' Example: 10 wake-ups with 2 first-try failures give 8 sent OK and 80.00 %. "F2"
            ' formats with two decimals. The percentages need a wake-up seen first.
            strA &= "Current Rdg. Sent OK:  " & vbTab & (intDebugTotalXmitWakeUp - intDebugTotalXmitsFirstTryFAIL).ToString & Environment.NewLine
            If intDebugTotalXmitWakeUp > 0 Then strA &= "Current Rdg. Success %: " & vbTab & Format$(100 * ((intDebugTotalXmitWakeUp - intDebugTotalXmitsFirstTryFAIL) / intDebugTotalXmitWakeUp), "F2") & Environment.NewLine & Environment.NewLine
            strA &= "Total Current Rdg. Xmit: " & vbTab & intDebugTotalXmitsFirstTry.ToString & Environment.NewLine
            strA &= "Current Rdg. ACKd: " & vbTab & (intDebugTotalXmitsFirstTryACKd).ToString & Environment.NewLine
            If intDebugTotalXmitsFirstTry > 0 Then strA &= "Current Rdg. % ACKd: " & vbTab & Format$(100 * (intDebugTotalXmitsFirstTryACKd / intDebugTotalXmitsFirstTry), "F2") & Environment.NewLine & Environment.NewLine
            strA &= "Total Logged Packet Xmits: " & vbTab & intDebugTotalXmitsLogged.ToString & Environment.NewLine
            ' Logged-packet ACK lines are omitted until a logged transmission exists.
            If intDebugTotalXmitsLogged > 0 Then
                strA &= "Logged Packet Xmits ACKd: " & vbTab & intDebugTotalXmitsLoggedACKd.ToString & Environment.NewLine
                strA &= "Logged Packet % Success: " & vbTab & Format$(100 * (intDebugTotalXmitsLoggedACKd / intDebugTotalXmitsLogged), "F2") & Environment.NewLine & Environment.NewLine
            End If
            txtDebugStats.Text = strA
        End If


    End Sub


#End Region

    Private Sub butASCIIMacro_Click(sender As Object, e As EventArgs) Handles butASCIIMacro.Click
        If butASCIIMacro.Text = "Open ASCII Macro" Then
            OpenFileDialog1.InitialDirectory = strInitialDirectory
            OpenFileDialog1.Title = "Open VPx ASCII Macro"
            OpenFileDialog1.Filter = "VPx Macro Files (*.txt)|*.txt|All files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strFileName As String = OpenFileDialog1.FileName
                If strFileName = "" Then Exit Sub
                SetInitialDirectory(strFileName)
                strASCII = System.IO.File.ReadAllLines(strFileName)
                ' An empty file sets Tag to 0 and leaves the caption "Open ASCII Macro".
                If strASCII.Count > 0 Then
                    butASCIIMacro.Text = "Close ASCII "
                    txtSendData.Text = strASCII(0).Trim     'Send first ASCII Command to the textbox
                    butASCIIMacro.Tag = 1                   'Set ASCII Command Counter
                Else
                    butASCIIMacro.Tag = 0
                End If
            End If
        Else
            ' Closing resets the index, clears the send box and records the abort in the serial
            ' log.
            butASCIIMacro.Text = "Open ASCII Macro"
            butASCIIMacro.Tag = 0
            txtSendData.Text = ""
            txtSerialDataAppendText("ASCII MACRO ABORT")
        End If
    End Sub


    'Open Port
    Private Function OpenPortControl() As Boolean
        ' Closes any open port so the settings below can be changed.
        If SerialPort.IsOpen Then SerialPort.Close()
        OpenPortControl = False
        ' Sets the last-communication time 60 seconds before now.
        dblLastG5CommTime = DateAndTime.Timer - 60

        Try
            SerialPort.Close()
            Dim intBaud As Integer = BAUD_VPX_115K
            ' Linx is tested last, so if both boxes are checked the Linx rate wins; with neither
            ' checked the VPx 115K rate is used.
            If chkQuarotraRS485.Checked Then intBaud = BAUD_QUAROTRA_19K
            If chkLinxSniffer.Checked Then intBaud = BAUD_LINX_57K
            SerialPort.PortName = cmbCOM_Port.Text
            SerialPort.BaudRate = intBaud
            ' The framing is always 8 data bits, no parity and one stop bit, whatever the rate.
            SerialPort.Parity = IO.Ports.Parity.None
            SerialPort.DataBits = 8
            SerialPort.StopBits = IO.Ports.StopBits.One
            SerialPort.Open()

            ' The serial timer starts only after Open succeeds; on any exception a message is
            ' shown and the function returns False.
            tmrSerial.Enabled = True
            OpenPortControl = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "COM Port Error!")
        End Try
    End Function

End Class
