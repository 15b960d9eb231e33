''' <summary>
''' The VPx device model: the configuration blocks read from and written to the sensor, and the
''' status and measurement reports it sends.
''' </summary>
Module ViewPoint_Class_VB

    ''' <summary>
    ''' The one device model for the whole program: GridToUSER and the other grid readers write its
    ''' fields, and each Apply routine sends one of its blocks by serializing it into
    ''' SerialStream.Data.
    ''' </summary>
    Public VPx As New VPxDevice

    ''' <summary>Rows of the radio grid, as InitGrids labels them.</summary>
    Public Enum eRadioCfgRow
        SSID = 5
        PASSPHRASE = 6
        SERVER_ADDRESS = 7
        PORT = 8
        SUBNET_MASK = 9
        GATEWAY_IPADDR = 10
        STATIC_IPADDR = 11
        IPADDR_MODE = 12
        ''' <summary>
        ''' The values 5, 6 and 9 appear twice, so each of those grid rows has a WiFi name and an RF
        ''' name; CalcHash reads rows 5 and 6 through SSID and PASSPHRASE.
        ''' </summary>
        NETWORK_ID = 5
        HOP_INDEX = 6
        PREFERRED_AP = 9
    End Enum

    Public Enum eIpAddressMode As Byte
        DHCP_STATIC = 0
        DHCP_LIVE = 1
        DHCP_Cache = 3
    End Enum

    Public Class VPxDevice
        ''' <summary>Radio type codes: 0 none, 1 868 MHz, 2 900 MHz, 3 WiFi.</summary>
        Public Enum eRadioType As Byte
            None = 0
            e868 = 1
            e900 = 2
            ''' <summary>
            ''' Apply_WiFI_900_Config sends the WiFi block, command &amp;H27, only for this value;
            ''' every other Type, None included, sends the RF block with &amp;H28.
            ''' </summary>
            WiFi = 3
        End Enum

        ''' <summary>
        ''' Initialize assigns new objects to these fields, so a reference to a block taken before
        ''' that call keeps the old object.
        ''' </summary>
        Public Dev As DevBlock
        Public Radio As RadioBlock
        Public RF As RFBlock
        Public WiFi As WiFiBlock
        ''' <summary>
        ''' Two elements each, index 0 for channel 1; ApplyHW sends HW_CH(0) with &amp;H22 and then
        ''' HW_CH(1) with &amp;H23.
        ''' </summary>
        Public HW_CH(1) As HWChannelBlock
        Public HW_CH_CAL(1) As HWCalBlock
        Public Switch As SwitchBlock
        Public Power As PowerBlock
        Public User As UserBlock
        Public Status As StatusBlock
        Public Meas As MeasBlock

        Public Sub New()
            ' Every block field is filled here, so no field of a new VPxDevice is Nothing.
            Initialize()
        End Sub

        Public Sub Initialize()
            ' New blocks start with numbers at zero, strings at "" and arrays of their declared
            ' size filled with zeros.
            Dev = New DevBlock : Radio = New RadioBlock : RF = New RFBlock : WiFi = New WiFiBlock
            For i = 0 To 1
                HW_CH(i) = New HWChannelBlock : HW_CH_CAL(i) = New HWCalBlock
            Next
            Switch = New SwitchBlock : Power = New PowerBlock : User = New UserBlock
            Status = New StatusBlock : Meas = New MeasBlock
        End Sub
    End Class

    ''' <summary>
    ''' A block of the device, little-endian on the wire. Layout lists the fields in wire order and
    ''' serves both Parse and Serialize. Parse returns 0 when the block has the expected size.
    ''' </summary>
    Public MustInherit Class VPxBlock
        ''' <summary>
        ''' Only one of these is set while Layout runs, and that one decides whether each Fld reads
        ''' or writes; both are Nothing between calls.
        ''' </summary>
        Private rd As IO.BinaryReader
        Private wr As IO.BinaryWriter

        ''' <summary>
        ''' Must call Fld once per field in wire order; the same list drives both directions, so a
        ''' field added here changes Parse and Serialize together.
        ''' </summary>
        Protected MustOverride Sub Layout()

        Public Function Parse(ByVal bytData() As Byte) As Integer
            ' The expected size comes from serializing the current values, e.g. DevBlock is
            ' 8+4+2+2+1+1+2+1 = 21 bytes. A null or wrong-sized array returns BAD_LENGTH (5) and
            ' leaves every field unchanged. Serialize runs before rd is set, so it still writes.
            If bytData Is Nothing OrElse bytData.Length <> Serialize().Length Then Return CUSTOM_ERR_CODE.BAD_LENGTH
            rd = New IO.BinaryReader(New IO.MemoryStream(bytData))
            Layout()
            rd = Nothing
            Return CUSTOM_ERR_CODE.SUCCESS
        End Function

        ''' <summary>
        ''' Returns a new array on each call; the sizes of the block's arrays and string widths set
        ''' its length.
        ''' </summary>
        Public Function Serialize() As Byte()
            Dim ms As New IO.MemoryStream
            wr = New IO.BinaryWriter(ms)
            Layout()
            wr = Nothing
            Return ms.ToArray
        End Function

        Protected Sub Fld(ByRef v As Byte)
            ' Parsing assigns the value read through ByRef; serializing writes the current value,
            ' little-endian.
            If rd IsNot Nothing Then v = rd.ReadByte Else wr.Write(v)
        End Sub
        Protected Sub Fld(ByRef v As Short)
            If rd IsNot Nothing Then v = rd.ReadInt16 Else wr.Write(v)
        End Sub
        Protected Sub Fld(ByRef v As UInt16)
            If rd IsNot Nothing Then v = rd.ReadUInt16 Else wr.Write(v)
        End Sub
        Protected Sub Fld(ByRef v As UInt32)
            If rd IsNot Nothing Then v = rd.ReadUInt32 Else wr.Write(v)
        End Sub
        Protected Sub Fld(ByRef v As Single)
            If rd IsNot Nothing Then v = rd.ReadSingle Else wr.Write(v)
        End Sub
        Protected Sub Fld(ByVal v() As Byte)
            ' The existing array's length sets how many bytes are read, and they fill it in place;
            ' the length test in Parse ensures enough bytes remain.
            If rd IsNot Nothing Then rd.Read(v, 0, v.Length) Else wr.Write(v)
        End Sub
        Protected Sub Fld(ByVal v() As Single)
            ' Four bytes per element, e.g. k(5) of HWChannelBlock is 6 values, 24 bytes.
            For i = 0 To v.Length - 1
                Fld(v(i))
            Next
        End Sub
        ''' <summary>Text in a fixed number of bytes, padded with zeros.</summary>
        Protected Sub Fld(ByRef v As String, ByVal intLen As Integer)
            ' The zero-filled buffer supplies the padding: "AB" in 8 bytes is 41 42 and six zeros.
            ' Text of exactly intLen characters has no trailing zero.
            Dim b(intLen - 1) As Byte
            If rd IsNot Nothing Then
                rd.Read(b, 0, intLen)
                ' Only trailing zeros are removed, so a zero inside the field cuts nothing.
                v = System.Text.Encoding.ASCII.GetString(b).TrimEnd(Chr(0))
            Else
                ' Nothing is written as all zeros; longer text is cut to intLen characters.
                Dim t As String = If(v, "")
                If t.Length > intLen Then t = t.Substring(0, intLen)
                System.Text.Encoding.ASCII.GetBytes(t, 0, t.Length, b, 0)
                wr.Write(b)
            End If
        End Sub
    End Class

    Public Class DevBlock
        Inherits VPxBlock
        Public FW_Rev As String = ""
        Public SN As UInt32
        Public Fast_Rate As UInt16
        Public DAQ_SAmple_Rate As UInt16
        Public LCD_Presence As Byte
        Public Localization As Byte
        ''' <summary>
        ''' GridToUSER sets this to the CRC of the serialized UserBlock.
        ''' </summary>
        Public User_Config_CRC As UInt16
        Public TBD As Byte
        Protected Overrides Sub Layout()
            Fld(FW_Rev, 8) : Fld(SN) : Fld(Fast_Rate) : Fld(DAQ_SAmple_Rate) : Fld(LCD_Presence) : Fld(Localization) : Fld(User_Config_CRC) : Fld(TBD)
        End Sub
    End Class

    Public Class RadioBlock
        Inherits VPxBlock
        Public Type As Byte
        Public Max_Num_Forward_Attempts As Byte
        Public DC_Radio_Timeout As UInt16
        Public BAT_Radio_Timeout As UInt16
        Public Comm_Mode As Byte
        Public TBD As Byte
        Protected Overrides Sub Layout()
            Fld(Type) : Fld(Max_Num_Forward_Attempts) : Fld(DC_Radio_Timeout) : Fld(BAT_Radio_Timeout) : Fld(Comm_Mode) : Fld(TBD)
        End Sub
    End Class

    Public Class RFBlock
        Inherits VPxBlock
        ''' <summary>
        ''' Apply_WiFI_900_Config asks for confirmation before sending when this is &amp;HFF.
        ''' </summary>
        Public NetID As Byte
        Public Hop_IDX As Byte
        Public Max_Hop_Count As Byte
        Public Transmit_Power As Byte
        Public Preferred_Partner As UInt32
        Public FCC_TestMode As Byte
        Public FCC_TestChannel As Byte
        Protected Overrides Sub Layout()
            Fld(NetID) : Fld(Hop_IDX) : Fld(Max_Hop_Count) : Fld(Transmit_Power) : Fld(Preferred_Partner) : Fld(FCC_TestMode) : Fld(FCC_TestChannel)
        End Sub
    End Class

    ''' <summary>Addresses hold their last number first: 192.168.1.10 is {10, 1, 168, 192}.</summary>
    Public Class WiFiBlock
        Inherits VPxBlock
        Public SSID As String = ""
        ''' <summary>
        ''' Sixty-four bytes wide, so the 64 hex digits of a CalcHash key fill it with no trailing
        ''' zero.
        ''' </summary>
        Public PassPhrase As String = ""
        Public Host_IP_Addr(3) As Byte
        Public Host_Port As UInt16
        Public Subnet_Mask(3) As Byte
        Public Gateway_IP(3) As Byte
        Public Local_IP(3) As Byte
        Public DHCP_Mode As Byte
        Public DHCP_Wait_Timeout As UInt16
        Public JOIN_Timeout As UInt16
        Protected Overrides Sub Layout()
            ' Wire size 32+64+4+2+4+4+4+1+2+2 = 119 bytes.
            Fld(SSID, 32) : Fld(PassPhrase, 64) : Fld(Host_IP_Addr) : Fld(Host_Port) : Fld(Subnet_Mask) : Fld(Gateway_IP) : Fld(Local_IP)
            Fld(DHCP_Mode) : Fld(DHCP_Wait_Timeout) : Fld(JOIN_Timeout)
        End Sub
    End Class

    Public Class HWChannelBlock
        Inherits VPxBlock
        ''' <summary>
        ''' Wire size 2+2+2+4+24 = 34 bytes.
        ''' </summary>
        Public Data_Type As Short
        Public Meas_Type As Short
        Public Display_Digits As Short
        Public RTD_Source_Amps As Single
        Public k(5) As Single
        Protected Overrides Sub Layout()
            Fld(Data_Type) : Fld(Meas_Type) : Fld(Display_Digits) : Fld(RTD_Source_Amps) : Fld(k)
        End Sub
    End Class

    Public Class HWCalBlock
        Inherits VPxBlock
        ''' <summary>
        ''' Twelve Single values, 48 bytes.
        ''' </summary>
        Public k(11) As Single
        Protected Overrides Sub Layout()
            Fld(k)
        End Sub
    End Class

    Public Class SwitchBlock
        Inherits VPxBlock
        ''' <summary>
        ''' Set from cmbSwitchType.SelectedIndex, so it is -1 when nothing is selected. The block is
        ''' 6 bytes.
        ''' </summary>
        Public Type As Short
        Public Alarm_Enabled As Byte
        Public Alarm_On_State As Byte
        Public Alarm_Delay As UInt16
        Protected Overrides Sub Layout()
            Fld(Type) : Fld(Alarm_Enabled) : Fld(Alarm_On_State) : Fld(Alarm_Delay)
        End Sub
    End Class

    Public Class PowerBlock
        Inherits VPxBlock
        Public Sleep_Delay As UInt16
        Public I2C_Warm_Up As UInt16
        ''' <summary>
        ''' Holds the DateToG5Time value of the date entered in GridToSWITCHnPOWER.
        ''' </summary>
        Public Factory_Cal_Date As UInt32
        Public First_Power_Up As Byte
        Public Local_Alert_Supress As Byte
        Protected Overrides Sub Layout()
            Fld(Sleep_Delay) : Fld(I2C_Warm_Up) : Fld(Factory_Cal_Date) : Fld(First_Power_Up) : Fld(Local_Alert_Supress)
        End Sub
    End Class

    Public Class UserBlock
        Inherits VPxBlock
        ''' <summary>
        ''' Index 0 is channel 1; the wire groups by field, both slopes, then both offsets and so
        ''' on.
        ''' </summary>
        Public User_Slope(1) As Single
        Public User_Offset(1) As Single
        Public Alarm_High(1) As Single
        Public Alarm_Low(1) As Single
        Public Audible_Delay(1) As Single
        Public UoM(1) As Byte
        Public Standard_Xmit_Interval As UInt32
        Public Alarm_Xmit_Interval As UInt32
        Public Alarm_Alert_Supressed As Byte
        Protected Overrides Sub Layout()
            ' Wire size 5×8 + 2 + 4 + 4 + 1 = 51 bytes, the bytes GridToUSER takes its CRC over.
            Fld(User_Slope) : Fld(User_Offset) : Fld(Alarm_High) : Fld(Alarm_Low) : Fld(Audible_Delay) : Fld(UoM)
            Fld(Standard_Xmit_Interval) : Fld(Alarm_Xmit_Interval) : Fld(Alarm_Alert_Supressed)
        End Sub
    End Class

    ''' <summary>The status report (VPx_IDENT). Debug_Verbosity holds 255 in unused slots.</summary>
    Public Class StatusBlock
        Inherits VPxBlock
        Public Battery As Byte
        Public Board_Temp As Single
        Public Xmits_Since_BAT_Install As UInt32
        Public Link_State As Byte
        Public BrokenLink_Type As Byte
        Public Last_RSSI As Byte
        Public Current_Link_Partner(5) As Byte
        Public Num_of_Hops_To_AP As Byte
        Public WiFi_DHCP_Lease_Time As UInt32
        Public WiFi_Local_Port As UInt16
        Public WiFi_MAC_ADDR(5) As Byte
        Public Num_of_WiFi_Authntication_error As UInt16
        Public Num_of_Link_Lost As UInt16
        Public Num_of_NACKs As UInt16
        Public Num_of_Retries As UInt16
        Public Logged_Data_Count As UInt16
        Public Num_of_WiFi_WatchDog_error As UInt16
        Public Num_of_WiFi_JoinTimout_error As UInt16
        Public Num_of_WiFi_Connect_error As UInt16
        Public Num_of_FLASH_Writes As UInt32
        Public Num_of_EEPROM_Writes As UInt32
        ''' <summary>
        ''' Eleven bytes, indexes 0 to 10.
        ''' </summary>
        Public Debug_Verbosity(10) As Byte
        Public RadioModuleRev As String = ""
        Protected Overrides Sub Layout()
            Fld(Battery) : Fld(Board_Temp) : Fld(Xmits_Since_BAT_Install) : Fld(Link_State) : Fld(BrokenLink_Type) : Fld(Last_RSSI)
            Fld(Current_Link_Partner) : Fld(Num_of_Hops_To_AP) : Fld(WiFi_DHCP_Lease_Time) : Fld(WiFi_Local_Port) : Fld(WiFi_MAC_ADDR)
            Fld(Num_of_WiFi_Authntication_error) : Fld(Num_of_Link_Lost) : Fld(Num_of_NACKs) : Fld(Num_of_Retries) : Fld(Logged_Data_Count)
            Fld(Num_of_WiFi_WatchDog_error) : Fld(Num_of_WiFi_JoinTimout_error) : Fld(Num_of_WiFi_Connect_error)
            ' Wire size works out to 74 bytes, so Parse accepts only a report of exactly that
            ' length.
            Fld(Num_of_FLASH_Writes) : Fld(Num_of_EEPROM_Writes) : Fld(Debug_Verbosity) : Fld(RadioModuleRev, 8)
        End Sub
    End Class

    ''' <summary>The measurement report (VPX_MEAS); times are G5 times.</summary>
    Public Class MeasBlock
        Inherits VPxBlock
        Public Chan1_Max As Single
        Public Chan1_Min As Single
        Public Chan2_Max As Single
        Public Chan2_Min As Single
        Public FastMode_Counter As UInt16
        Public Last_XMIT_TIME As UInt32
        Public Next_XMIT_TIME As UInt32
        Public Next_MEAS_TIME As UInt32
        Protected Overrides Sub Layout()
            ' Wire size 4×4 + 2 + 3×4 = 30 bytes.
            Fld(Chan1_Max) : Fld(Chan1_Min) : Fld(Chan2_Max) : Fld(Chan2_Min) : Fld(FastMode_Counter) : Fld(Last_XMIT_TIME) : Fld(Next_XMIT_TIME) : Fld(Next_MEAS_TIME)
        End Sub
    End Class

End Module
