''' <summary>
''' Shared helpers of the program: the serial link to the VPx (SerialStream), the firmware/image
''' file being uploaded, the sensor data record, the data type table, the CRC and the pauses.
''' </summary>
Module UtilitiesGALSALIX

    Public SerialStream As New G5SerialStream
    Public dblLastG5CommTime As Double
    Public intRcvBuffStartPtr As Integer
    Public intRcvBuffEndPtr As Integer

    '--- The firmware or image file imported by FileImport and sent by FileUpload
    Public BinaryFile() As Byte = {}
    Public BinaryFileName As String = ""
    Public BinaryFileSize As Integer
    Public BinaryFileCRC As UInt16
    Public BinaryFileCRCstr As String = ""

    Public Structure SensorData_Def
        Dim TimeStamp As UInt32
        Dim CFG_CRC As UInt16
        Dim CHAN_MASK As Byte
        Dim CHAN_1_Status As Byte
        Dim CHAN_1_Type As Byte
        Dim CHAN_1_Value As Single
        Dim CHAN_2_Status As Byte
        Dim CHAN_2_Type As Byte
        Dim CHAN_2_Value As Single
        Dim BAT_STATUS As Byte
        Dim RSSI As Integer
    End Structure
    Public SensorData As SensorData_Def

    Public Structure DataType_Def
        Dim DataType As Integer
        Dim UnitIDX As Integer
        Dim UnitText As String
    End Structure
    ''' <summary>Sorted by DataType, as GetDT_IDX expects. Entry 0 is what an unknown type shows.</summary>
    Public DataType() As DataType_Def

    Public Enum CUSTOM_ERR_CODE
        SUCCESS = 0
        UNKNOWN_COMMAND = 1
        BAD_DATA = 2
        BAD_CRC = 4
        BAD_LENGTH = 5
        BAD_HEADER = 6
    End Enum

    ''' <summary>
    ''' Channel data types, in the order of the Input Type lists of the HW Config tab.
    ''' </summary>
    Public Sub InitDataType()
        Dim strUnits() As String = {"Not Used", "Deg C", "Volts", "Volts", "Volts", "mA", "mA", "Deg C", "% RH", "Pa", "Deg C"}
        ReDim DataType(strUnits.Length - 1)
        For i = 0 To strUnits.Length - 1
            DataType(i).DataType = i
            DataType(i).UnitIDX = 1
            DataType(i).UnitText = strUnits(i)
        Next
    End Sub

    ''' <summary>
    ''' Codes 0-19 are link and frame errors; 20 and up are channel status bytes offset by 20.
    ''' </summary>
    Public Function ErrCodeDescription(ByVal intCode As Integer) As String
        Select Case intCode
            Case CUSTOM_ERR_CODE.SUCCESS : Return "Success"
            Case CUSTOM_ERR_CODE.UNKNOWN_COMMAND : Return "Unknown Command"
            Case CUSTOM_ERR_CODE.BAD_DATA : Return "Bad Data"
            Case CUSTOM_ERR_CODE.BAD_CRC : Return "Bad Checksum"
            Case CUSTOM_ERR_CODE.BAD_LENGTH : Return "Bad Length"
            Case CUSTOM_ERR_CODE.BAD_HEADER : Return "Bad Header"
            Case 20 : Return "OK"
            Case Is > 20 : Return "Channel Error " & (intCode - 20).ToString
            Case Else : Return "Error " & intCode.ToString
        End Select
    End Function

    Public Function CmdDescription(ByVal intCmd As Integer) As String
        Return CType(intCmd, G5SerialStream.Commands).ToString
    End Function

    ''' <summary>CRC-16/CCITT (polynomial 0x1021, start 0xFFFF) over bytes intStart to intEnd.</summary>
    Public Function CalcCRCforByteArray(ByVal intStart As Integer, ByVal intEnd As Integer, ByVal bytData() As Byte) As UInt16
        Dim crc As Integer = &HFFFF
        For i = intStart To intEnd
            crc = crc Xor (CInt(bytData(i)) << 8)
            For b = 0 To 7
                If (crc And &H8000) <> 0 Then crc = ((crc << 1) Xor &H1021) And &HFFFF Else crc = (crc << 1) And &HFFFF
            Next
        Next
        Return CUShort(crc)
    End Function

    Public Function CalcCRCforString(ByVal strData As String) As String
        Dim bytData() As Byte = System.Text.Encoding.ASCII.GetBytes(strData)
        Return Format(CalcCRCforByteArray(0, bytData.Length - 1, bytData), "X4")
    End Function

    ''' <summary>Waits dblSeconds while the form keeps handling its events.</summary>
    Public Sub Pauser(ByVal dblSeconds As Double)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.Elapsed.TotalSeconds < dblSeconds
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    Public Sub Sleep(ByVal intMilliseconds As Integer)
        Threading.Thread.Sleep(intMilliseconds)
    End Sub

    ''' <summary>
    ''' One G5 frame: 'G', '5', command, sequence number, error byte, 4-byte ID, data length N,
    ''' N data bytes, then the CRC of bytes 0 to 9+N, low byte first.
    ''' </summary>
    Public Class G5SerialStream
        Public Enum Commands As Byte
            GET_STATUS_CMD = 0
            GET_STATUS_CMD_APP = 1
            SET_SYSTICK_CMD = 2
            SET_INIT_SYSTICK_CMD = 3
            SET_TIMEZONE_CMD = 4
            VPX_LOCATE_CMD = 5
            ERASE_DATA_CMD = 6
            ATTACH_VPX_CMD = 7
            REMOVE_VPX_CMD = 8
            ERASE_LOG_DATA_CMD = 9
            CLEAR_DATA_CMD = 10
            REQUEST_CAL = 11
            SET_CAL = 12
            DEV_CMD = 16
            RADIO_CMD = 17
            HW_CH_CMD1 = 18
            HW_CH_CMD2 = 19
            SWITCH_CMD = 20
            POWER_CMD = 21
            USER_CMD = 22
            HW_CH_CAL_CMD1 = 23
            HW_CH_CAL_CMD2 = 24
            WIFI_CMD = 25
            RF_CMD = 26
            CONFIG_HW_CH1 = &H29
            CONFIG_HW_CH2 = &H2A
            FILE_REQUEST = 48
            UDP_PORT_CMD = 50
            SSID_CMD = 51
            WPAx_CMD = 52
            ADHOC_CMD = 53
            ENCPASS_CMD = 54
            DHCP_CMD = 55
            WIFI_JOIN_TEST = 56
            ERASE_WIFI_PROFILES = 57
            MAX_NO_DATA_CMD = 58
            DISPLPATE_CMD = 59
            IO_PARAM_CMD = 60
            LID_TEST_CMD = 61
            VPx_IDENT = 64
            VPX_MEAS = 65
            VPx_ERASE_DATA = 66
            VPx_FORCE_SLEEP = 68
            DAQ_REC_CMD = 69
            DEBUG_VERBOSE_LVL = 70
            None = 255
        End Enum

        ''' <summary>The command sent and not yet answered; None once its reply was processed.</summary>
        Public Command As Commands = Commands.None
        Public Data() As Byte = {}
        Public DataLength As Integer
        Public SeqNum As Byte
        Public TX_Buffer() As Byte = {}
        Public RCV_Buffer(4096) As Byte
        Public RCV_PacketBytes() As Byte = {}

        Public Sub Initialize()
            Command = Commands.None
            Data = {}
            DataLength = 0
            SeqNum = 0
            ReDim RCV_Buffer(4096)
            RCV_PacketBytes = {}
        End Sub

        ''' <summary>
        ''' Builds the frame of Command and the first DataLength bytes of Data. "Fixed Seq. Num."
        ''' keeps the sequence number, "Garbage Comm Test" spoils the checksum.
        ''' </summary>
        Public Sub Serialize()
            If Not frmServer.chkFixedSeqNum.Checked Then SeqNum = CByte((SeqNum + 1) And 255)
            ReDim TX_Buffer(11 + DataLength)
            TX_Buffer(0) = 71
            TX_Buffer(1) = 53
            TX_Buffer(2) = Command
            TX_Buffer(3) = SeqNum
            TX_Buffer(9) = CByte(DataLength)
            Array.Copy(Data, 0, TX_Buffer, 10, DataLength)
            Dim crc As UInt16 = CalcCRCforByteArray(0, 9 + DataLength, TX_Buffer)
            If frmServer.chkForceBadComm.Checked Then crc = crc Xor &HFFFFUS
            TX_Buffer(10 + DataLength) = CByte(crc And 255)
            TX_Buffer(11 + DataLength) = CByte(crc >> 8)
        End Sub

        Public Sub Transmit()
            If frmServer.SerialPort.IsOpen Then frmServer.SerialPort.Write(TX_Buffer, 0, TX_Buffer.Length)
        End Sub

        ''' <summary>
        ''' 0 for a whole frame with a good checksum at the start of bytMsg; bytes after the frame
        ''' are ignored.
        ''' </summary>
        Public Function ValidateMsg(ByVal bytMsg() As Byte) As Integer
            If bytMsg.Length < 12 Then Return CUSTOM_ERR_CODE.BAD_LENGTH
            If bytMsg(0) <> 71 Or bytMsg(1) <> 53 Then Return CUSTOM_ERR_CODE.BAD_HEADER
            Dim intLen As Integer = bytMsg(9)
            If 12 + intLen > bytMsg.Length Then Return CUSTOM_ERR_CODE.BAD_LENGTH
            If bytMsg(10 + intLen) + 256 * bytMsg(11 + intLen) <> CalcCRCforByteArray(0, 9 + intLen, bytMsg) Then Return CUSTOM_ERR_CODE.BAD_CRC
            Return CUSTOM_ERR_CODE.SUCCESS
        End Function

        ''' <summary>Copies the intLen data bytes of a frame into Data; none if blnValidate and the frame is bad.</summary>
        Public Sub PopulateData(ByVal intLen As Integer, ByVal bytMsg() As Byte, Optional ByVal blnValidate As Boolean = False)
            If blnValidate AndAlso ValidateMsg(bytMsg) <> CUSTOM_ERR_CODE.SUCCESS Then intLen = 0
            Data = New Byte(intLen - 1) {}
            Array.Copy(bytMsg, 10, Data, 0, intLen)
        End Sub
    End Class

End Module
