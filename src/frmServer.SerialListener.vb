' Polls a serial port from a form timer and turns what arrives into lines in the form's serial
' text box. In binary mode, received bytes build up in the shared
' UtilitiesGALSALIX.SerialStream.RCV_Buffer between intRcvBuffStartPtr and intRcvBuffEndPtr. Each
' complete packet that starts with the bytes G5 is copied into RCV_PacketBytes and handed to
' ProcessG5_Msg, and GetNextG5 finds headers inside that window. In the Linx sniffer and ASCII
' paths, each burst is read into a local array and shown as decoded beacon records, validated G5
' packets, hex dumps or trimmed text lines. StartSerialCommMode has to open the port first,
' because the tick does nothing while the port is closed unless a previous reopen failed.
Imports System.Text
Imports System.IO.Ports
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    ' Set while a reopen of the port has failed and left it closed, so that the next tick retries.
    Private blnReopenFailed As Boolean

    ''' <summary>
    ''' Runs on every tick. In binary mode it stops the timer while it works and restarts it on each
    ''' exit, so a slow pass cannot overlap the next tick. Whether a good packet was seen
    ''' (blnAtLeast1HB) decides whether dblLastG5CommTime is refreshed, and the 32-second check near
    ''' the end compares against that time.
    ''' </summary>
    Private Sub tmrSerial_Tick(sender As Object, e As EventArgs) Handles tmrSerial.Tick
        lblDateAndTime.Text = Now.ToString

        Dim blnAtLeast1HB As Boolean = False
        ' The baud rate defaults to the VPX rate. The Linx checkbox is tested last, so it wins
        ' when both boxes are checked.
        Dim intSP_BaudRate As Integer = BAUD_VPX_115K
        If chkQuarotraRS485.Checked Then
            intSP_BaudRate = BAUD_QUAROTRA_19K
        End If
        If chkLinxSniffer.Checked Then
            intSP_BaudRate = BAUD_LINX_57K
        End If
        ' Nothing happens while the port is closed unless the last reopen attempt failed, so the
        ' port has to be opened elsewhere first, as StartSerialCommMode does.
        If SerialPort.IsOpen Or blnReopenFailed Then
            ' If the selected port or baud rate has changed, or a failed reopen left the port
            ' closed, the port is closed and reopened with 8 data bits, no parity and one stop
            ' bit.
            If (SerialPort.PortName <> cmbCOM_Port.Text) Or (SerialPort.IsOpen = False) Or (intSP_BaudRate <> SerialPort.BaudRate) Then
                Try
                    SerialPort.Close()
                    SerialPort.PortName = cmbCOM_Port.Text
                    SerialPort.BaudRate = intSP_BaudRate
                    SerialPort.Parity = Parity.None
                    SerialPort.DataBits = 8
                    SerialPort.StopBits = IO.Ports.StopBits.One
                    SerialPort.Open()
                    blnReopenFailed = False
                Catch ex As Exception
                    ' The failure flag keeps the outer guard true, so the next tick tries again
                    ' even though the port is closed.
                    blnReopenFailed = True
                    Exit Sub
                End Try
            End If
            Try  'to catch anything unusually bad
                If Not lblASCIIMode.Visible AndAlso Not chkLinxSniffer.Checked Then
                    'we are in binary mode

                    Dim intBytes2Read As Integer
                    Dim dblT1 As Double

                    ' The timer stays stopped during processing and is restarted on every
                    ' binary-mode exit. The 5 ms interval makes the next poll come soon after it
                    ' is re-enabled.
                    tmrSerial.Enabled = False
                    tmrSerial.Interval = 5
                    intBytes2Read = SerialPort.BytesToRead()
                    If intBytes2Read > 0 Then
                        With UtilitiesGALSALIX.SerialStream
                            ' If the window does not start with the first header byte, nothing in
                            ' it is kept: both pointers drop to 0 and new bytes are written from
                            ' the front.
                            If Not .RCV_Buffer(intRcvBuffStartPtr) = 71 Then
                                intRcvBuffStartPtr = 0
                                intRcvBuffEndPtr = 0
                            End If
                            ' The shared buffer is treated as holding indexes 0 to 4095. If
                            ' appending would pass 4095, the window restarts at 0. A single burst
                            ' larger than that is discarded at the driver, so no read runs past
                            ' the buffer.
                            If intRcvBuffEndPtr + intBytes2Read > 4095 Then
                                intRcvBuffStartPtr = 0
                                intRcvBuffEndPtr = 0
                                If intBytes2Read > 4095 Then
                                    SerialPort.DiscardInBuffer()
                                    tmrSerial.Enabled = True
                                    Exit Sub
                                End If
                            End If
                            ' New bytes are appended at the end pointer. The end pointer is
                            ' advanced only after the display or error scan below has looked at
                            ' them.
                            Dim intBytesRead As Integer = SerialPort.Read(.RCV_Buffer, intRcvBuffEndPtr, intBytes2Read)
                            ' With the checkbox set, the new bytes are shown as one hex line and
                            ' one text line in which control bytes become dashes.
                            If chkShowRCVBuffer.Checked = True Then
                                Dim strRcvBuff As String = "RCV HEX: "
                                Dim strRcvSTR As String = "RCV STR: "
                                For i = intRcvBuffEndPtr To intRcvBuffEndPtr + intBytesRead - 1
                                    strRcvBuff = strRcvBuff + " " + Format(.RCV_Buffer(i), "X2")
                                    If .RCV_Buffer(i) > 31 Then
                                        strRcvSTR = strRcvSTR & Chr(.RCV_Buffer(i))
                                    Else
                                        strRcvSTR = strRcvSTR & "-"
                                    End If
                                Next
                                txtSerialDataAppendText(strRcvBuff)
                                txtSerialDataAppendText(strRcvSTR)
                            Else  'search for FAULT or ERROR from direct commands
                                ' Without the hex display, the new bytes are scanned for the text
                                ' FAU or ERR. Each hit is shown from that point up to the next G5
                                ' header or the end of the new bytes, with control bytes as spaces
                                ' and each double asterisk turned into a line break.
                                If intBytesRead > 4 Then '3 characters and a CR, minimum
                                    For i = intRcvBuffEndPtr To intRcvBuffEndPtr + intBytesRead - 2  'search for FAU or ERR in the new bytes
                                        If ((.RCV_Buffer(i + 0) = 70 And .RCV_Buffer(i + 1) = 65 And .RCV_Buffer(i + 2) = 84) Or (.RCV_Buffer(i + 0) = 69 And .RCV_Buffer(i + 1) = 82 And .RCV_Buffer(i + 2) = 82)) Then
                                            Dim strError As String = ""
                                            For j = i To intRcvBuffEndPtr + intBytesRead - 2
                                                If (.RCV_Buffer(j) = 71 And .RCV_Buffer(j + 1) = 53) Then Exit For
                                                If .RCV_Buffer(j) > 31 Then
                                                    strError = strError & Chr(.RCV_Buffer(j))
                                                Else
                                                    strError = strError & " "
                                                End If
                                            Next
                                            If strError.Contains("**") Then
                                                strError = strError.Replace("**", Environment.NewLine)
                                            End If
                                            txtSerialDataAppendText(strError)
                                        End If
                                    Next
                                End If
                            End If
                            intRcvBuffEndPtr = intRcvBuffEndPtr + intBytesRead
                        End With
                    Else
                        tmrSerial.Enabled = True
                        Exit Sub
                    End If

                    ' If the window does not start on a header, the search for the next one begins
                    ' at index 1. Because it never starts at 0, a return of 0 can only mean that
                    ' no header was found, and the window is then emptied.
                    If Not UtilitiesGALSALIX.SerialStream.RCV_Buffer(intRcvBuffStartPtr) = 71 And UtilitiesGALSALIX.SerialStream.RCV_Buffer(intRcvBuffStartPtr + 1) = 53 Then
                        'NOT at the beginning of a G5 message
                        'advance pointer to the next G5x or exit if none
                        intRcvBuffStartPtr = GetNextG5(1)
                        If intRcvBuffStartPtr = 0 Then
                            'means we went past the bytes actually in the buffer with no G5 header
                            intRcvBuffEndPtr = 0
                            tmrSerial.Enabled = True
                            Exit Sub
                        End If
                    End If


                    ' Once the end pointer passes 2500 and there is unused space at the front, the
                    ' live window is shifted down to index 0. For example, start 2000 and end 2600
                    ' become start 0 and end 600.
                    If intRcvBuffEndPtr > 2500 And intRcvBuffStartPtr > 0 Then
                        'move everything in the buffer to the front so we have room for more
                        For i = intRcvBuffStartPtr To intRcvBuffEndPtr + 1
                            UtilitiesGALSALIX.SerialStream.RCV_Buffer(i - intRcvBuffStartPtr) = UtilitiesGALSALIX.SerialStream.RCV_Buffer(i)
                        Next
                        intRcvBuffEndPtr = intRcvBuffEndPtr - intRcvBuffStartPtr
                        intRcvBuffStartPtr = 0
                    End If

                    ' Packets are taken from the window one after another until the next one is
                    ' incomplete, no header remains, or more than 30 seconds of Timer time have
                    ' passed.
                    dblT1 = Microsoft.VisualBasic.DateAndTime.Timer
                    Do
                        ' Byte 9 after the header gives the payload length, and a whole packet is
                        ' that length plus 12 bytes. For example, a payload of 5 at start 100 is
                        ' copied only once the end pointer is at least 117.
                        If (UtilitiesGALSALIX.SerialStream.RCV_Buffer(intRcvBuffStartPtr) = 71) And (UtilitiesGALSALIX.SerialStream.RCV_Buffer(intRcvBuffStartPtr + 1) = 53) Then
                            'OK - we are on a G5 boundary
                            Dim bytDataLen As Integer = UtilitiesGALSALIX.SerialStream.RCV_Buffer(intRcvBuffStartPtr + 9)
                            If ((intRcvBuffStartPtr + bytDataLen + 12) > intRcvBuffEndPtr) Then
                                'we don't have enough room or the chars in the buffer to make a packet
                                Exit Do
                            End If
                            ' The packet array gets exactly 12 plus the payload length in bytes
                            ' (upper bound 11 plus the length) and is filled from the window
                            ' before ProcessG5_Msg runs.
                            ReDim UtilitiesGALSALIX.SerialStream.RCV_PacketBytes(11 + bytDataLen)
                            For i = 0 To UtilitiesGALSALIX.SerialStream.RCV_PacketBytes.Length - 1
                                UtilitiesGALSALIX.SerialStream.RCV_PacketBytes(i) = UtilitiesGALSALIX.SerialStream.RCV_Buffer(intRcvBuffStartPtr + i)
                            Next
                            ' This is assigned, not accumulated, so after the loop it holds the
                            ' result for the last packet handled in this tick, and that result
                            ' decides whether the communication time is refreshed.
                            blnAtLeast1HB = ProcessG5_Msg()

                            ' The next search starts past the whole packet, its payload and the
                            ' 12-byte overhead. A return of 0 means no further header, so the
                            ' buffer is emptied.
                            intRcvBuffStartPtr = GetNextG5(intRcvBuffStartPtr + 12 + bytDataLen)
                            If intRcvBuffStartPtr = 0 Then
                                intRcvBuffEndPtr = 0
                                Exit Do
                            End If

                        Else
                            'NOT at the beginning of a G5 message
                            'advance pointer to the next G5x or exit if none
                            intRcvBuffStartPtr = GetNextG5(intRcvBuffStartPtr + 1)
                            If intRcvBuffStartPtr = 0 Then
                                'means we went past the bytes actually in the buffer with no G5 header
                                intRcvBuffEndPtr = 0
                                Exit Do
                            End If
                        End If
                        ' Math.Abs keeps the limit working when Timer, which counts seconds since
                        ' midnight, wraps back to zero.
                        If Math.Abs(Microsoft.VisualBasic.DateAndTime.Timer - dblT1) > 30 Then
                            'just exit and try again later
                            Exit Do
                        End If

                    Loop
                    If blnAtLeast1HB Then
                        'reset the elapsed time
                        dblLastG5CommTime = Microsoft.VisualBasic.DateAndTime.Timer
                    End If
                    tmrSerial.Enabled = True
                    Exit Sub
                Else    'NOT in binary mode
                    ' In this branch the port is read in bursts into a local array instead of the
                    ' shared buffer. While blnFCC_InPRogress is set, incoming bytes are thrown
                    ' away.
                    If SerialPort.BytesToRead > 0 Then
                        If blnFCC_InPRogress Then
                            SerialPort.DiscardInBuffer()
                            Exit Sub
                        End If
                        Pauser(0.02)
                        Dim strRcvBuff As String = ""
                        Dim intBytesRead As Integer
                        intBytesRead = SerialPort.BytesToRead
                        ' Waits, calling Pauser between samples, until the driver's byte count
                        ' stops changing or passes 1024, so a message that is still arriving is
                        ' read in one piece.
                        Do
                            Pauser(0.05)
                            If intBytesRead = SerialPort.BytesToRead Then Exit Do
                            intBytesRead = SerialPort.BytesToRead
                            If intBytesRead > 1024 Then Exit Do
                        Loop
                        ' The array is sized to the settled count. intBytesRead is then updated to
                        ' what Read actually returned.
                        Dim RCV_Buffer(intBytesRead - 1) As Byte
                        intBytesRead = SerialPort.Read(RCV_Buffer, 0, intBytesRead)

                        Dim intIndex As Integer = 0
                        Dim bytData() As Byte = {}
                        Dim strPartialString As String = ""
                        Dim bytOLDCommand As Integer = 0
                        Dim bytPayloadLen As Integer = 0
                        Do
                            ' Sniffer records are length-prefixed: the first byte of each record
                            ' is its total length, counting itself. Records are walked back to
                            ' back until a zero length byte appears or the end of the read is
                            ' reached.
                            If chkLinxSniffer.Checked Then
                                Dim bytChecksum As Byte
                                Dim strPktRcv As String
                                Dim strTempPkt As String
                                bytChecksum = 0
                                intIndex = 0
                                If intBytesRead > 0 Then
                                    Dim intByteLen As Integer = 0
                                    Dim intStartByte As Integer = 0
                                    Do
                                        strPktRcv = ""
                                        intByteLen = RCV_Buffer(intIndex)
                                        If intByteLen > 0 Then
                                            For j = intStartByte To intStartByte + intByteLen - 1
                                                strPktRcv = strPktRcv & " " & Format(RCV_Buffer(j), "X2")
                                                intIndex = intIndex + 1
                                            Next
                                            ' Only 28-byte records whose bytes 12 and 13 form a G5
                                            ' header followed by 0x11 are treated as beacons. All
                                            ' other records are shown as raw hex marked Not
                                            ' Beacon.
                                            If intByteLen = 28 Then
                                                If RCV_Buffer(intStartByte + 12) = 71 And RCV_Buffer(intStartByte + 13) = 53 And RCV_Buffer(intStartByte + 14) = 17 Then
                                                    ' Beacon-shaped records whose byte 1 is not 0xAD
                                                    ' produce no line at all.
                                                    If Format(RCV_Buffer(intStartByte + 1), "X2") = "AD" Then 'Local Sensor
                                                        strTempPkt = Now.ToString & vbTab &
                                                                    Now.Millisecond.ToString & vbTab &
                                                                    Format(RCV_Buffer(intStartByte + 1), "X2") & vbTab

                                                        'parse out the data fields, calc. the elapsed time, and add to list ith serial number for CABS recieved in Half Duplex Configuration
                                                        Dim strSN As String = Format(RCV_Buffer(intStartByte + 5), "X2") & Format(RCV_Buffer(intStartByte + 4), "X2") & Format(RCV_Buffer(intStartByte + 3), "X2") & Format(RCV_Buffer(intStartByte + 2), "X2")
                                                        ' The serial number is bytes 2 to 5 printed from
                                                        ' high byte to low, so the bytes 78 56 34 12 give
                                                        ' 12345678.
                                                        strTempPkt = strTempPkt & strSN & vbTab
                                                        ' Byte 10 is scaled by 1000/256 and shown without
                                                        ' decimals, so a byte of 128 shows as 500. Byte 11
                                                        ' follows as a plain number.
                                                        Dim sngTemp As Single = 1000 * RCV_Buffer(intStartByte + 10) / 256.0
                                                        strTempPkt = strTempPkt & Format(sngTemp, "F0") & vbTab &
                                                                     RCV_Buffer(intStartByte + 11).ToString & vbTab
                                                        ' The four bytes at offset 21 are read as a
                                                        ' little-endian Int32 G5 time, converted to a date
                                                        ' and shown in local time.
                                                        Dim dtUTC As Date = G5TimetoDate(System.BitConverter.ToInt32(RCV_Buffer, intStartByte + 21))
                                                        Dim dtLocal As Date = dtUTC.ToLocalTime
                                                        ' GetAPIDX gives each serial number its own slot, so
                                                        ' the elapsed time is measured from the last beacon
                                                        ' of the same unit. A new slot starts at the current
                                                        ' Timer, so its first elapsed value is close to
                                                        ' zero.
                                                        Dim intAPIDX As Integer = GetAPIDX(strSN, dtLocal)
                                                        Dim dblElapsedTime As Double = Microsoft.VisualBasic.DateAndTime.Timer - LinxAPs(intAPIDX).dblElapsed
                                                        ' A negative difference occurs when Timer wraps at
                                                        ' midnight, and 30 is shown in its place.
                                                        If dblElapsedTime < 0 Then dblElapsedTime = 30
                                                        Dim strElap As String = Format(dblElapsedTime, "F2")
                                                        ' Values up to 32 get two leading spaces and values
                                                        ' up to 62 get one, which lines up the column across
                                                        ' the usual range.
                                                        If dblElapsedTime > 62 Then
                                                            strElap = strElap
                                                        ElseIf dblElapsedTime > 32 Then
                                                            strElap = " " & strElap
                                                        Else
                                                            strElap = "  " & strElap
                                                        End If
                                                        LinxAPs(intAPIDX).dblElapsed = Microsoft.VisualBasic.DateAndTime.Timer
                                                        strTempPkt = strTempPkt & dtLocal.ToString & vbTab &
                                                                    RCV_Buffer(intStartByte + 25).ToString & vbTab &
                                                                    strElap & vbTab &
                                                                    (intAPIDX + 1).ToString & vbTab
                                                        'compare the CRC in message to CRC calculated for message
                                                        Dim strCRCCalc As String = Format(CalcCRCforByteArray(intStartByte + 12, intStartByte + 25, RCV_Buffer), "X4")
                                                        ' The CRC is computed over record bytes 12 through
                                                        ' 25 and compared with bytes 26 and 27 read low byte
                                                        ' first, so the bytes 34 12 read as 1234. On a
                                                        ' mismatch, the computed value is appended.
                                                        Dim strCRCRcv As String = Format(RCV_Buffer(intStartByte + 26) + 256 * RCV_Buffer(intStartByte + 27), "X4")
                                                        If strCRCCalc <> strCRCRcv Then
                                                            strTempPkt = strTempPkt & "Bad CRC: " & strCRCCalc
                                                        End If

                                                        Me.txtSerialDataAppendText(strTempPkt)
                                                        ' When the text box passes 100000 characters, its
                                                        ' first 80000 are dropped so that the newest text is
                                                        ' kept.
                                                        If txtSerialData.Text.Length > 100000 Then
                                                            txtSerialData.Text = txtSerialData.Text.Substring(80000)
                                                        End If
                                                    End If
                                                Else
                                                    Me.txtSerialDataAppendText(Now.ToString & "  " & vbTab & strPktRcv & vbTab & " Not Beacon")
                                                End If
                                            Else
                                                Me.txtSerialDataAppendText(Now.ToString & "  " & vbTab & strPktRcv & vbTab & " Not Beacon")
                                            End If
                                        Else
                                            Exit Do
                                        End If
                                        ' Stops once fewer than two unread bytes remain. Otherwise
                                        ' the next record starts where this one ended.
                                        If intIndex > intBytesRead - 2 Then
                                            Exit Do
                                        Else
                                            intStartByte = intIndex
                                        End If
                                    Loop
                                End If
                                tmrSerial.Enabled = True
                                Exit Sub
                            End If
                            'check for an ASCII response
                            If RCV_Buffer.Count > 9 Then
                                ' Reads over 6000 bytes are dropped without any display.
                                If intBytesRead > 6 * 1000 Then
                                    'discard if more than 6000 bytes
                                    Exit Sub

                                ElseIf lblASCIIMode.Visible = False Then
                                    'deal with solicited responses
                                    If (RCV_Buffer(0) = 71 And RCV_Buffer(1) = 53) = False Then
                                        'look for a "G5" and strip off everthing before it
                                        For i = 1 To RCV_Buffer.Length - 8  '<--8 min len of header and 5 bytes -2
                                            ' Resynchronizes on the first G5 header after index 0
                                            ' by copying from it onward into a new array. If the
                                            ' scan, which stops 8 bytes from the end, finds no
                                            ' header, the array stays as it is and the header
                                            ' check below sends it to the plain display.
                                            If (RCV_Buffer(0 + i) = 71 And RCV_Buffer(1 + i) = 53) Then
                                                Dim bytStripped(RCV_Buffer.Length - i - 1) As Byte
                                                For j = 0 To bytStripped.Length - 1
                                                    bytStripped(j) = RCV_Buffer(j + i)
                                                Next
                                                RCV_Buffer = bytStripped
                                                intBytesRead = RCV_Buffer.Length
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    'successful parse checks for a proper header AND any serial number
                                    If RCV_Buffer(0) = 71 And RCV_Buffer(1) = 53 And RCV_Buffer.Length > 9 Then  'G5h - minimum return
                                        Dim intCurrentReading As Integer
                                        Dim intParseResp As Integer
                                        intParseResp = SerialStream.ValidateMsg(RCV_Buffer)
                                        bytOLDCommand = RCV_Buffer(2)
                                        ' The total packet length is the payload length in byte 9
                                        ' plus 12, so a payload of 5 gives 17. It is used later to
                                        ' look for further packets in the same read.
                                        bytPayloadLen = RCV_Buffer(9) + 12 ' 0x11 (3) + 0-9
                                        If intParseResp = CUSTOM_ERR_CODE.SUCCESS Then
                                            Dim strSN As String
                                            'handle the possible various lengths here
                                            strSN = Format(BitConverter.ToUInt32(RCV_Buffer, 5), "X8")
                                            intIndex = 8
                                            intCurrentReading = RCV_Buffer(9)
                                            ' PopulateData receives byte 9 and the whole read. If
                                            ' SerialStream.Data is then non-empty, it replaces the
                                            ' bytes sent to the display.
                                            SerialStream.PopulateData(intCurrentReading, RCV_Buffer)
                                            blnAtLeast1HB = True 'we got a successful read
                                            lblASCIIMode.Visible = False
                                            If SerialStream.Data.Count > 0 Then
                                                bytData = SerialStream.Data
                                            End If
                                        Else
                                            ' When validation fails, the first byte is dropped and
                                            ' the loop restarts, so the resync step looks for the
                                            ' next G5 header past the bad one. For example, a
                                            ' 20-byte read becomes 19 bytes.
                                            For i = 0 To RCV_Buffer.Count - 2
                                                RCV_Buffer(i) = RCV_Buffer(i + 1)
                                            Next
                                            ReDim Preserve RCV_Buffer(RCV_Buffer.Count - 2)
                                            intBytesRead = RCV_Buffer.Count
                                            Continue Do
                                        End If
                                    Else
                                        bytData = RCV_Buffer
                                    End If
                                Else
                                    bytData = RCV_Buffer
                                End If
                            Else
                                bytData = RCV_Buffer
                            End If

                            intBytesRead = bytData.Length

                            Dim strRcv As String = "RCV: "
                            If intBytesRead > 0 Then
                                ' Builds a printable-only text and a hex dump side by side.
                                ' Carriage returns become line breaks only when no good G5 packet
                                ' was read, so ASCII output keeps its lines.
                                For i = 0 To intBytesRead - 1  'build a string for debug display only
                                    If bytData(i) > 31 Then
                                        strPartialString = strPartialString & Chr(bytData(i))
                                    End If
                                    If Not blnAtLeast1HB And bytData(i) = 13 Then
                                        strPartialString = strPartialString & vbCrLf
                                    End If
                                    strRcv = strRcv & " " & Format(bytData(i), "X2")
                                Next

                            Else
                                strRcv = strRcv & strPartialString
                            End If
                            If blnAtLeast1HB Then
                                dblLastG5CommTime = Microsoft.VisualBasic.DateAndTime.Timer
                                ' What is shown for a good packet depends on its command byte. The
                                ' recording command shows the printable text. The status commands
                                ' show ParseGetData's result labelled with the command in hex, and
                                ' clear SerialStream.Command. Any other command shows the hex
                                ' dump.
                                If bytOLDCommand = SerialStream.Commands.DAQ_REC_CMD Then
                                    strPartialString = strPartialString
                                ElseIf bytOLDCommand = SerialStream.Commands.GET_STATUS_CMD Or bytOLDCommand = SerialStream.Commands.GET_STATUS_CMD_APP Then
                                    strPartialString = ParseGetData()
                                    If strPartialString <> "" Then
                                        strPartialString = "SENSOR DATA (" & Format(bytOLDCommand, "X2") & "):   " & strPartialString
                                    End If
                                    SerialStream.Command = SerialStream.Commands.None
                                Else
                                    strPartialString = strRcv
                                End If
                            Else
                                ' Plain text is split on carriage returns, blank pieces are
                                ' dropped, and each remaining line is prefixed with ASC:.
                                Dim strRcvStrArr() As String = strPartialString.Split(Chr(13))
                                strPartialString = ""
                                For i = 0 To strRcvStrArr.Count - 1
                                    'toss blank lines
                                    If strRcvStrArr(i).Trim <> "" Then
                                        ' For a line containing Hop to index, the eleventh
                                        ' space-separated word is read as a G5 time, and its local
                                        ' date plus the current milliseconds are appended.
                                        If strRcvStrArr(i).Contains("Hop to index") Then
                                            Dim strArr() As String = strRcvStrArr(i).Split(" "c)
                                            If strArr.Length > 10 Then
                                                Dim lngG5Time As Long = Val(strArr(10))
                                                strRcvStrArr(i) = strRcvStrArr(i) & "    [" & G5TimetoDate(lngG5Time).ToLocalTime.ToString & " local  " & Now.Millisecond.ToString & " mSec] "
                                            End If

                                        End If

                                        strPartialString = strPartialString & "ASC:  " & strRcvStrArr(i).Trim
                                        If i < strRcvStrArr.Count - 1 Then strPartialString = strPartialString & vbCrLf
                                    End If
                                Next
                            End If
                            If strPartialString.Length > 0 Then
                                txtSerialDataAppendText(strPartialString)
                                strPartialString = ""
                            End If

                            If blnAtLeast1HB Then
                                ' After a good packet, the bytes past its length may hold another
                                ' packet. The first header found from bytPayloadLen - 1 onward
                                ' starts a new array, and the loop runs again on it. For example,
                                ' a 17-byte packet in a 40-byte read leads to a search from index
                                ' 16.
                                If RCV_Buffer.Length > bytPayloadLen + 11 Then
                                    'there are bytes left in the command buffer
                                    For i = bytPayloadLen - 1 To RCV_Buffer.Length - 8
                                        If (RCV_Buffer(0 + i) = 71 And RCV_Buffer(1 + i) = 53) Then
                                            Dim bytRemaining(RCV_Buffer.Length - i - 1) As Byte
                                            For j = 0 To bytRemaining.Length - 1
                                                bytRemaining(j) = RCV_Buffer(j + i)
                                            Next
                                            RCV_Buffer = bytRemaining
                                            Continue Do
                                        End If
                                    Next
                                End If
                            End If

                            Exit Do

                        Loop

                    End If

                    ' After more than 32 seconds without a good G5 packet, the reference time is
                    ' reset, so this branch runs at most once per 32 seconds. Outside ASCII mode,
                    ' Pauser is also called for a short wait.
                    If Microsoft.VisualBasic.DateAndTime.Timer - dblLastG5CommTime > 32 Then
                        If lblASCIIMode.Visible Then
                            'leave it in sniff mode
                            dblLastG5CommTime = Microsoft.VisualBasic.DateAndTime.Timer
                        Else
                            'exiting ASCII Mode
                            dblLastG5CommTime = Microsoft.VisualBasic.DateAndTime.Timer
                            Pauser(0.09)

                        End If
                    End If
                    tmrSerial.Enabled = True
                End If

            Catch ex As Exception
                ' Any exception is shown on the config label and the timer is restarted, so one
                ' bad burst does not stop polling.
                Dim strErr As String = ex.Message
                lblReadConfig.Text = "ERR in Listener: " & strErr
                lblReadConfig.Refresh()
                tmrSerial.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Scans the shared buffer from intStartIdx up to two positions before the end pointer and
    ''' returns the first index where G is followed by 5. It returns 0 when the start lies past that
    ''' range or no header is found, so callers search from index 1 or later to keep 0 meaning none.
    ''' Example: with end pointer 50 and a header at 30, GetNextG5(20) returns 30.
    ''' </summary>
    Public Function GetNextG5(intStartIdx As Integer) As Integer

        Dim intRet As Integer = 0

        If intStartIdx <= intRcvBuffEndPtr - 2 Then
            For i = intStartIdx To intRcvBuffEndPtr - 2
                If UtilitiesGALSALIX.SerialStream.RCV_Buffer(i) = 71 And UtilitiesGALSALIX.SerialStream.RCV_Buffer(i + 1) = 53 Then
                    intRet = i
                    Exit For
                End If
            Next
        End If
        Return intRet
    End Function

    ''' <summary>
    ''' Returns the slot for a serial number in LinxAPs. On first use it creates the array, and for
    ''' a number not yet present it appends an entry with the timestamp and the current Timer value.
    ''' Lookup is a linear exact string match, so slots keep the order of first appearance, and the
    ''' displayed index is the slot plus one.
    ''' </summary>
    Private Function GetAPIDX(SN As String, dtTS As Date) As Integer
        If LinxAPs Is Nothing Then
            ReDim Preserve LinxAPs(0)
            LinxAPs(0).strSN = SN
            LinxAPs(0).dtUTC = dtTS
            LinxAPs(0).dblElapsed = Microsoft.VisualBasic.DateAndTime.Timer
            Return 0
        ElseIf LinxAPs.Count < 1 Then
            ReDim Preserve LinxAPs(0)
            LinxAPs(0).strSN = SN
            LinxAPs(0).dtUTC = dtTS
            LinxAPs(0).dblElapsed = Microsoft.VisualBasic.DateAndTime.Timer
            Return 0
        End If

        Dim blnFound As Boolean = False

        For i = 0 To LinxAPs.Count - 1
            If LinxAPs(i).strSN = SN Then
                GetAPIDX = i
                blnFound = True
                Exit For
            End If
        Next
        If Not blnFound Then
            ReDim Preserve LinxAPs(LinxAPs.Count)
            LinxAPs(LinxAPs.Count - 1).strSN = SN
            LinxAPs(LinxAPs.Count - 1).dtUTC = dtTS
            LinxAPs(LinxAPs.Count - 1).dblElapsed = Microsoft.VisualBasic.DateAndTime.Timer
            Return LinxAPs.Count - 1
        End If

    End Function


    ''' <summary>
    ''' Runs fixed sample data through the same conversions used for received packets. Four bytes
    ''' are read both as a G5 time and as a Single. A hex string, with its G5 prefix replaced by the
    ''' byte codes 4735, is then turned into a byte array whose last two bytes are the CRC, low byte
    ''' first. The CRC is calculated over all but those two bytes and compared. The results stay in
    ''' locals and nothing is returned or displayed.
    ''' </summary>
    Private Sub ParseG5SensorRadioPacket()

        'Global Time Stamp
        'Scalar (unit 0xFD) - Short ID of the unit. In this type of pkt this should be 0. NOTE: This unit ID is unique to the packet but you may want to multiply it by a 
        'constant to use the number space efficiently.
        'Height Unit ID - Short ID of the unit. This will be height.
        'RF Power Unit ID - Short ID of the unit. This will be RF Power
        'Board Temp - short ID of the unit. This will be the board temperature

        Dim bytDataArr() As Byte = {0, 0, 0, 31}
        bytDataArr(2) = &H12
        bytDataArr(1) = &HAF
        bytDataArr(0) = &HE6
        Dim dt As Date = G5TimetoDate(BitConverter.ToInt32(bytDataArr, 0))

        bytDataArr(3) = &H41
        bytDataArr(2) = &HD6
        bytDataArr(1) = &H20
        bytDataArr(0) = &HB8

        Dim sng As Single = BitConverter.ToSingle(bytDataArr, 0)
        'wrapper
        Dim strTestString As String
        strTestString = "G5 10 FC 00000050 15 E6AF121F A765 A1 00 01 B820D641 00 01 FFFFFF7F 00 DB 3323"
        strTestString = strTestString.Replace("G5", "4735").Trim.Replace(" ", "")
        Dim strHex As String
        ' Two hex characters make one byte, so the array upper bound is half the string length
        ' minus one.
        Dim bytTestArr(CInt(strTestString.Length / 2 - 1)) As Byte
        Dim strArr(CInt(strTestString.Length / 2 - 1)) As String
        Dim intCRC As UInt16
        For z = 0 To bytTestArr.Length - 1
            strHex = strTestString.Substring(2 * z, 2)
            bytTestArr(z) = Val("&H" & strHex)
            strArr(z) = strHex
        Next
        Dim bytTestCRC(1) As Byte
        strHex = strTestString.Substring(strTestString.Length - 4, 2)
        bytTestCRC(0) = Val("&H" & strHex)
        strHex = strTestString.Substring(strTestString.Length - 2, 2)
        bytTestCRC(1) = Val("&H" & strHex)
        Dim intPassedCRC As UInt16 = BitConverter.ToUInt16(bytTestCRC, 0)
        intCRC = CalcCRCforByteArray(0, bytTestArr.Length - 3, bytTestArr)
        Dim strCRCPass As String = Format(intPassedCRC, "X4")
        Dim StrCRCCalc As String = Format(intCRC, "X4")
        Dim floatData As Single = BitConverter.ToSingle(bytTestArr, 18)
        Dim dtTime As Date = G5TimetoDate(BitConverter.ToInt32(bytTestArr, 9))

        intCRC = intCRC
        If intPassedCRC <> intCRC Then
            intCRC = intCRC
        End If

    End Sub

    ''' <summary>
    ''' Looks for the UtilitiesGALSALIX.DataType entry that matches both the data type and the unit
    ''' index. The search stops as soon as an entry's DataType exceeds DT, so it relies on the array
    ''' being ordered by DataType. It returns 0 when nothing matches and -1 when an error is raised,
    ''' for example when the array is Nothing.
    ''' </summary>
    Public Function GetDT_IDX(DT As Integer, UnitIDX As Integer) As Integer
        GetDT_IDX = 0
        On Error GoTo L0
        For i = 0 To UtilitiesGALSALIX.DataType.Length - 1
            If UtilitiesGALSALIX.DataType(i).DataType = DT Then
                If UtilitiesGALSALIX.DataType(i).UnitIDX = UnitIDX Then
                    Return i
                End If
            ElseIf UtilitiesGALSALIX.DataType(i).DataType > DT Then
                Exit Function
            End If
        Next
        Exit Function
L0:
        Return -1
    End Function

    ''' <summary>
    ''' Removes the angle brackets from a framed string, keeping only what comes before the first
    ''' closing bracket, and returns False if there is none. The last four characters are taken as
    ''' the CRC in hex and compared, ignoring case, with CalcCRCforString over the rest. On return
    ''' strRcv holds the trimmed payload. Example: &lt;ABC1F2E&gt; leaves ABC and tests 1F2E. Fewer
    ''' than four characters makes Substring throw.
    ''' </summary>
    Private Function CheckCRC(ByRef strRcv As String) As Boolean

        'check for valid start
        strRcv = strRcv.Replace("<", "")
        If strRcv.EndsWith(">") Then
            strRcv = strRcv.Replace(">", "").Trim
        ElseIf strRcv.Contains(">") Then
            Dim index As Integer = strRcv.IndexOf(">")
            strRcv = strRcv.Substring(0, index)
        Else
            Return False
        End If
        'strip off the CRC
        Dim strCRCIn As String = strRcv.Substring(strRcv.Length - 4, 4)
        strRcv = strRcv.Substring(0, strRcv.Length - 4)

        'test the CRC
        Dim strCRCCalc As String = CalcCRCforString(strRcv)
        CheckCRC = (strCRCIn.ToUpper = strCRCCalc.ToUpper)
        strRcv = strRcv.Trim
    End Function

    ''' <summary>
    ''' Opens the port if it is closed, using the same baud selection as the tick. It then clears
    ''' pending input, sends a carriage return and, after a pause, sends the mode-entry command text
    ''' one byte at a time with Sleep(1) between bytes. Any error shows a message box and leaves the
    ''' port as it is.
    ''' </summary>
    Private Sub StartSerialCommMode()

        Dim i As Integer
        Dim bytArr() As Byte

        On Error GoTo Err_Start
        Pauser(0.15)
        Dim intSP_BaudRate As Integer = BAUD_VPX_115K
        If chkQuarotraRS485.Checked Then
            intSP_BaudRate = BAUD_QUAROTRA_19K
        End If
        If chkLinxSniffer.Checked Then
            intSP_BaudRate = BAUD_LINX_57K
        End If
        If SerialPort.IsOpen = False Then
            SerialPort.PortName = cmbCOM_Port.Text
            SerialPort.BaudRate = intSP_BaudRate
            SerialPort.Parity = Parity.None
            SerialPort.DataBits = 8
            SerialPort.StopBits = IO.Ports.StopBits.One
            SerialPort.Open()
        End If
        SerialPort.DiscardInBuffer()
        SerialPort.Write(vbCr)
        Pauser(0.5)
        Dim ENTER_SERIAL_MODE_CMD() As Char = ("enterserialcmdmode" & vbCr).ToArray
        ReDim bytArr(ENTER_SERIAL_MODE_CMD.Length - 1)

        For i = 0 To ENTER_SERIAL_MODE_CMD.Length - 1
            ' AscW And 255 keeps only the low byte of each character, which for this ASCII text is
            ' its character code.
            bytArr(i) = AscW(ENTER_SERIAL_MODE_CMD(i)) And 255
        Next

        'NOTE may be required to sleep between characters
        For i = 0 To bytArr.Length - 1
            SerialPort.Write(bytArr, i, 1)
            Sleep(1)
        Next
        Pauser(0.02)

        Exit Sub
Err_Start:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Comm. Error")
    End Sub

End Class
