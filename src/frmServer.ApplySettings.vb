Option Explicit On

Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Security.Cryptography
Imports System.Math

Partial Public Class frmServer
  Inherits System.Windows.Forms.Form

#Region "PARSE VPx Item DISPLAY GRIDS to DataTypes in MEMORY"
  ' These just take the values in the grids and put them into the VPx variables.

  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  ' THESE ARE THE CORRESPONDING PARSING ROUTINES FROM DATA GRID AVAIABLE IN CONNECTED TO GRID
  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
  Private Sub GridToUSER()
    VPx.User.User_Slope(0) = dgv_User_CH1(0, 0).Value                        ' User Slope CH1
    VPx.User.User_Offset(0) = dgv_User_CH1(0, 1).Value                       ' User Offset CH1
    ' Grid row 3 is the low threshold and row 2 is the high one.
    VPx.User.Alarm_Low(0) = dgv_User_CH1(0, 3).Value                         ' Low Alarm Threshold CH1
    VPx.User.Alarm_High(0) = dgv_User_CH1(0, 2).Value                        ' High Alarm Threshold CH1
    VPx.User.Audible_Delay(0) = dgv_User_CH1(0, 4).Value                     ' Audible Alarm Delay CH1
    ' Combo index 0 maps to 1. With no selection (-1), the value is 0.
    VPx.User.UoM(0) = cmbUoM_1.SelectedIndex + 1                             ' Default Alarm Unit of Measure CH1

    VPx.User.User_Slope(1) = dgv_User_CH2(0, 0).Value                        ' User Slope CH2
    VPx.User.User_Offset(1) = dgv_User_CH2(0, 1).Value                       ' User Offset CH2
    VPx.User.Alarm_Low(1) = dgv_User_CH2(0, 3).Value                         ' Low Alarm Threshold CH2
    VPx.User.Alarm_High(1) = dgv_User_CH2(0, 2).Value                        ' High Alarm Threshold CH2
    VPx.User.Audible_Delay(1) = dgv_User_CH2(0, 4).Value                     ' Audible Alarm Delay CH2
    VPx.User.UoM(1) = cmbUoM_2.SelectedIndex + 1                             ' Default Alarm Unit of Measure CH2

    ' Val returns 0 for blank or non-numeric text and reads a leading number ("30s" gives 30). A
    ' blank field therefore triggers the under-10 warning in ApplyUSER.
    VPx.User.Standard_Xmit_Interval = Val(txtUserSTD_XMIT.Text)              ' Comms standard Transmit Interval
    VPx.User.Alarm_Xmit_Interval = Val(txtUserALARM_XMIT.Text)               ' Comms Fast Alarm Transmit Interval

    ' If no button is checked, the previous value stays. When more than one is checked, the later
    ' test wins.
    If rbUserAlarmSuppressNone.Checked = True Then
      VPx.User.Alarm_Alert_Supressed = &H0                                   ' None suppressed
    End If
    If rbUserAlarmSuppressAudibleOnly.Checked = True Then
      VPx.User.Alarm_Alert_Supressed = &H1                                   ' Audible Suppressed
    End If
    If rbUserAlarmSuppressAudibleAndLED.Checked = True Then
      VPx.User.Alarm_Alert_Supressed = &H2                                   ' Both alerts suppressed
    End If


    'udpate the device configuration user_config_crc from the new code.
    'just reloaded the data into the device config from the screen.  Now the CRC check corrupt function will work
    Dim uservalues() As Byte = VPx.User.Serialize                              ' Serialize the object into local byte array
    ' Computed last, after every User field is set, so the CRC matches the bytes ApplyUSER
    ' serializes and sends. Set any new field above this line.
    Dim crc As UInt16 = CalcCRCforByteArray(0, uservalues.Length - 1, uservalues) ' Calculate CRC of Object
    ' Stored in the device settings, which ApplyUSER does not send.
    VPx.Dev.User_Config_CRC = crc                                              ' Put CRC into VPx memory
    ' Four uppercase hex digits with zero padding, e.g. 255 shows as "00FF".
    dgv_DEV_CFG.Item(0, 6).Value = Format(crc, "X4")                           ' Put CRC into Device Grid

  End Sub
  Private Sub GridToSWITCHnPOWER()
    VPx.Switch.Type = cmbSwitchType.SelectedIndex                            '  Sourcing or Sinking input type

    If chkSwitchAlarmEnabled.Checked = True Then
      VPx.Switch.Alarm_Enabled = &H1                                            ' Alarm feature Enable 
    Else
      VPx.Switch.Alarm_Enabled = &H0                                           ' Alarm feature Disable
    End If
    If rbSwitchAlarmClosed.Checked = True Then
      VPx.Switch.Alarm_On_State = &H1                                            ' ALARM State when input is closed Otherwise "0" (open when closed)
    Else
      VPx.Switch.Alarm_On_State = &H0                                            ' ALARM State when input is open Otherwise "0" (closed when open)
    End If
    VPx.Switch.Alarm_Delay = CInteger(txtSwitchAlarmDelay.Text) ' VPx.Switch.Alarm Delay 
    VPx.Power.Sleep_Delay = Val(txtPowerSleepDelay.Text)                    ' Sleep Delay 
    VPx.Power.I2C_Warm_Up = Val(txtPowerI2CWarmUp.Text)                     ' I2C warm up time
    ' CDate throws on text it cannot parse as a date.
    VPx.Power.Factory_Cal_Date = DateToG5Time(CDate(txtFactoryCalDate.Text)) ' Factory Calibration date
    If chkPowerFirstTimeFlag.Checked = True Then
      VPx.Power.First_Power_Up = &H1
    Else
      VPx.Power.First_Power_Up = &H0
    End If

    If rbLocalAlertSupressNone.Checked = True Then                        ' suppress local alarm notification
                                                                          ' installation switch does NOT operate local alarm notification relay.
      VPx.Power.Local_Alert_Supress = &H0
    ElseIf rbLocalAlertSupressAudible.Checked = True Then
      VPx.Power.Local_Alert_Supress = &H1
    Else
      VPx.Power.Local_Alert_Supress = &H2
    End If

  End Sub

#End Region

#Region " PROG // APPLY VPx Settings "
  '
  '''''''''''''''''''''''''''''''''''''''''''
  ' Next Section has Sub (Routines) for sending Data down to VPx
  ''''''''''''''''''''''''''''''''''''''''''
  ' PROG // APPLY - GENERAL Settings
  Private Sub butApplyGENERAL_Click(sender As Object, e As EventArgs) Handles butApplyGENERAL.Click
    ApplyGENERAL()
  End Sub

  Private Function ApplyGENERAL() As Boolean
    Dim APPLIED As Boolean = False
    GridToDEV()
    SerialStream.Data = VPx.Dev.Serialize
    SerialStream.Command = &H20
    SerialStream.DataLength = SerialStream.Data.Count
    ' The frame is built once. Each retry resends the same bytes, so DataLength must be set from
    ' Data before Serialize.
    SerialStream.Serialize()
    Dim ACK_OK As Boolean = False
    ' Two transmissions at most, with a pause after each failed one.
    For i = 0 To 1
      SerialStream.Transmit()
      ACK_OK = WaitForACK(2)
      If ACK_OK Then
        Exit For
      End If
      Pauser(1.1)
    Next

    If ACK_OK = False Then
      MsgBox("VPx did not respond to Apply Device Configuration command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    Else
      APPLIED = True
    End If
    Return APPLIED
  End Function

  ' PROG // APPLY - RADIO Settings
  Private Sub butApplyRADIO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplyRADIO.Click
    ApplyRADIO()                                                            ' Send the command to VPx Unit
  End Sub

  Private Function ApplyRADIO() As Boolean
    Dim APPLIED As Boolean = False
    GridToRADIO()                                                           ' Read the screen and set local Memory       
    SerialStream.Data = VPx.Radio.Serialize
    SerialStream.Command = &H21
    SerialStream.DataLength = SerialStream.Data.Count
    SerialStream.Serialize()                                                'build command frame (not transmitted yet)
    Dim ACK_OK As Boolean = False
    For i = 0 To 1
      SerialStream.Transmit()
      ACK_OK = WaitForACK(2)
      If ACK_OK Then
        Exit For
      End If
      Pauser(1.1)
    Next
    If ACK_OK = False Then
      MsgBox("VPx did not respond to Apply Radio/Wifi Configuration command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    Else
      APPLIED = True
    End If
    Return APPLIED
  End Function

  ' PROG // APPLY - WiFi or 900Mhz Settings
  Private Sub butApplyWiFiOr900_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplyWiFiOr900.Click
    Apply_WiFI_900_Config()
  End Sub

  Private Function Apply_WiFI_900_Config() As Boolean
    Dim USER_OK As Boolean = False
    GridToRADIO()

    ' check to create SSID and Keys for ASCII hash
    Dim VPxMode As Boolean = True
    If VPx.Radio.Type = VPx.eRadioType.WiFi Then

      If VPx.WiFi.SSID.Trim <> "" Then
      Else
        ' Only Yes continues. No or Cancel returns True without sending anything.
        If MsgBox("Warning:  SSID is blank.  Wifi will not function!   Are yu sure you wish to load this?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "Warning: Invalid SSID") = MsgBoxResult.Yes Then
        Else
          USER_OK = True
          Return USER_OK
        End If
      End If

    Else
      ' check to read the Net ID for zero
      If VPx.RF.NetID = &HFF Then
        ' Only 0xFF triggers this warning. Yes continues, and No or Cancel returns True without
        ' sending.
        If MsgBox("Warning:  Net ID = 0xFF (255) will disable the radio!   Are you sure you wish to load this?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "Warning: Invalid Net ID") = MsgBoxResult.Yes Then
        Else
          USER_OK = True
          Return USER_OK
        End If
      End If
    End If

    If chkUseWifiHash.Checked And VPx.Radio.Type = VPx.eRadioType.WiFi Then    ' if wifi is being used, then use HASH is TRUE        
      ' A 64-character passphrase is taken as an already derived key and sent unchanged. This
      ' keeps a key written back to the grid from being hashed a second time.
      If VPx.WiFi.PassPhrase.Length <> 64 Then
        VPx.WiFi.PassPhrase = CalcHash()
        ' The key is written into row 6, the same cell CalcHash reads as its password input.
        dgv_RADIO_CFG.Item(0, eRadioCfgRow.PASSPHRASE).Value = VPx.WiFi.PassPhrase
      End If
    End If

    ' The erase is sent once with no retry. Its acknowledgement does not decide whether the
    ' configuration below is sent, because USER_OK is reset before that send.
    SerialStream.Command = &H10                   ' Send the erase wifi flash (sectors 4-7)
    SerialStream.DataLength = 0
    SerialStream.Serialize()
    SerialStream.Transmit()
    USER_OK = WaitForACK(2)

    'wait a little bit.
    Pauser(0.5)

    If VPx.Radio.Type = VPx.eRadioType.WiFi Then                               ' If this local gunit was set to wifi then send USR cmd
      SerialStream.Data = VPx.WiFi.Serialize                            ' for WiFi
      SerialStream.Command = &H27
    Else                                                                 ' If this local gunit was set to 900 then send USR cmd 
      SerialStream.Data = VPx.RF.Serialize                              ' for setting a 900 radio:
      SerialStream.Command = &H28
    End If

    SerialStream.DataLength = SerialStream.Data.Count
    SerialStream.Serialize()
    ' Do Tx here         'build command frame (not transmitted yet)
    USER_OK = False
    Me.Cursor = Cursors.WaitCursor
    For i = 0 To 1
      SerialStream.Transmit()
      ' Allows a longer acknowledgement wait and a longer pause than the other commands. Two
      ' attempts at most.
      USER_OK = WaitForACK(8)
      If USER_OK Then
        Exit For
      End If
      Pauser(3.0)
    Next
    Me.Cursor = Cursors.Default
    If USER_OK = False Then
      MsgBox("VPx did not respond to Apply Radio/Wifi Configuration command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    Else
      USER_OK = True
    End If

    Return USER_OK
  End Function


  Private Function CalcHash() As String
    Dim SSID As String = dgv_RADIO_CFG.Item(0, eRadioCfgRow.SSID).Value          ' read ssid
    Dim PassKey As String = dgv_RADIO_CFG.Item(0, eRadioCfgRow.PASSPHRASE).Value             ' read password
    'if wifi is being used, then use HASH is TRUE
    '
    ' run HASH expression here
    '

    Dim SSID_Bytes As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(SSID)     ' Get Ascii Bytes

    Dim pbkdf2 As Rfc2898DeriveBytes

    If SSID_Bytes.Length >= 8 Then
      ' PBKDF2 with 4096 iterations: the pass phrase is the password and the SSID bytes are the
      ' salt.
      pbkdf2 = New Rfc2898DeriveBytes(PassKey, SSID_Bytes, 4096)
    Else
      Dim Salt(7) As Byte
      For i = 0 To 7
        Salt(i) = 0
      Next

      pbkdf2 = New Rfc2898DeriveBytes(PassKey, Salt, 4096)
      Dim type As Type = GetType(Rfc2898DeriveBytes)
      ' The constructor rejects salts shorter than 8 bytes, so a zero salt is passed first and the
      ' private m_salt field (_salt under Mono) is then overwritten with the short bytes.
      Dim saltField As Reflection.FieldInfo = type.GetField("m_salt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.GetField)
      If saltField Is Nothing Then saltField = type.GetField("_salt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.GetField)
      saltField.SetValue(pbkdf2, SSID_Bytes)
    End If

    ' 32 derived bytes give 64 uppercase hex digits once the dashes are removed, e.g. "1A-2B-..."
    ' becomes "1A2B...". This is the length tested before hashing.
    Return System.BitConverter.ToString(pbkdf2.GetBytes(32)).Replace("-", "")
  End Function

  ' PROG // APPLY - HARDWARE Settings
  Private Sub butApplyHW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplyHW.Click
    ApplyHW()
  End Sub

  Private Function ApplyHW() As Boolean
    Dim APPLIED As Boolean = False
    GridToCH_HW()
    '
    ' NOTE:  There are two MAIN Hardware Commands.
    '
    SerialStream.Data = VPx.HW_CH(0).Serialize
    SerialStream.Command = &H22
    SerialStream.DataLength = SerialStream.Data.Count
    SerialStream.Serialize()
    Dim ACK_OK As Boolean = False
    For i = 0 To 1
      SerialStream.Transmit()
      ACK_OK = WaitForACK(2)
      If ACK_OK Then
        Exit For
      End If
      Pauser(1.1)
    Next

    ' The second channel goes only after the first is acknowledged. Either failure gives the same
    ' message.
    If ACK_OK = True Then

      Pauser(0.5)       ' pause after sending first HW command
      SerialStream.Data = VPx.HW_CH(1).Serialize
      SerialStream.Command = &H23
      SerialStream.DataLength = SerialStream.Data.Count
      SerialStream.Serialize()
      ACK_OK = False
      For i = 0 To 1
        SerialStream.Transmit()
        ACK_OK = WaitForACK(2)
        If ACK_OK Then
          Exit For
        End If
        Pauser(1.1)
      Next
    End If

    If ACK_OK = False Then
      MsgBox("VPx did not respond to Apply Hardware Configuration command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    Else
      APPLIED = True
    End If
    Return APPLIED
  End Function

  ' PROG // APPLY - USER Settings
  Private Sub butApplyUSER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplyUSER.Click
    ApplyUSER()
  End Sub

  Private Function ApplyUSER() As Boolean
    Dim USER_OK As Boolean = False
    GridToUSER()

    If (VPx.User.Standard_Xmit_Interval > 3600) Or (VPx.User.Alarm_Xmit_Interval > 3600) Then    'upper xmit time limits allowed to be applied to a device (via GUI)
      If MsgBox("Warning, Standard and/or Alarm Transmit Intervals are greater than 1 hour!  Are you sure you wish to do this?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "Warning: Excessively Long Interval") = MsgBoxResult.Yes Then
      Else
        ' Exit Function returns False, and nothing is sent.
        Exit Function
      End If

    End If

    If (VPx.User.Standard_Xmit_Interval < 10) Or (VPx.User.Alarm_Xmit_Interval < 10) Then        ' lowest limits allowed to be applied to a device (via GUI)
      If MsgBox("Warning, Standard and/or Alarm Transmit Intervals are less than 10 seconds!  Are you sure you wish to do this?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "Warning: Excessively Short Interval") = MsgBoxResult.Yes Then
      Else
        Exit Function
      End If

    End If

    SerialStream.Data = VPx.User.Serialize
    SerialStream.Command = &H24
    SerialStream.DataLength = SerialStream.Data.Count
    SerialStream.Serialize()
    ' Do Tx here 'build command frame (not transmitted yet)
    USER_OK = False
    ' Three attempts here, where the other commands make two.
    For i = 0 To 2
      SerialStream.Transmit()
      USER_OK = WaitForACK(2)
      If USER_OK Then
        Exit For
      End If
      Pauser(1.1)
    Next
    If USER_OK = False Then
      MsgBox("VPx did not respond to Apply User Configuration command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    Else
      USER_OK = True
    End If

    Return USER_OK
  End Function

  ' PROG // APPLY - SWITCH and POWER Settings
  Private Sub butApplySWITCHnPOWER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApplySWITCHnPOWER.Click
    ApplySWITCHnPOWER()
  End Sub

  Private Function ApplySWITCHnPOWER() As Boolean
    Dim APPLIED As Boolean = False
    GridToSWITCHnPOWER()

    SerialStream.Data = VPx.Switch.Serialize
    SerialStream.Command = &H25
    SerialStream.DataLength = SerialStream.Data.Count
    SerialStream.Serialize()
    ' Do Tx here 'build command frame (not transmitted yet)
    Dim SEND_OK As Boolean = False
    For i = 0 To 1
      SerialStream.Transmit()
      SEND_OK = WaitForACK(2)
      If SEND_OK Then
        Exit For
      End If
      Pauser(1.1)
    Next

    Dim ACK_OK As Boolean = False
    ' Power is sent only after the switch settings are acknowledged. If the switch send fails,
    ' ACK_OK stays False.
    If SEND_OK = True Then
      Pauser(0.5)
      SerialStream.Data = VPx.Power.Serialize
      SerialStream.Command = &H26
      SerialStream.DataLength = SerialStream.Data.Count
      SerialStream.Serialize()
      ' Do Tx here 'build command frame (not transmitted yet)
      ACK_OK = False
      For i = 0 To 1
        SerialStream.Transmit()
        ACK_OK = WaitForACK(2)
        If ACK_OK Then
          Exit For
        End If
        Pauser(1.1)
      Next
    End If

    If ACK_OK = False Then
      MsgBox("VPx did not respond to Apply Switch and Power Configurations command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    Else
      APPLIED = True
    End If

    Return APPLIED
  End Function

#End Region

#Region "MISC"
  Private Sub butCFGSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCFGSetTime.Click
    Dim Adjust_Seconds As Double = 0
    Dim NowDate As Date = Now
    Dim Local_Set_Date_Time As Date = DateAdd(DateInterval.Second, Adjust_Seconds, NowDate)

    ' The device clock is set from UTC. Adjust_Seconds is an offset added before conversion.
    Dim g5time As UInt32 = DateToG5Time(Local_Set_Date_Time.ToUniversalTime)
    SerialStream.Data = {0, 0, 0, 0}
    ' Little-endian on Windows, e.g. 0x01020304 is sent as 04 03 02 01.
    Dim b As Byte() = BitConverter.GetBytes(g5time)
    For i = 0 To 3
      SerialStream.Data(i) = b(i)
    Next
    SerialStream.Command = SerialStream.Commands.SET_SYSTICK_CMD
    SerialStream.DataLength = SerialStream.Data.Count
    SerialStream.Serialize()

    Dim USER_OK As Boolean = False
    For i = 0 To 1
      SerialStream.Transmit()
      USER_OK = WaitForACK(2)
      If USER_OK Then
        Exit For
      End If
      Pauser(1.1)
    Next
    If USER_OK = False Then
      MsgBox("VPx did not respond to Set Date and Time command!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Comm Error")
    End If
  End Sub

  Private Sub txtSerialData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerialData.TextChanged
    If txtSerialData.Text.Length >= 100 Then
      If txtSerialData.Text.Length > 30000 Then
        ' Keeps the newest text by dropping the first 10,000 characters. Setting Text fires this
        ' handler again, which repeats the trim until the text is at or below 30,000 characters.
        txtSerialData.Text = txtSerialData.Text.Substring(10000)
      End If
      If butListen.Text <> "Enable Listen" Then
        ' The length of at least 100 keeps this index non-negative. The text auto-scrolls only
        ' while listening is on.
        txtSerialData.SelectionStart = txtSerialData.Text.Length - 1
        txtSerialData.SelectionLength = 0
        txtSerialData.ScrollToCaret()
        txtSerialData.WordWrap = True
      End If
    End If
  End Sub

  Private Sub txtSendData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSendData.KeyPress
    If (e.KeyChar = ChrW(13)) Then
      If (SerialPort.IsOpen) Then
        If (txtSendData.Text.Trim.Length > 0) Then
          ' A carriage return is appended. Blank lines, or a closed port, send nothing.
          SerialPort.Write(txtSendData.Text + ChrW(13))
        End If
      End If
    End If
  End Sub

 
  ' This is for File Upload Procedures
  Private Function FileUpload(Optional blnIsScreen As Boolean = False) As Integer
    On Error GoTo Derr

    pbUploadProgress.Value = 0
    pbUploadProgress.Visible = True
    FileUpload = 0  'success
    Dim MULT_MINISCRIP As Integer = 8
    If blnIsScreen Then
      MULT_MINISCRIP = 10                     ' we want to be a little slower on our screen write
    End If

    ' Calibration runs only once. Later uploads reuse the stored count.
    If int1mS_CNT = 0 Then          'calibrate a 1mS counter delay
      Dim dblElapsed As Double = DateAndTime.Timer      ' start time
      Dim dblSteps As Double = 10000000.0
      ' Empty busy loop of 10,000,000 steps, timed to find how many steps make one millisecond.
      ' For example, 50 mS gives int1mS_CNT = 200,000.
      For dblStep As Double = 0 To dblSteps
      Next
      dblElapsed = (DateAndTime.Timer - dblElapsed) * 1000.0
      ' A floor of 2 mS stops a zero or tiny elapsed time from dividing by zero or giving a huge
      ' count.
      If dblElapsed < 2.0 Then
        dblElapsed = 2.0
      End If
      int1mS_CNT = CLng(dblSteps / dblElapsed)
    End If

    ' Start transmitting the image file
    Dim nBytes As Integer = BinaryFile.Length
    Dim Onedigit As Integer = 0
    Dim percent As Integer
    Me.Cursor = Cursors.WaitCursor
    ' An empty image skips the loop and still returns 0.
    For i = 0 To BinaryFile.Length - 1
      SerialPort.Write(BinaryFile, i, 1)
      Onedigit = Onedigit + 1
      ' The progress bar is updated every 101 bytes. i never reaches nBytes, so the value stays
      ' below 100 before clamping.
      If Onedigit > 100 Then
        Onedigit = 0
        percent = ((100 * i) / nBytes)
        If percent < 0 Then percent = 0
        If percent > 100 Then percent = 100
        pbUploadProgress.Value = percent
        pbUploadProgress.Refresh()
      End If
      ' The per-byte delay is about 1/8 mS, or 1/10 mS for a screen write. With 200,000 steps per
      ' mS that is 25,000 or 20,000 steps.
      For dblStep As Double = 0 To int1mS_CNT / MULT_MINISCRIP
      Next
    Next
    Me.Cursor = Cursors.Default
    pbUploadProgress.Value = 0
    pbUploadProgress.Visible = False
    Return 0

' Any error during the upload returns 1 and puts the error text in the label. 0 means success.
Derr:
    FileUpload = 1
    Me.Cursor = Cursors.Default
    pbUploadProgress.Value = 0
    pbUploadProgress.Visible = False
    lblUploadProgress.Text = "Upload Error for " + BinaryFileName + ":  " + Err.Description
  End Function

  Private Function FileImport(ByVal strFN As String, ByVal blnShowMessages As Boolean) As Boolean
    Dim blnFileIsOk As Boolean = True
    On Error GoTo derr
    ' If ReadAllBytes fails, BinaryFile is left as a one-byte array and the function returns
    ' False.
    ReDim BinaryFile(0)
    BinaryFile = File.ReadAllBytes(strFN)
    BinaryFileSize = BinaryFile.Length
    ' Size, CRC and name are stored before validation. A file rejected below still replaces the
    ' imported image.
    Dim crc As UInt16 = CalcCRCforByteArray(0, BinaryFile.Length - 1, BinaryFile)
    BinaryFileCRC = crc
    BinaryFileCRCstr = Format(crc, "X4")

    ' Get File Name only from Pathname strFN
    Dim imagepath() As String = strFN.Split(IO.Path.DirectorySeparatorChar)
    ' The last segment after "\" is the file name, e.g. "C:\fw\a.bin" gives "a.bin".
    BinaryFileName = imagepath(imagepath.Count - 1)

    If blnShowMessages Then
      MsgBox("IMPORTED: " & BinaryFileName & vbCrLf & vbCrLf & "SIZE: " & BinaryFileSize.ToString & vbCrLf & "CRC: " & BinaryFileCRCstr, MsgBoxStyle.OkOnly, "Binary / Firmware File Imported")
    End If

    ' check for bin file type or invalid file
    If strFN.EndsWith(".bin") Then

    Else
      ' check to see if this binary file is no more than 12 characters for the gneric we will use
      If BinaryFileName.Length > 12 Then
        MsgBox("The image file name (" & BinaryFileName & ") must be no more than 12 characters long!", MsgBoxStyle.OkOnly, "Invalid Image Filename")
        blnFileIsOk = False
      End If
    End If

    Dim foldername() As String = strFN.Split(IO.Path.DirectorySeparatorChar)
    Dim strfolder As String = ""
    ' Rejoins every segment but the last, so "C:\fw\a.bin" gives "C:\fw". A name with no "\"
    ' leaves the folder empty.
    For im As Integer = 0 To foldername.Count - 2
      If im = 0 Then
        strfolder = foldername(im)
      Else
        strfolder = strfolder + IO.Path.DirectorySeparatorChar + foldername(im)
      End If
    Next
    OpenFileDialog1.InitialDirectory = strfolder
    Return blnFileIsOk
derr:
    FileImport = False

  End Function
#End Region

End Class
