' Stand-in for a VPx sensor, which is not to be had here; not part of the program.
' It opens a pseudo-terminal, prints its path, and answers the program's G5 frames on it the way
' the program expects a VPx to: reads, writes, clock, verbosity, reports, ASCII mode and file
' uploads. Everything it stores or does is printed on standard output, one line each.
'
'   mono VPxStandIn.exe [900|868|wifi|none] [sniffer|mute]
'
' "mute" makes it a device that does not answer: it only prints the command of each frame.
' "sniffer" makes it send radio beacons as length-prefixed records instead, as the port sees
' them in the program's Linx Sniffer mode.
Imports System.Threading

Module VPxStandIn
    Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Declare Function tcgetattr Lib "libc" (ByVal fd As Integer, ByVal termios() As Byte) As Integer
    Declare Sub cfmakeraw Lib "libc" (ByVal termios() As Byte)
    Declare Function tcsetattr Lib "libc" (ByVal fd As Integer, ByVal action As Integer, ByVal termios() As Byte) As Integer
    Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer) As Integer
    Declare Function read Lib "libc" (ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr

    Enum CUSTOM_ERR_CODE
        SUCCESS = 0
        BAD_CRC = 4
        BAD_LENGTH = 5
    End Enum

    Private fdMaster As Integer
    Private ReadOnly sendLock As New Object
    Private intClockOffset As Long                   ' device clock = PC's UTC + offset, seconds
    Private blnAscii As Boolean
    Private intUploadLeft As Integer                  ' raw bytes still expected after a file request
    Private upload As New List(Of Byte)
    Private strUploadName As String                   ' Nothing for firmware
    Private intUploadCRC As Integer
    Private intDebugStep As Integer
    Private blnMute As Boolean
    Private ReadOnly Images As New Dictionary(Of String, Byte())

    ' Read command -> block; a write command answers with its read command.
    Private ReadOnly Blocks As New Dictionary(Of Byte, VPxBlock)
    Private ReadOnly WriteToRead As New Dictionary(Of Byte, Byte) From {
        {&H20, 16}, {&H21, 17}, {&H22, 18}, {&H23, 19}, {&H24, 22}, {&H25, 20}, {&H26, 21},
        {&H27, 25}, {&H28, 26}, {&H29, 23}, {&H2A, 24}}

    Sub Main(ByVal args() As String)
        Dim strArgs As String = String.Join(" ", args).ToLower
        blnMute = strArgs.Contains("mute")
        With VPx
            .Dev.FW_Rev = "1.04.07" : .Dev.SN = &H52001234UI : .Dev.Fast_Rate = 30 : .Dev.DAQ_SAmple_Rate = 60
            .Dev.LCD_Presence = 1 : .Dev.User_Config_CRC = &H1A2B
            .Radio.Type = If(strArgs.Contains("wifi"), 3, If(strArgs.Contains("868"), 1, If(strArgs.Contains("none"), 0, 2)))
            .Radio.Max_Num_Forward_Attempts = 3 : .Radio.DC_Radio_Timeout = 500 : .Radio.BAT_Radio_Timeout = 250 : .Radio.Comm_Mode = 1
            .RF.NetID = &HAD : .RF.Hop_IDX = 1 : .RF.Max_Hop_Count = 4 : .RF.Transmit_Power = 30 : .RF.Preferred_Partner = &H53000042UI
            .WiFi.SSID = "PlantNet" : .WiFi.PassPhrase = "secret-pass" : .WiFi.Host_IP_Addr = {20, 1, 168, 192} : .WiFi.Host_Port = 5000
            .WiFi.Subnet_Mask = {0, 255, 255, 255} : .WiFi.Gateway_IP = {1, 1, 168, 192} : .WiFi.Local_IP = {77, 1, 168, 192}
            .WiFi.DHCP_Mode = 1 : .WiFi.DHCP_Wait_Timeout = 30 : .WiFi.JOIN_Timeout = 20
            .User.Standard_Xmit_Interval = 300 : .User.Alarm_Xmit_Interval = 60
            .HW_CH(0).Data_Type = 1 : .HW_CH(0).Meas_Type = 1 : .HW_CH(0).Display_Digits = 2 : .HW_CH(0).RTD_Source_Amps = 0.001 : .HW_CH(0).k = {-242, 2.25, 0.0025, 0, 0, 0}
            .HW_CH(1).Data_Type = 6 : .HW_CH(1).Meas_Type = 3 : .HW_CH(1).Display_Digits = 1 : .HW_CH(1).k = {-25, 6.25, 0, 0, 0, 0}
            .Switch.Type = 1 : .Switch.Alarm_Enabled = 1 : .Switch.Alarm_On_State = 1 : .Switch.Alarm_Delay = 15
            .Power.Sleep_Delay = 120 : .Power.I2C_Warm_Up = 50 : .Power.Factory_Cal_Date = CUInt(DateDiff(DateInterval.Second, #1/1/2000#, #3/2/2026#))
            .Power.First_Power_Up = 1 : .Power.Local_Alert_Supress = 2
            .Status.Battery = 87 : .Status.Board_Temp = 23.5 : .Status.Link_State = 5 : .Status.Last_RSSI = 200
            .Status.Current_Link_Partner = {&H42, 0, 0, &H53, 0, 0} : .Status.Num_of_Hops_To_AP = 1 : .Status.RadioModuleRev = "R2"
            .Meas.Chan1_Max = 24.5 : .Meas.Chan1_Min = 19.25 : .Meas.Chan2_Max = 55 : .Meas.Chan2_Min = 40
            Blocks(16) = .Dev : Blocks(17) = .Radio : Blocks(18) = .HW_CH(0) : Blocks(19) = .HW_CH(1) : Blocks(20) = .Switch
            Blocks(21) = .Power : Blocks(22) = .User : Blocks(23) = .HW_CH_CAL(0) : Blocks(24) = .HW_CH_CAL(1) : Blocks(25) = .WiFi : Blocks(26) = .RF
        End With

        fdMaster = posix_openpt(2 Or &H100)                   ' O_RDWR | O_NOCTTY
        Dim termios(255) As Byte
        grantpt(fdMaster) : unlockpt(fdMaster)
        tcgetattr(fdMaster, termios) : cfmakeraw(termios) : tcsetattr(fdMaster, 0, termios)
        Dim strPath As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(fdMaster))
        open(strPath, 2 Or &H100)                             ' kept open, so reads wait when the program closes the port
        Say(strPath)

        If strArgs.Contains("sniffer") Then
            Sniff()
        Else
            Dim t As New Thread(AddressOf DebugText) With {.IsBackground = True}
            t.Start()
            Receive()
        End If
    End Sub

    Private Sub Say(ByVal strLine As String)
        Console.WriteLine(strLine)
        Console.Out.Flush()
    End Sub

    Private Function Clock() As UInt32
        Return CUInt(DateDiff(DateInterval.Second, #1/1/2000#, Date.UtcNow) + intClockOffset)
    End Function

    Private Function CRC(ByVal bytData() As Byte, ByVal intStart As Integer, ByVal intEnd As Integer) As Integer
        Dim c As Integer = &HFFFF
        For i = intStart To intEnd
            c = c Xor (CInt(bytData(i)) << 8)
            For b = 0 To 7
                c = If((c And &H8000) <> 0, (c << 1) Xor &H1021, c << 1) And &HFFFF
            Next
        Next
        Return c
    End Function

    Private Sub Send(ByVal bytes() As Byte)
        SyncLock sendLock
            write(fdMaster, bytes, New IntPtr(bytes.Length))
        End SyncLock
    End Sub

    Private Sub SendFrame(ByVal bytType As Byte, ByVal bytData() As Byte, Optional ByVal bytSeq As Byte = 0, Optional ByVal bytErr As Byte = 0)
        Dim f(11 + bytData.Length) As Byte
        f(0) = 71 : f(1) = 53 : f(2) = bytType : f(3) = bytSeq : f(4) = bytErr
        BitConverter.GetBytes(VPx.Dev.SN).CopyTo(f, 5)
        f(9) = CByte(bytData.Length)
        bytData.CopyTo(f, 10)
        Dim c As Integer = CRC(f, 0, 9 + bytData.Length)
        f(10 + bytData.Length) = CByte(c And 255) : f(11 + bytData.Length) = CByte(c >> 8)
        Send(f)
    End Sub

    Private Sub SendText(ByVal strText As String)
        Send(Text.Encoding.ASCII.GetBytes(strText & vbCr))
    End Sub

    ''' <summary>One line per block: its name and each field's value.</summary>
    Private Function Describe(ByVal block As Object) As String
        Dim s As String = block.GetType.Name.Replace("Block", "").ToUpper
        For Each f In block.GetType.GetFields
            Dim v As Object = f.GetValue(block)
            If TypeOf v Is Array Then v = String.Join(",", CType(v, Array).Cast(Of Object))
            s &= " " & f.Name & "=" & v.ToString
        Next
        Return s
    End Function

    Private Sub Receive()
        Dim buf As New List(Of Byte)
        Dim chunk(4095) As Byte
        Do
            Dim n As Integer = read(fdMaster, chunk, New IntPtr(chunk.Length)).ToInt32
            If n <= 0 Then Thread.Sleep(20) : Continue Do
            buf.AddRange(chunk.Take(n))
            Do While buf.Count > 0
                If intUploadLeft > 0 Then
                    Dim k As Integer = Math.Min(intUploadLeft, buf.Count)
                    upload.AddRange(buf.Take(k)) : buf.RemoveRange(0, k) : intUploadLeft -= k
                    If intUploadLeft = 0 Then UploadDone()
                ElseIf buf(0) = &HFF Then                    ' the reset prefix also ends ASCII mode
                    buf.RemoveAt(0)
                    If blnAscii Then blnAscii = False : Say("ASCII MODE OFF")
                ElseIf blnAscii Then
                    Dim i As Integer = buf.IndexOf(13)
                    If i < 0 Then Exit Do
                    Dim strLine As String = Text.Encoding.ASCII.GetString(buf.Take(i).ToArray).Trim
                    buf.RemoveRange(0, i + 1)
                    Say("ASCII RCV " & strLine)
                    If strLine = "enterserialcmdmode" Then
                        blnAscii = False : Say("ASCII MODE OFF")
                    ElseIf strLine <> "" Then
                        SendText("VPx> " & strLine & " OK")
                    End If
                ElseIf buf.Count >= 2 AndAlso (buf(0) <> 71 Or buf(1) <> 53) Then
                    buf.RemoveAt(0)                           ' CR and text of a wake-up before frames
                ElseIf buf.Count < 10 OrElse buf.Count < 12 + buf(9) Then
                    Exit Do
                Else
                    Dim f() As Byte = buf.Take(12 + buf(9)).ToArray
                    buf.RemoveRange(0, f.Length)
                    Dim n2 As Integer = f(9)
                    If blnMute Then
                        Say("IGNORED " & f(2))
                    ElseIf f(10 + n2) + 256 * f(11 + n2) <> CRC(f, 0, 9 + n2) Then
                        Say("BAD CRC for command " & f(2))
                        SendFrame(f(2), {}, f(3), CUSTOM_ERR_CODE.BAD_CRC)
                    Else
                        Handle(f(2), f(3), f.Skip(10).Take(n2).ToArray)
                    End If
                End If
            Loop
        Loop
    End Sub

    Private Sub Handle(ByVal bytCmd As Byte, ByVal bytSeq As Byte, ByVal bytData() As Byte)
        Select Case bytCmd
            Case 0, 1                                         ' sensor data, once or as a forced radio transmit
                Dim d As New List(Of Byte)
                d.AddRange(BitConverter.GetBytes(Clock)) : d.AddRange(BitConverter.GetBytes(VPx.Dev.User_Config_CRC))
                d.AddRange({3, 0, 1}) : d.AddRange(BitConverter.GetBytes(21.5F))
                d.AddRange({0, 8}) : d.AddRange(BitConverter.GetBytes(45.25F))
                d.AddRange({VPx.Status.Battery, VPx.Status.Last_RSSI})
                Say(If(bytCmd = 0, "SENSOR DATA", "FORCED XMIT"))
                SendFrame(bytCmd, d.ToArray, bytSeq)
            Case 2
                intClockOffset = CLng(BitConverter.ToUInt32(bytData, 0)) - CLng(Clock()) + intClockOffset
                Say("CLOCK " & DateAdd(DateInterval.Second, Clock, #1/1/2000#).ToString("yyyy-MM-dd HH:mm:ss") & " UTC")
                SendFrame(bytCmd, {}, bytSeq)
            Case 16 To 26
                Say("READ " & bytCmd)
                SendFrame(bytCmd, Blocks(bytCmd).Serialize, bytSeq)
            Case &H20 To &H2A
                Dim bytRead As Byte = WriteToRead(bytCmd)
                If Blocks(bytRead).Parse(bytData) <> 0 Then
                    Say("BAD LENGTH for command " & bytCmd)
                    SendFrame(bytCmd, {}, bytSeq, CUSTOM_ERR_CODE.BAD_LENGTH)
                Else
                    Say("STORED " & bytRead & " " & Describe(Blocks(bytRead)))
                    SendFrame(bytRead, Blocks(bytRead).Serialize, bytSeq)
                End If
            Case 48                                           ' file request: size, CRC and, for an image, its name
                intUploadLeft = BitConverter.ToInt32(bytData, 0)
                intUploadCRC = BitConverter.ToUInt16(bytData, 4)
                strUploadName = If(bytData.Length > 6, Text.Encoding.ASCII.GetString(bytData, 6, bytData.Length - 6).TrimEnd(Chr(0)), Nothing)
                upload.Clear()
                Say("FILE REQUEST " & If(strUploadName, "firmware") & " size " & intUploadLeft & " crc " & Hex(intUploadCRC))
                SendFrame(bytCmd, {}, bytSeq)
            Case 64
                Say("RESET")
                Reports()
            Case 68
                Say("SLEEP")
                SendFrame(bytCmd, {}, bytSeq)
            Case 70
                VPx.Status.Debug_Verbosity = bytData
                Say("VERBOSITY " & String.Join(",", bytData))
                SendFrame(bytCmd, {}, bytSeq)
            Case 71
                blnAscii = True
                Say("ASCII MODE ON")
                SendText("VPx ASCII command mode")
            Case &H50
                Say("SET SYS VARS " & String.Join(",", bytData))
                If bytData.Length > 0 AndAlso bytData(0) = 10 Then DebugFrame("RTD: current source enabled")
            Case Else
                Say("COMMAND " & bytCmd)
                SendFrame(bytCmd, {}, bytSeq)
        End Select
    End Sub

    Private Sub UploadDone()
        Dim bytFile() As Byte = upload.ToArray
        Dim blnOK As Boolean = CRC(bytFile, 0, bytFile.Length - 1) = intUploadCRC
        If strUploadName Is Nothing Then
            ' The firmware's revision stands in the image after "FWREV:".
            Dim strImage As String = Text.Encoding.ASCII.GetString(bytFile)
            Dim i As Integer = strImage.IndexOf("FWREV:")
            If blnOK And i >= 0 Then VPx.Dev.FW_Rev = New String(strImage.Substring(i + 6).TakeWhile(Function(c) c > " "c).Take(8).ToArray)
            Say("FIRMWARE " & bytFile.Length & " bytes, CRC " & If(blnOK, "OK", "BAD") & ", revision " & VPx.Dev.FW_Rev)
        Else
            If blnOK Then Images(strUploadName) = bytFile
            Say("IMAGE " & strUploadName & " " & bytFile.Length & " bytes, CRC " & If(blnOK, "OK", "BAD"))
        End If
    End Sub

    ''' <summary>What a VPx sends after a reset: its status, measurements and link table.</summary>
    Private Sub Reports()
        VPx.Meas.Last_XMIT_TIME = Clock() - 60UI : VPx.Meas.Next_XMIT_TIME = Clock() + 240UI : VPx.Meas.Next_MEAS_TIME = Clock() + 60UI
        SendFrame(64, VPx.Status.Serialize)
        Thread.Sleep(50)
        SendFrame(65, VPx.Meas.Serialize)
        Thread.Sleep(50)
        Dim links(63) As Byte
        For i = 0 To 7
            BitConverter.GetBytes(If(i < 2, &H53000042UI + CUInt(i), &HFFFFFFFFUI)).CopyTo(links, i * 8)
            links(i * 8 + 4) = VPx.RF.NetID : links(i * 8 + 5) = CByte(i + 1) : links(i * 8 + 6) = 2 : links(i * 8 + 7) = CByte(8 + i)
        Next
        SendFrame(66, links)
    End Sub

    Private Sub DebugFrame(ByVal strText As String)
        SendFrame(69, Text.Encoding.ASCII.GetBytes(strText))
    End Sub

    ''' <summary>
    ''' While a verbosity level is on, the debug text of a wake-up cycle, one line a second: module
    ''' 0 (DAQ) and module 1 (radio) lines, level 1 (Info) lines at any level, the rest at 3.
    ''' </summary>
    Private Sub DebugText()
        Do
            Thread.Sleep(1000)
            If blnAscii Or intUploadLeft > 0 Then Continue Do
            Dim t As UInt32 = Clock()
            Dim steps() As Tuple(Of Integer, Integer, String) = {
                Tuple.Create(0, 1, "PWR: transmitRateCounter Expired timeStamp = " & t & " sample"),
                Tuple.Create(0, 3, "DAQ_DAT: Tx to AP 53000042 seq 7 len 21 cfg 1A2B at " & Hex(t) & " mask 03 st 00 41AC0000 st t08 42350000"),
                Tuple.Create(1, 1, "RFWIFI: ACK_STD: from 53000042 rssi 200 at " & Hex(t) & " ok"),
                Tuple.Create(1, 3, "RF900: Synced to AP time now " & t & " hop 1"),
                Tuple.Create(0, 3, "PWR: Wake up TimeStamp = " & t),
                Tuple.Create(0, 1, "PWR: Hibernate")}
            Dim s = steps(intDebugStep Mod steps.Length)
            intDebugStep += 1
            If VPx.Status.Debug_Verbosity(s.Item1) >= s.Item2 Then DebugFrame(s.Item3)
        Loop
    End Sub

    ''' <summary>Radio beacons of two APs, a record that is no beacon, and a beacon with a bad CRC.</summary>
    Private Sub Sniff()
        Dim n As Integer = 0
        Do
            Thread.Sleep(500)
            n += 1
            If n Mod 5 = 0 Then
                Send({6, 1, 2, 3, 4, 5})
                Continue Do
            End If
            Dim r(27) As Byte
            r(0) = 28 : r(1) = &HAD
            BitConverter.GetBytes(&H53000042UI + CUInt(n Mod 2)).CopyTo(r, 2)
            r(10) = 6 : r(11) = 200 : r(12) = 71 : r(13) = 53 : r(14) = 17
            BitConverter.GetBytes(Clock()).CopyTo(r, 21)
            r(25) = CByte(n Mod 256)
            Dim c As Integer = CRC(r, 12, 25) Xor If(n Mod 7 = 0, &HFFFF, 0)
            r(26) = CByte(c And 255) : r(27) = CByte(c >> 8)
            Send(r)
            Say("BEACON " & n & If(n Mod 7 = 0, " bad CRC", ""))
        Loop
    End Sub
End Module
