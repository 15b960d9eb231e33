Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Math
Imports ViewPoint_VCAT.ViewPoint_Class_VB
Imports ViewPoint_VCAT.UtilitiesGALSALIX
Imports ViewPoint_VCAT.MesaConversion

Partial Public Class frmServer
    Inherits System.Windows.Forms.Form


#Region "COMM: Serial Port"
    'SERIAL DATA HANDLING:-------------------------------------------------------------------------
    Private Sub butStartComm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStartComm.Click
        Call StartSerialCommMode()
        butStartComm.Enabled = True
        butASCII_Mode.Enabled = True
        lblASCIIMode.Visible = False
        butASCIIMacro.Visible = False
        butGetData.Enabled = True
        butForceXmit.Enabled = True
        butSetVerbosity.Enabled = True
        butReset.Enabled = True
        butSleep.Enabled = True
    End Sub
#End Region

#Region "Form Element Property TAGs"
    Private Sub rb_900_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_WiFi.CheckedChanged, _
        rb_900.CheckedChanged
        ' The form Tag gates grid rebuilding. A Tag that is still Nothing is set to INIT and then
        ' skipped, so InitGrids runs only while Tag holds some other value.
        If Me.Tag Is Nothing Then
            Me.Tag = "INIT"
        End If
        If Me.Tag = "INIT" Then

        Else
            Call InitGrids()
        End If
    End Sub
#End Region

#Region "COMM: Serial Port Reload DevCfg From VPX (opt. Come here from Main Menu combo election)"
    Private Sub butDevConfigRead_Click(sender As Object, e As EventArgs) Handles butDevConfigRead.Click
        If OpenPortControl() Then
            'Put into Config Panel + Initialize debug REd/xmit buffer data-------------'
            txtMainSN.Text = ""
            txtMainSN.Refresh()
            Call ClearGrids()
            panG5Log.Visible = False
            lblG5LogStatus.Visible = False
            If lblAdvanced.Text = "Advanced" Then panStandardData.Visible = True
            gbTechConfigRF.Visible = False
            gbTechConfigWifi.Visible = False
            ' DoEvents lets the cleared serial number, grids and panels repaint before
            ' DevConfigRead holds the UI thread in its waits and pauses.
            Application.DoEvents()
            UtilitiesGALSALIX.Pauser(0.25)
            DevConfigRead()
        End If
    End Sub
    ''' <summary>
    ''' Reads the device configuration with commands 16 to 21 and then one radio read, each needing
    ''' an ACK before the next. On success it fills the grids and shows the group box for the radio
    ''' type. On failure it shows a message and hides the data panel.
    ''' </summary>
    Private Sub DevConfigRead()
        Cursor = Cursors.WaitCursor

        Dim cnt As Integer
        Dim p As Boolean
        'READ DEV_CFG to GUI.....................................
        UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.DEV_CMD
        UtilitiesGALSALIX.SerialStream.DataLength = 0
        '-Serialize Method of SerialStream object takes elements of object and converts them to byte array.....
        UtilitiesGALSALIX.SerialStream.Serialize()   ' Note:  Serialize method automatically calculates CheckSum
        ' Command 16 gets three tries and each later step only two. A missed ACK is followed by
        ' Pauser(1.1), even after the last try, before the step is given up.
        For cnt = 0 To 2
            UtilitiesGALSALIX.SerialStream.Transmit()
            p = WaitForACK(2)
            If p Then Exit For
            ' VPx did not respond...try again...
            Pauser(1.1)
        Next

        ' Each step starts only after the previous one was acknowledged. A failed step falls
        ' through the nested Ifs to Show_Error. Only the full success path leaves by Exit Sub
        ' before that label.
        If p Then
            'VPx is alive and replied....
            Pauser(0.11)
            '---------------------
            UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.RADIO_CMD
            UtilitiesGALSALIX.SerialStream.DataLength = 0
            UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
            For cnt = 0 To 1
                UtilitiesGALSALIX.SerialStream.Transmit()
                p = WaitForACK(2)
                If p Then Exit For
                ' VPx did not respond...try again...
                Pauser(1.1)
            Next
            If p Then
                '------------------
                Pauser(0.11)
                '---------------------
                UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.HW_CH_CMD1
                UtilitiesGALSALIX.SerialStream.DataLength = 0
                UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
                For cnt = 0 To 1
                    UtilitiesGALSALIX.SerialStream.Transmit()
                    p = WaitForACK(2)
                    If p Then Exit For
                    Pauser(1.1)
                Next


                If p Then
                    '------------------
                    Pauser(0.11)
                    '---------------------
                    UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.HW_CH_CMD2
                    UtilitiesGALSALIX.SerialStream.DataLength = 0
                    UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
                    For cnt = 0 To 1
                        UtilitiesGALSALIX.SerialStream.Transmit()
                        p = WaitForACK(2)
                        If p Then Exit For
                        Pauser(1.1)
                    Next

                    If p Then
                        '------------------
                        Pauser(0.11)
                        '---------------------
                        UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.SWITCH_CMD
                        UtilitiesGALSALIX.SerialStream.DataLength = 0
                        UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
                        For cnt = 0 To 1
                            UtilitiesGALSALIX.SerialStream.Transmit()
                            p = WaitForACK(2)
                            If p Then Exit For
                            Pauser(1.1)
                        Next

                        If p Then
                            '------------------
                            Pauser(0.11)
                            '---------------------
                            UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.POWER_CMD
                            UtilitiesGALSALIX.SerialStream.DataLength = 0
                            UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
                            For cnt = 0 To 1
                                UtilitiesGALSALIX.SerialStream.Transmit()
                                p = WaitForACK(2)
                                If p Then Exit For
                                Pauser(1.1)
                            Next

                            If p Then
                                '------------------
                                Pauser(0.11)

                                '---------------------
                                If VPx.Radio.Type = VPx.eRadioType.e900 Or VPx.Radio.Type = VPx.eRadioType.e868 Then
                                    '---------------------
                                    '********* RADIO SETTING READ *********
                                    '---------------------
                                    UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.RF_CMD
                                    UtilitiesGALSALIX.SerialStream.DataLength = 0
                                    UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
                                    For cnt = 0 To 1
                                        UtilitiesGALSALIX.SerialStream.Transmit()
                                        p = WaitForACK(2)
                                        If p Then Exit For
                                        Pauser(1.1)
                                    Next
                                    If Not p Then
                                        GoTo Show_Error
                                    Else
                                        Pauser(0.11)
                                        '---------------------
                                    End If
                                End If

                                If VPx.Radio.Type = VPx.eRadioType.WiFi Then
                                    '---------------------
                                    '********* WIFI RADIO SETTING READ *********
                                    '---------------------
                                    UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.WIFI_CMD
                                    UtilitiesGALSALIX.SerialStream.DataLength = 0
                                    UtilitiesGALSALIX.SerialStream.Serialize()  ' Note:  Serialize method automatically calculates CheckSum
                                    For cnt = 0 To 1
                                        UtilitiesGALSALIX.SerialStream.Transmit()
                                        p = WaitForACK(2)
                                        If p Then Exit For
                                        Pauser(1.1)
                                    Next
                                    If Not p Then
                                        GoTo Show_Error
                                    Else
                                        Pauser(0.11)
                                        '---------------------
                                    End If
                                End If

                                lblReadConfig.Visible = False
                                PopulateGrids()  'Populate new VPx parms to Form0 Data Grids
                                If lblAdvanced.Text = "Advanced" Then panStandardData.Visible = True
                                If VPx.Radio.Type = VPx.eRadioType.WiFi Then
                                    gbTechConfigWifi.Visible = True
                                    gbTechConfigRF.Visible = False
                                Else
                                    gbTechConfigRF.Visible = True
                                    gbTechConfigWifi.Visible = False
                                End If
                                '---------------------------------------------------------------------------------------------
                                Cursor = Cursors.Default
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        End If


Show_Error:
        MsgBox("Communications error: VPx did not respond to Configuration Data Request!", MsgBoxStyle.Exclamation, "Communications Error")
        ' Bytes already received for an unanswered request are dropped, so the next command does
        ' not read them as its reply.
        SerialPort.DiscardInBuffer()
        Cursor = Cursors.Default
        lblReadConfig.Visible = False
        panStandardData.Visible = False
        '-------------------
    End Sub
#End Region

#Region "COMM: Main Serial Port Timer ... Controls Serial Listen Mode Toggle Button"
    Private Sub butListen_Click(sender As Object, e As EventArgs) Handles butListen.Click
        '---This button simply Enables or Disables Blank Polling Sequence to VPx to catch and Display any data streaming off of the VPx
        'SUPER-CRAZY method to display serial input data because RT is EVIL!
        '--------------------------------------------------------------
        On Error GoTo ErrorHandle

        ' The button caption is the listen state. This literal must match the captions set below
        ' and in the error handler.
        If butListen.Text = "Enable Listen" Then
            butListen.Text = "Stop Listen"
            tmrSerial.Enabled = True
            chkGetData.Checked = False
            ' Turning listening on always stops periodic sensor polling, so the two never run
            ' together from this button.
            tmrGetData.Enabled = False

            ' The form's start only arms the timer; a click of the button also opens a closed port.
            If Not (SerialPort.IsOpen) And sender IsNot butListen Then Exit Sub
            Dim rate As Integer = BAUD_VPX_115K 'VPx Baud Rate
            If chkQuarotraRS485.Checked Then
                rate = BAUD_QUAROTRA_19K
            End If
            ' The sniffer box is tested last, so with both boxes checked 57600 wins over 19200.
            If chkLinxSniffer.Checked Then
                rate = BAUD_LINX_57K
            End If

            ' PortName cannot be changed on an open SerialPort, so the port is closed before any
            ' setting changes. It is then reopened as 8 data bits, no parity, one stop bit.
            If SerialPort.PortName <> cmbCOM_Port.Text Or Not SerialPort.IsOpen _
                Or (rate <> SerialPort.BaudRate) Then
                SerialPort.Close()
                SerialPort.PortName = cmbCOM_Port.Text
                SerialPort.BaudRate = rate
                SerialPort.Parity = IO.Ports.Parity.None
                SerialPort.DataBits = 8
                SerialPort.StopBits = IO.Ports.StopBits.One
                SerialPort.Open()
            End If
            ' Anything buffered before listening starts is dropped, so only traffic after the
            ' click is shown.
            SerialPort.DiscardInBuffer()
        Else
            butListen.Text = "Enable Listen"
            tmrSerial.Enabled = False
        End If
        Exit Sub

ErrorHandle:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Comm Error!")
        ' On any error the caption and timer are reset together, so the button shows the real
        ' listen state.
        butListen.Text = "Enable Listen"
        tmrSerial.Enabled = False
        Exit Sub
    End Sub
    Private Sub butSendData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSendData.Click
        If SerialPort.IsOpen = False Then Exit Sub
        If txtSendData.Text.Trim <> "" Then
            ' Text is sent trimmed, with a carriage return, Chr(13), as terminator. The log line
            ' shows the untrimmed text.
            SerialPort.Write(txtSendData.Text.Trim & Chr(13))
            txtSerialDataAppendText("ASC XMIT:  " & txtSendData.Text)
            ' butASCIIMacro.Tag is the index of the next macro line to load, and 0 means no macro
            ' is running. With three lines, Tag 1 loads strASCII(1) and Tag 2 loads strASCII(2).
            ' The send that finds Tag 3 ends the macro.
            If butASCIIMacro.Tag > 0 Then
                'A macro is active...dump next string in macro
                Dim x As Integer = butASCIIMacro.Tag
                ' Each click sends what is in the box and then loads the next line for the
                ' following click. The line on screen is therefore what goes out next.
                If x < strASCII.Count Then
                    'send next string in macro and incr pointer
                    txtSendData.Text = strASCII(x).Trim
                    butASCIIMacro.Tag = x + 1
                Else
                    'End macro
                    butASCIIMacro.Tag = 0
                    txtSendData.Text = ""
                    txtSerialDataAppendText("ASCII MACRO COMPLETE")
                    butASCIIMacro.Text = "Open ASCII Macro"
                    butASCIIMacro.Tag = 0

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends command 68 with up to three tries. The serial number box is cleared even when the port
    ''' is closed.
    ''' </summary>
    Private Sub butEndSessionSLEEP_Click(sender As Object, e As EventArgs) Handles butSleep.Click
        On Error GoTo ErrorHandle
        Dim p As Boolean
        txtMainSN.Text = ""

        If Not SerialPort.IsOpen Then Exit Sub

        'Forcibly Sleep the device.....................................
        UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.VPx_FORCE_SLEEP
        UtilitiesGALSALIX.SerialStream.DataLength = 0
        '-Serialize Method of SerialStream object takes elements of object and converts them to byte array.....
        UtilitiesGALSALIX.SerialStream.Serialize()   ' Note:  Serialize method automatically calculates CheckSum

        Dim cnt As Integer
        For cnt = 0 To 2
            UtilitiesGALSALIX.SerialStream.Transmit()
            p = WaitForACK(2)
            If p Then Exit For
            ' VPx did not respond...try again...
            Pauser(1.1)
        Next
        If p Then
            MsgBox("VPx has been placed into Deep SLEEP!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Set SLEEP State Sucessful")
            Exit Sub
        Else
            MsgBox("VPx did not respond properly to SLEEP request!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "No Response")
            Exit Sub
        End If

ErrorHandle:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Comm. Error")
        Exit Sub
    End Sub

    Private Sub butEndSessionRESET_Click(sender As Object, e As EventArgs) Handles butReset.Click
        'Reset Device
        Reset_VPX()
    End Sub
    ''' <summary>
    ''' Returns True once command 64 has been written, without waiting for an ACK. Returns False
    ''' when the port is closed or a write fails. The click handler ignores the result.
    ''' </summary>
    Private Function Reset_VPX() As Boolean
        Reset_VPX = False
        On Error GoTo ErrorHandle

        If Not SerialPort.IsOpen Then Exit Function

        'SW Reset VPX Processor.....................................
        'Force VPx out of ASCII Mode (and eliminate FALSE ASCII mode detects if short sleep...
        Dim Bytes(0) As Byte
        ' Per the note above, this single 0xFF byte goes before the framed command so the device
        ' leaves ASCII mode first. Pauser(2) gives it time before the binary frame.
        Bytes(0) = &HFF  'Byte stream SW Reset...

        SerialPort.Write(Bytes, 0, 1)  ' Now write it to Com port
        Pauser(2)

        UtilitiesGALSALIX.SerialStream.Command = 64
        UtilitiesGALSALIX.SerialStream.DataLength = 0
        '-Serialize Method of SerialStream object takes elements of object and converts them to byte array.....
        UtilitiesGALSALIX.SerialStream.Serialize()   ' Note:  Serialize method automatically calculates CheckSum
        ' Sent once, with no retry.
        UtilitiesGALSALIX.SerialStream.Transmit()
        Return True
ErrorHandle:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Comm. Error")
        Exit Function
    End Function

    Private Sub chkGetData_CheckedChanged(sender As Object, e As EventArgs) Handles chkGetData.CheckedChanged
        ' Only unchecking has an effect here; checking the box starts nothing.
        If chkGetData.Checked = False Then
            tmrGetData.Enabled = False
            butGetData.Text = "Get Sensor Data"
        End If
    End Sub

    Private Sub tmrGetData_Tick(sender As Object, e As EventArgs) Handles tmrGetData.Tick

        ' The box holds seconds. Val reads the leading number, so "2.5" gives 2500 ms. The new
        ' interval applies from the next tick. Empty, non-numeric or zero text keeps the last
        ' interval, as Timer.Interval takes no 0.
        If Val(txtGetDataInterval.Text) > 0 Then tmrGetData.Interval = Val(txtGetDataInterval.Text) * 1000
        ' Command 0 is sent with no ACK wait and no retry, and no reply is read here.
        UtilitiesGALSALIX.SerialStream.Command = SerialStream.Commands.GET_STATUS_CMD
        UtilitiesGALSALIX.SerialStream.DataLength = 0


        '   Note:  Serialize method automatically calculates CheckSum
        UtilitiesGALSALIX.SerialStream.Serialize()

        UtilitiesGALSALIX.SerialStream.Transmit()
    End Sub

    Private Sub butClearSerialText_Click(sender As Object, e As EventArgs) Handles butClearSerialText.Click
        txtSerialData.Text = ""
    End Sub
#End Region

#Region "Clean up GUI elements"
    ''' <summary>
    ''' Copies the device grid back to VPx.Dev. The grid indexer is (column, row), so every value
    ''' sits in column 0, one row per field, and row 6 is not read.
    ''' </summary>
    Private Sub GridToDEV()
        '-----------------------------
        'READ DEV_CFG to GUI.....................................
        '*************************************************************************************
        'Dev  = System Configuration Parms
        'CH(0) and CH(1)
        'CH_HW(0) and CH_HW(1)
        'Radio 
        'Note:  Remember ranges and values specified on config screen confined buttons to range values.
        VPx.Dev.FW_Rev = dgv_DEV_CFG(0, 0).Value
        ' The serial number cell is read as hex: "1A2B" gives 6699. An empty cell leaves "&H"
        ' alone, which CLng rejects.
        VPx.Dev.SN = CLng("&H" & dgv_DEV_CFG(0, 1).Value.ToString.Trim)
        VPx.Dev.Fast_Rate = dgv_DEV_CFG(0, 2).Value
        VPx.Dev.DAQ_SAmple_Rate = dgv_DEV_CFG(0, 3).Value
        ' The sample rate is clamped to 5..300: 2 becomes 5 and 500 becomes 300.
        If VPx.Dev.DAQ_SAmple_Rate < 5 Then VPx.Dev.DAQ_SAmple_Rate = 5 'Adjust lower limit
        If VPx.Dev.DAQ_SAmple_Rate > 300 Then VPx.Dev.DAQ_SAmple_Rate = 300 'Adjust upper Limit
        VPx.Dev.LCD_Presence = dgv_DEV_CFG(0, 4).Value
        VPx.Dev.Localization = dgv_DEV_CFG(0, 5).Value
        VPx.Dev.TBD = dgv_DEV_CFG(0, 7).Value
        GridToUSER()
    End Sub

    ''' <summary>
    ''' Rows 5 onward mean different fields for RF and WiFi, so the checked radio button must match
    ''' the layout the grid was filled with. With no radio button checked nothing is copied and
    ''' rb_None is checked.
    ''' </summary>
    Private Sub GridToRADIO()

        If rb_900.Checked Or rb_868.Checked Then
            If rb_900.Checked Then
                VPx.Radio.Type = VPx.eRadioType.e900
            Else
                VPx.Radio.Type = VPx.eRadioType.e868
            End If
            VPx.Radio.Max_Num_Forward_Attempts = dgv_RADIO_CFG(0, 0).Value
            VPx.Radio.DC_Radio_Timeout = dgv_RADIO_CFG(0, 1).Value
            VPx.Radio.BAT_Radio_Timeout = dgv_RADIO_CFG(0, 2).Value
            ' Timeouts have a floor of 50 and no ceiling: 20 becomes 50.
            If VPx.Radio.DC_Radio_Timeout < 50 Then VPx.Radio.DC_Radio_Timeout = 50     'Adjust timeout so you don't blast radio off the planet
            If VPx.Radio.BAT_Radio_Timeout < 50 Then VPx.Radio.BAT_Radio_Timeout = 50     'Adjust timeout so you don't blast radio off the planet
            VPx.Radio.Comm_Mode = dgv_RADIO_CFG(0, 3).Value
            VPx.Radio.TBD = dgv_RADIO_CFG(0, 4).Value
            ' NetID is read as hex and kept to its low byte: "1FF" gives &HFF, 255.
            VPx.RF.NetID = CInt("&H" & dgv_RADIO_CFG(0, 5).Value.ToString.Trim) And &HFF
            VPx.RF.Hop_IDX = dgv_RADIO_CFG(0, 6).Value
            VPx.RF.Max_Hop_Count = dgv_RADIO_CFG(0, 7).Value
            VPx.RF.Transmit_Power = dgv_RADIO_CFG(0, 8).Value
            ' The preferred partner is also read as hex.
            VPx.RF.Preferred_Partner = CLng("&H" & dgv_RADIO_CFG(0, 9).Value.ToString.Trim)
            VPx.RF.FCC_TestMode = dgv_RADIO_CFG(0, 10).Value
            VPx.RF.FCC_TestChannel = dgv_RADIO_CFG(0, 11).Value
            Exit Sub
        ElseIf rb_WiFi.Checked Then
            VPx.Radio.Type = VPx.eRadioType.WiFi
            VPx.Radio.Max_Num_Forward_Attempts = dgv_RADIO_CFG(0, 0).Value
            VPx.Radio.DC_Radio_Timeout = dgv_RADIO_CFG(0, 1).Value
            VPx.Radio.BAT_Radio_Timeout = dgv_RADIO_CFG(0, 2).Value
            If VPx.Radio.DC_Radio_Timeout < 50 Then VPx.Radio.DC_Radio_Timeout = 50     'Adjust timeout so you don't blast radio off the planet
            If VPx.Radio.BAT_Radio_Timeout < 50 Then VPx.Radio.BAT_Radio_Timeout = 50     'Adjust timeout so you don't blast radio off the planet
            VPx.Radio.Comm_Mode = dgv_RADIO_CFG(0, 3).Value
            VPx.Radio.TBD = dgv_RADIO_CFG(0, 4).Value


            VPx.WiFi.SSID = dgv_RADIO_CFG(0, 5).Value
            VPx.WiFi.PassPhrase = dgv_RADIO_CFG(0, 6).Value

            Dim saBytes() As String
            saBytes = dgv_RADIO_CFG(0, 7).Value.ToString.Trim.Split("."c)
            If saBytes.Count = 4 Then
                VPx.WiFi.Host_IP_Addr(0) = Val(saBytes(3))
                VPx.WiFi.Host_IP_Addr(1) = Val(saBytes(2))
                VPx.WiFi.Host_IP_Addr(2) = Val(saBytes(1))
                VPx.WiFi.Host_IP_Addr(3) = Val(saBytes(0))
            Else
                VPx.WiFi.Host_IP_Addr(0) = &H0
                VPx.WiFi.Host_IP_Addr(1) = &H0
                VPx.WiFi.Host_IP_Addr(2) = &H0
                VPx.WiFi.Host_IP_Addr(3) = &H0
            End If

            VPx.WiFi.Host_Port = dgv_RADIO_CFG(0, 8).Value

            ' Same reversed layout and all-zero fallback as the host address.
            saBytes = dgv_RADIO_CFG(0, 9).Value.ToString.Trim.Split("."c)
            If saBytes.Count = 4 Then
                VPx.WiFi.Subnet_Mask(0) = Val(saBytes(3))
                VPx.WiFi.Subnet_Mask(1) = Val(saBytes(2))
                VPx.WiFi.Subnet_Mask(2) = Val(saBytes(1))
                VPx.WiFi.Subnet_Mask(3) = Val(saBytes(0))
            Else
                VPx.WiFi.Subnet_Mask(0) = &H0
                VPx.WiFi.Subnet_Mask(1) = &H0
                VPx.WiFi.Subnet_Mask(2) = &H0
                VPx.WiFi.Subnet_Mask(3) = &H0
            End If

            saBytes = dgv_RADIO_CFG(0, 10).Value.ToString.Trim.Split("."c)
            If saBytes.Count = 4 Then
                VPx.WiFi.Gateway_IP(0) = Val(saBytes(3))
                VPx.WiFi.Gateway_IP(1) = Val(saBytes(2))
                VPx.WiFi.Gateway_IP(2) = Val(saBytes(1))
                VPx.WiFi.Gateway_IP(3) = Val(saBytes(0))
            Else
                VPx.WiFi.Gateway_IP(0) = &H0
                VPx.WiFi.Gateway_IP(1) = &H0
                VPx.WiFi.Gateway_IP(2) = &H0
                VPx.WiFi.Gateway_IP(3) = &H0
            End If

            saBytes = dgv_RADIO_CFG(0, 11).Value.ToString.Trim.Split("."c)
            If saBytes.Count = 4 Then
                VPx.WiFi.Local_IP(0) = Val(saBytes(3))
                VPx.WiFi.Local_IP(1) = Val(saBytes(2))
                VPx.WiFi.Local_IP(2) = Val(saBytes(1))
                VPx.WiFi.Local_IP(3) = Val(saBytes(0))
            Else
                VPx.WiFi.Local_IP(0) = &H0
                VPx.WiFi.Local_IP(1) = &H0
                VPx.WiFi.Local_IP(2) = &H0
                VPx.WiFi.Local_IP(3) = &H0
            End If

            VPx.WiFi.DHCP_Mode = dgv_RADIO_CFG(0, 12).Value
            VPx.WiFi.DHCP_Wait_Timeout = dgv_RADIO_CFG(0, 13).Value
            VPx.WiFi.JOIN_Timeout = dgv_RADIO_CFG(0, 14).Value

            Exit Sub
        Else
            rb_None.Checked = True
        End If
    End Sub

    Private Sub GridToCH_HW()
        'Load GUI structure data back to VPx CH and CH_HW structures......................
        'Calibration Data stored in Host and on MCU EEPROM (but not in FRAM as Factory writes it and data doesn't change)
        'NOTE:  VCAT loads CH and CH_HW arrays and NOT the CH_CAL data array to the MCU.   The Firmware reads
        'the RTD corrections parms and holds them in a cal table in FRAM for use.  These are done via ticket specific
        'cal recipes from Production.   DO NOT contaminate CH_CAL with VCAT as it duplicates someone else that is working....

        '------------------------------------
        Dim x As String
        Dim i As Integer
        ' SelectedIndex is -1 when a value was typed rather than picked. The typed text is matched
        ' against the items to recover the index, and text matching no item falls back to index 0
        ' below.
        If cmbDecimals_1.SelectedIndex = -1 Then
            x = cmbDecimals_1.Text
            For i = 0 To cmbDecimals_1.Items.Count - 1
                If x = cmbDecimals_1.Items.Item(i) Then
                    cmbDecimals_1.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        Dim y As String
        Dim i1 As Integer
        If cmbDecimals_2.SelectedIndex = -1 Then
            y = cmbDecimals_2.Text
            For i1 = 0 To cmbDecimals_2.Items.Count - 1
                If y = cmbDecimals_2.Items.Item(i1) Then
                    cmbDecimals_2.SelectedIndex = i1
                    Exit For
                End If
            Next
        End If

        If cmbDecimals_1.SelectedIndex = -1 Then cmbDecimals_1.SelectedIndex = 0
        If cmbDecimals_2.SelectedIndex = -1 Then cmbDecimals_2.SelectedIndex = 0

        ' Indices are stored as codes. Data_Type and Display_Digits take the index directly, and
        ' Meas_Type takes index + 1, so the first measure item is 1. The input and measure combos
        ' get no fallback like the decimals, so -1 passes through.
        VPx.HW_CH(0).Data_Type = cmbInputType_1.SelectedIndex
        VPx.HW_CH(0).Meas_Type = cmbMeasureType_1.SelectedIndex + 1
        VPx.HW_CH(0).Display_Digits = cmbDecimals_1.SelectedIndex
        ' The source current text must parse as a number; CSingle throws on empty text.
        VPx.HW_CH(0).RTD_Source_Amps = CSingle(txtSourceAmps_1.Text)
        VPx.HW_CH(1).Data_Type = cmbInputType_2.SelectedIndex
        VPx.HW_CH(1).Meas_Type = cmbMeasureType_2.SelectedIndex + 1
        VPx.HW_CH(1).Display_Digits = cmbDecimals_2.SelectedIndex
        VPx.HW_CH(1).RTD_Source_Amps = CSingle(txtSourceAmps_2.Text)

        ' Six coefficients per channel, taken from rows 0 to 5 of each channel grid.
        For cnt% = 0 To 5
            VPx.HW_CH(0).k(cnt%) = dgv_HW_CH1(0, cnt%).Value
            VPx.HW_CH(1).k(cnt%) = dgv_HW_CH2(0, cnt%).Value
        Next
    End Sub

    ''' <summary>
    ''' Copies twelve calibration coefficients per channel, rows 0 to 11, into VPx.HW_CH_CAL.
    ''' </summary>
    Private Sub GridToCH_HW_Cal()
        'Load GUI structure data back to VPx CH and CH_HW structures......................
        'Calibration Data stored in Host and on MCU EEPROM (but not in FRAM as Factory writes it and data doesn't change)
        'NOTE:  VCAT loads CH and CH_HW arrays and NOT the CH_CAL data array to the MCU.   The Firmware reads
        'the RTD corrections parms and holds them in a cal table in FRAM for use.  These are done via ticket specific
        'cal recipes from Production.   DO NOT contaminate CH_CAL with VCAT as it duplicates someone else that is working....

        For cnt% = 0 To 11
            VPx.HW_CH_CAL(0).k(cnt%) = dgvHW_Cal_CH1(0, cnt%).Value
            VPx.HW_CH_CAL(1).k(cnt%) = dgvHW_Cal_CH2(0, cnt%).Value
        Next
    End Sub
#End Region

End Class
