' Checks a fully received serial packet, decodes its payload according to the command type in its
' header, and writes the result to the serial log. Header fields come from fixed offsets of
' SerialStream.RCV_PacketBytes. After SerialStream.ValidateMsg accepts the packet,
' SerialStream.PopulateData fills SerialStream.Data, which every branch of the Select reads. The
' branches either hand Data to a VPx parser and format a report, or scan text payloads for
' timestamps. SerialStream.Command is the shared state: branches clear it to None once a reply is
' handled, and a nonzero header error byte afterwards sets it back to the received type. Any text
' produced goes to txtSerialDataAppendText and DebugCommStats, followed by a hex dump of the raw
' packet.
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    '*****************************************************************************
    ';ProcessG5_Msg
    '
    ';Purpose:  Called after a serial packet is fully rcv'd, this function checks
    '           for valid packet.  If good, it calls the routine to get the data
    '           from that packet.
    '
    ';Inputs:
    '   -- Global rcv'd data packet
    '
    ';Outputs:
    '   -- updates global packet data to their variables
    '
    '*****************************************************************************
    Private Function ProcessG5_Msg() As Boolean
        ' SEND becomes the return value. Because a failed validation returns straight away, SEND
        ' is already True whenever the Select below runs.
        Dim SEND As Boolean = False
        ' Header fields are read by fixed position before the packet is validated: byte 9 is the
        ' size handed to PopulateData, byte 2 the command type, and byte 4 the error code used for
        ' the ACK line at the end.
        Dim G5_size As Integer = SerialStream.RCV_PacketBytes(9)
        Dim G5_type As Integer = SerialStream.RCV_PacketBytes(2)
        Dim G5_subtype As Integer = SerialStream.RCV_PacketBytes(3)
        Dim G5_err As Integer = SerialStream.RCV_PacketBytes(4)
        ' Bytes 5 through 8 are read as one UInt32 and shown as eight uppercase hex digits.
        Dim G5_ID As String = Format(BitConverter.ToUInt32(SerialStream.RCV_PacketBytes, 5), "X8")

        'Test Checksum and Length
        Dim Bad_Msg As Integer = SerialStream.ValidateMsg(SerialStream.RCV_PacketBytes)
        If Bad_Msg = CUSTOM_ERR_CODE.SUCCESS Then
            SEND = True
        Else
            ' A rejected packet is logged with its numeric code and description. The function then
            ' returns False without touching SerialStream.Command, so whatever command was pending
            ' stays set.
            txtSerialDataAppendText("Bad G5;  Code: " & Bad_Msg.ToString & ":  " & ErrCodeDescription(CByte(Bad_Msg)))
            Return SEND 'Abort bad checksum
        End If

        ' PopulateData must run before the Select, since every branch reads SerialStream.Data
        ' rather than the raw packet.
        SerialStream.PopulateData(G5_size, SerialStream.RCV_PacketBytes, False)
        ' str collects the text to log. If it is still empty after the Select, nothing is
        ' appended.
        Dim str As String = ""

        '------ ACK's from Output CMDS ----------
        Select Case G5_type

            ' Device log text arrives as bytes. Every byte of 31 or less, including CR and LF, is
            ' dropped, so the payload becomes one line that the marker checks below search. Each
            ' marker that matches appends a UTIL line.
            Case SerialStream.Commands.DAQ_REC_CMD
                If SerialStream.Data.Length > 0 Then
                    For idx As Integer = 0 To SerialStream.Data.Length - 1
                        If SerialStream.Data(idx) > 31 Then
                            str = str & Chr(SerialStream.Data(idx))
                        End If
                    Next
                    ' The markers are matched case-sensitively, so "timeStamp =" here and
                    ' "TimeStamp =" further down are separate checks. The value is the first
                    ' space-delimited token after the first match, parsed as decimal. For example,
                    ' "timeStamp = 12345 ok" yields 12345, which G5TimetoDate converts.
                    If str.Contains("timeStamp =") Then
                        Dim G5timestamp As Date = MesaConversion.G5TimetoDate(CUInt(CLng(str.Replace("timeStamp =", "|").Split("|"c).ElementAt(1).Trim.Split(" "c).ElementAt(0).Trim)))
                        Dim dtLocalTimestamp As Date = G5timestamp.ToLocalTime
                        ' DateDiff counts seconds from the PC clock to the device time, so a
                        ' positive difference means the device is ahead of the PC.
                        str = str & Environment.NewLine & "   UTIL: DAQ SAMPLE LOCAL TIMESTAMP = " & dtLocalTimestamp.ToString & "    PC Time Diff = " & DateDiff(DateInterval.Second, Now, dtLocalTimestamp).ToString
                    End If

                    If str.Contains("DAQ_DAT") Then
                        ' The split is on single spaces, so a double space produces an empty token
                        ' and shifts the positions. At least 21 tokens are needed because index 20
                        ' is read.
                        Dim dataString As String() = str.Split(" "c)
                        If dataString.Count > 20 Then
                            ' The "&H" prefix makes CLng parse token 12 as hex rather than
                            ' decimal.
                            Dim G5Timestamp As Date = MesaConversion.G5TimetoDate(CUInt(CLng("&H" & dataString(12))))
                            Dim dtLocalTimestamp As Date = G5Timestamp.ToLocalTime
                            ' Tokens 17 and 20 are hex words whose bits are reinterpreted as
                            ' Single. CLng("&H3F800000") is 1065353216, GetBytes of that Long
                            ' gives eight bytes, and ToSingle reads the first four, which on a
                            ' little-endian PC gives 1.0.
                            Dim f1 As Single = BitConverter.ToSingle(BitConverter.GetBytes(CLng("&H" & dataString(17))), 0)
                            Dim f2 As Single = BitConverter.ToSingle(BitConverter.GetBytes(CLng("&H" & dataString(20))), 0)
                            str = str & Environment.NewLine & "   UTIL: XMIT DATA LOCAL TIMESTAMP = " & dtLocalTimestamp.ToString & ",  " & f1.ToString & ",  " & f2.ToString
                            ' The PC's current UTC time is appended so it can be compared with the
                            ' transmit timestamp above.
                            str = str & Environment.NewLine & "   UTIL: ( SYS UTC:  " & Format(Now.ToUniversalTime, "HH:mm:ss") & " )"
                        End If
                    End If

                    If str.Contains("TimeStamp =") Then
                        Dim G5timestamp As Date = MesaConversion.G5TimetoDate(CUInt(CLng(str.Replace("TimeStamp =", "|").Split("|"c).ElementAt(1).Trim.Split(" "c).ElementAt(0).Trim)))
                        Dim dtLocalTimestamp As Date = G5timestamp.ToLocalTime
                        str = str & Environment.NewLine & "   UTIL: WAKE UP LOCAL TIMESTAMP = " & dtLocalTimestamp.ToString
                    End If

                    If str.Contains("ACK_STD:") Then
                        ' Only the text after the "ACK_STD:" marker is split on spaces. Token 5 of
                        ' that remainder is then parsed as a hex timestamp.
                        Dim valSTR As String() = str.Replace("ACK_STD:", "|").Split("|"c).ElementAt(1).Trim.Split(" "c)
                        Dim G5timestamp As Date = MesaConversion.G5TimetoDate(CUInt(CLng("&H" & valSTR(5))))
                        Dim dtLocalTimestamp As Date = G5timestamp.ToLocalTime
                        str = str & Environment.NewLine & "   UTIL: ACK TIMESTAMP = " & dtLocalTimestamp.ToString & "    PC Time Diff = " & DateDiff(DateInterval.Second, Now, dtLocalTimestamp).ToString
                    End If

                    If str.Contains("Synced to AP time") Then
                        ' Unlike the branches above, this split runs over the whole accumulated
                        ' text, and token 6 counted from its start is parsed as decimal.
                        Dim spacestr As String() = str.Split(" "c)
                        Dim G5timestamp As Date = MesaConversion.G5TimetoDate(CUInt(CLng(spacestr(6))))
                        Dim dtLocalTimestamp As Date = G5timestamp.ToLocalTime
                        str = str & Environment.NewLine & "   UTIL: 900 SYNC TIMESTAMP = " & dtLocalTimestamp.ToString & "    PC Time Diff = " & DateDiff(DateInterval.Second, Now, dtLocalTimestamp).ToString
                    End If
                End If

            ' Both status replies return sensor text from ParseGetData, tagged with the type in
            ' two hex digits. For example, type 10 gives "SENSOR DATA (0A):". The pending command
            ' is cleared whatever the parse returns.
            Case SerialStream.Commands.GET_STATUS_CMD_APP, SerialStream.Commands.GET_STATUS_CMD  'Returns Sensor Data String.
                str = ParseGetData()
                If str <> "" Then
                    str = "SENSOR DATA (" & Format(G5_type, "X2") & "):   " & str
                End If
                SerialStream.Command = SerialStream.Commands.None

            ' In the VPx parser branches, a return of 0 clears the pending command. Any other
            ' return leaves SerialStream.Command unchanged.
            Case SerialStream.Commands.DEV_CMD
                If VPx.Dev.Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.RADIO_CMD
                If VPx.Radio.Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.HW_CH_CMD1
                If VPx.HW_CH(0).Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.HW_CH_CMD2
                If VPx.HW_CH(1).Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.SWITCH_CMD
                If VPx.Switch.Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.POWER_CMD
                ' POWER_CMD is the only parser branch that assigns a command when parsing fails:
                ' it sets DEV_CMD instead of leaving the value as it was.
                If VPx.Power.Parse(SerialStream.Data) = 0 Then
                    SerialStream.Command = SerialStream.Commands.None
                Else
                    SerialStream.Command = SerialStream.Commands.DEV_CMD
                End If

            Case SerialStream.Commands.USER_CMD
                If VPx.User.Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.RF_CMD
                If VPx.RF.Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.WIFI_CMD
                If VPx.WiFi.Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.HW_CH_CAL_CMD1
                If VPx.HW_CH_CAL(0).Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.HW_CH_CAL_CMD2
                If VPx.HW_CH_CAL(1).Parse(SerialStream.Data) = 0 Then SerialStream.Command = SerialStream.Commands.None

            Case SerialStream.Commands.VPx_IDENT
                ' The names cover link states 0 through 6 and are looked up directly by
                ' VPx.Status.Link_State.
                Dim LinkStateName(6) As String
                LinkStateName(0) = "Powering Up"
                LinkStateName(1) = "Building Link Table"
                LinkStateName(2) = "Establishing Link Partner"
                LinkStateName(3) = "Sync Timing"
                LinkStateName(4) = "Verifyig Link"
                LinkStateName(5) = "Linked"
                LinkStateName(6) = "Link Broken"
                If VPx.Status.Parse(SerialStream.Data) = 0 Then
                    Dim str1 As String
                    str1 = "Battery = " & VPx.Status.Battery.ToString.Trim & " %" & vbCrLf
                    str1 = str1 & "Main Board Temp:  " & Format(VPx.Status.Board_Temp, "F2") & vbCrLf
                    str1 = str1 & "Total Num XMITs:  " & VPx.Status.Xmits_Since_BAT_Install.ToString & vbCrLf
                    str1 = str1 & "Link State:  " & VPx.Status.Link_State.ToString & " (" & LinkStateName(VPx.Status.Link_State) & ")" & vbCrLf
                    str1 = str1 & "Broken Link Backoff:  " & VPx.Status.BrokenLink_Type.ToString & vbCrLf
                    ' An RSSI byte of 0 is reported as no signal. Any other byte has 256
                    ' subtracted to give a negative level, so 200 is shown as -56 db.
                    If VPx.Status.Last_RSSI = 0 Then
                        str1 = str1 & "Last RSSI:  No Signal" & vbCrLf & vbCrLf
                    Else
                        str1 = str1 & "Last RSSI:  " & (VPx.Status.Last_RSSI - 256).ToString & " db" & vbCrLf & vbCrLf
                    End If

                    ' Current_Link_Partner is shown two ways. For a non-WiFi radio its first four
                    ' bytes are read as a UInt32 address. For WiFi it is the router MAC, formatted
                    ' by MacToString.
                    If VPx.Radio.Type <> VPx.eRadioType.WiFi Then
                        Dim longAddr As UInt32 = BitConverter.ToUInt32(VPx.Status.Current_Link_Partner, 0)
                        str1 = str1 & "RADIO Current Link Partner:  " & Format(longAddr, "X8") & vbCrLf
                        str1 = str1 & "RADIO Hops to AP:  " & VPx.Status.Num_of_Hops_To_AP.ToString & vbCrLf & vbCrLf
                    Else
                        str1 = str1 & "WIFI Router MAC Addr:  " & MacToString(VPx.Status.Current_Link_Partner) & vbCrLf
                        str1 = str1 & "WIFI DHCP Lease Time:  " & VPx.Status.WiFi_DHCP_Lease_Time.ToString & vbCrLf
                        str1 = str1 & "WIFI Local Port:  " & VPx.Status.WiFi_Local_Port.ToString & vbCrLf
                        str1 = str1 & "WIFI Module MAC Addr:  " & MacToString(VPx.Status.WiFi_MAC_ADDR) & vbCrLf
                        str1 = str1 & "WIFI Num Auth Err:  " & VPx.Status.Num_of_WiFi_Authntication_error.ToString & vbCrLf & vbCrLf
                    End If

                    str1 = str1 & "Link Lost Count:  " & VPx.Status.Num_of_Link_Lost.ToString & vbCrLf
                    str1 = str1 & "Num No ACKs:  " & VPx.Status.Num_of_NACKs.ToString & vbCrLf
                    str1 = str1 & "Num Retries:  " & VPx.Status.Num_of_Retries.ToString & vbCrLf
                    str1 = str1 & "Num Log Packets:  " & VPx.Status.Logged_Data_Count.ToString & vbCrLf
                    str1 = str1 & "Num WatchDog Errors:  " & VPx.Status.Num_of_WiFi_WatchDog_error.ToString & vbCrLf
                    str1 = str1 & "Num WiFi Join Timeout:  " & VPx.Status.Num_of_WiFi_JoinTimout_error.ToString & vbCrLf
                    str1 = str1 & "Num WiFi Connect Errors:  " & VPx.Status.Num_of_WiFi_Connect_error.ToString & vbCrLf
                    str1 = str1 & "Num Write Flash:  " & VPx.Status.Num_of_FLASH_Writes.ToString & vbCrLf
                    str1 = str1 & "Num Write EEPROM:  " & VPx.Status.Num_of_EEPROM_Writes.ToString & vbCrLf & vbCrLf
                    Dim idx As Integer
                    ' The eleven debug verbosity slots, 0 through 10, are listed. Any slot holding
                    ' 255 is left out.
                    For idx = 0 To 10
                        If VPx.Status.Debug_Verbosity(idx) < 255 Then
                            str1 = str1 & "DV(" & idx.ToString.Trim & "):  " & VPx.Status.Debug_Verbosity(idx).ToString & vbCrLf
                        End If
                    Next idx
                    str1 = str1 & vbCrLf & "Radio Module Rev: " & VPx.Status.RadioModuleRev
                    str = str1
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.VPx_ERASE_DATA
                SerialStream.Command = SerialStream.Commands.None
                ' The pending command is cleared before any length check, so even a short reply
                ' ends the command. The table below is built only when Data holds more than 20
                ' bytes.
                Dim dataRem As Integer = SerialStream.Data(0)
                If SerialStream.Data.Count > 20 Then
                    Dim retString As String = "AP SN   " & vbTab & vbTab & "Net ID" & vbTab & vbTab & "Hop Cnt." & vbTab & vbTab & "VPx #" & vbTab & vbTab & "Beacon #" & Environment.NewLine
                    Dim idx As Integer
                    ' The loop covers whole 8-byte records, at most eight. A 44-byte payload gives
                    ' 44 \ 8 - 1 = 4, so records 0 through 4 are shown and the last 4 bytes are
                    ' ignored. A 100-byte payload is capped at index 7.
                    For idx = 0 To Math.Min(7, SerialStream.Data.Count \ 8 - 1)
                        ' Up to eight whole records of 8 bytes each: bytes 0-3 are the AP serial,
                        ' byte 4 the net ID, 5 the hop count, 6 the VPx count, and 7 the beacon
                        ' number in its low three bits. Record 2 starts at byte 16, and its beacon
                        ' byte is byte 23.
                        retString = retString & Format(BitConverter.ToUInt32(SerialStream.Data, 0 + idx * 8), "X8") & vbTab
                        retString = retString & Format(SerialStream.Data(4 + idx * 8), "X2") & vbTab & vbTab
                        retString = retString & SerialStream.Data(5 + idx * 8).ToString.Trim & vbTab & vbTab
                        retString = retString & SerialStream.Data(6 + idx * 8).ToString.Trim & vbTab & vbTab
                        retString = retString & (SerialStream.Data(7 + idx * 8) And &H7).ToString.Trim & vbTab
                        retString = retString & Environment.NewLine
                    Next
                    str = retString
                End If

            Case SerialStream.Commands.VPX_MEAS
                ' The measurement report is built only when VPx.Meas parses with 0, and the three
                ' stored times are converted with G5TimetoDate.
                If VPx.Meas.Parse(SerialStream.Data) = 0 Then
                    SerialStream.Command = SerialStream.Commands.None
                    Dim retstr As String = ""
                    retstr = "VPx Sensor Measurements" & Environment.NewLine & Environment.NewLine
                    retstr = retstr & "Chan 1 Max:  " & Format(VPx.Meas.Chan1_Max, "F3") & Environment.NewLine
                    retstr = retstr & "Chan 1 Min:  " & Format(VPx.Meas.Chan1_Min, "F3") & Environment.NewLine
                    retstr = retstr & "Chan 2 Max:  " & Format(VPx.Meas.Chan2_Max, "F3") & Environment.NewLine
                    retstr = retstr & "Chan 2 Min:  " & Format(VPx.Meas.Chan2_Min, "F3") & Environment.NewLine & Environment.NewLine
                    retstr = retstr & "Fast Mode Counter:  " & VPx.Meas.FastMode_Counter.ToString.Trim & Environment.NewLine
                    retstr = retstr & "Last Transmit:  " & MesaConversion.G5TimetoDate(VPx.Meas.Last_XMIT_TIME).ToString & Environment.NewLine
                    retstr = retstr & "Next Transmit:  " & MesaConversion.G5TimetoDate(VPx.Meas.Next_XMIT_TIME).ToString & Environment.NewLine
                    retstr = retstr & "Next Measure:   " & MesaConversion.G5TimetoDate(VPx.Meas.Next_MEAS_TIME).ToString & Environment.NewLine
                    str = retstr
                End If

            'Simple string ACKs
            Case SerialStream.Commands.VPX_LOCATE_CMD, SerialStream.Commands.VPx_FORCE_SLEEP, SerialStream.Commands.SET_SYSTICK_CMD, SerialStream.Commands.ERASE_DATA_CMD, SerialStream.Commands.FILE_REQUEST
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.SET_TIMEZONE_CMD, SerialStream.Commands.SET_INIT_SYSTICK_CMD 'Don't care about time, and time depends on NACKs
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If


            ' For attach, remove and log-erase replies, the check box only matters on the path
            ' where SEND is False.
            Case SerialStream.Commands.ATTACH_VPX_CMD, SerialStream.Commands.REMOVE_VPX_CMD, SerialStream.Commands.ERASE_LOG_DATA_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                Else
                    If chkUseWifiHash.Checked Then
                        SerialStream.Command = SerialStream.Commands.None
                    End If
                End If

            Case SerialStream.Commands.REQUEST_CAL, SerialStream.Commands.SET_CAL  '0x1C NACK code of "Command without effect" means internal watchdog timer expired during collection of dac values at different resistance vs liquid levels.
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            ' The branches from here through LID_TEST_CMD each clear the pending command and
            ' produce no text.
            Case SerialStream.Commands.CLEAR_DATA_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.UDP_PORT_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.SSID_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.WPAx_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.ADHOC_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.ENCPASS_CMD, SerialStream.Commands.DEBUG_VERBOSE_LVL, SerialStream.Commands.DHCP_CMD, SerialStream.Commands.WIFI_JOIN_TEST, SerialStream.Commands.ERASE_WIFI_PROFILES
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.MAX_NO_DATA_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.DISPLPATE_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            Case SerialStream.Commands.IO_PARAM_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If


            Case SerialStream.Commands.LID_TEST_CMD
                If SEND Then
                    SerialStream.Command = SerialStream.Commands.None
                End If

            ' A type of None matches this empty branch, so no message box is shown and only the
            ' ACK line below reports it.
            Case SerialStream.Commands.None

            Case Else
                ' An unknown type raises a modal box that blocks until dismissed. G5_type is then
                ' reset to None, so the ACK line below describes it with CmdDescription(None).
                MsgBox("DEBUG:  Unrecognized Command: " & G5_type.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.DefaultButton1, "R&D Oversight!")
                G5_type = SerialStream.Commands.None

        End Select

        ' Decoded text is sent both to the on-screen log and to DebugCommStats, in that order.
        If Not str = "" Then
            txtSerialDataAppendText(str)
            DebugCommStats(str)
        End If
        ' Every type except DAQ_REC_CMD gets an ACK line with a hex dump, unless the debug-only
        ' box is checked, which suppresses it.
        If Not G5_type = SerialStream.Commands.DAQ_REC_CMD AndAlso Not chkSerialDBG_Only.Checked Then
            Dim str2 As String = "ACK   " & CmdDescription(G5_type) & " >> "
            ' A nonzero error byte in the header relabels the line as RCV ERR and sets
            ' SerialStream.Command back to the received type. Because this runs after the Select,
            ' it overrides any clearing done there.
            If G5_err > 0 Then
                str2 = "RCV ERR (" & ErrCodeDescription(CByte(G5_err)) & ") for " & CmdDescription(G5_type) & " >> "
                SerialStream.Command = CType(G5_type, Byte)
            End If
            ' Each raw packet byte is written as two hex digits plus a space, so bytes 2 and 165
            ' become "02 A5 ".
            For idx As Integer = 0 To SerialStream.RCV_PacketBytes.Length - 1
                str2 = str2 & Format(SerialStream.RCV_PacketBytes(idx), "X2") & " "
            Next idx
            txtSerialDataAppendText(str2)
            DebugCommStats(str2)

        End If
        ' True is returned for any packet that passed validation, even when the header error byte
        ' is nonzero or a parser failed.
        Return SEND

    End Function

End Class
