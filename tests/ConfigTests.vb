Public Class ConfigTests
    <Fact>
    Public Sub Read_fills_grids_and_tech_fields_of_a_900_MHz_device()
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    Assert.Equal("52001234", frmServer.txtMainSN.Text)
                    Assert.Equal("1.04.07", frmServer.dgv_DEV_CFG(0, 0).Value)
                    Assert.Equal("1.04.07", frmServer.txtTech_FW.Text)
                    Assert.True(frmServer.rb_900.Checked)
                    Assert.Equal("Network ID (00-FF):", frmServer.dgv_RADIO_CFG.Rows(5).HeaderCell.Value)
                    Assert.Equal("AD", frmServer.dgv_RADIO_CFG(0, 5).Value)
                    Assert.Equal("53000042", frmServer.dgv_RADIO_CFG(0, 9).Value)
                    Assert.Equal("900 MHz", frmServer.txtTech_RF_Type.Text)
                    Assert.True(frmServer.gbTechConfigRF.Visible)
                    Assert.Equal(6, frmServer.cmbInputType_2.SelectedIndex)
                    Assert.Equal(#3/2/2026#, CDate(frmServer.txtFactoryCalDate.Text))
                End Sub)
            ' A 900 MHz read asks for blocks 16 to 21 and then the RF block 26, skipping 22, the
            ' calibration blocks 23 and 24, and the WiFi block 25; the order is part of the
            ' assertion.
            Assert.Equal({"READ 16", "READ 17", "READ 18", "READ 19", "READ 20", "READ 21", "READ 26"}, dev.Lines.Where(Function(l) l.StartsWith("READ")))
        End Using
    End Sub

    <Fact>
    Public Sub Read_fills_grids_and_tech_fields_of_a_WiFi_device()
        Using dev As New StandIn("wifi")
            ' Clears the SSID box first, so the later assert proves this read filled it rather
            ' than an earlier test on the same form.
            Run(Sub() frmServer.txtTech_Wifi_SSID.Text = "")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    Assert.True(frmServer.rb_WiFi.Checked)
                    Assert.Equal("SSID:", frmServer.dgv_RADIO_CFG.Rows(5).HeaderCell.Value)
                    Assert.Equal("PlantNet", frmServer.dgv_RADIO_CFG(0, 5).Value)
                    Assert.Equal("192.168.1.20", frmServer.dgv_RADIO_CFG(0, 7).Value)
                    Assert.Equal("PlantNet", frmServer.txtTech_Wifi_SSID.Text)
                    Assert.Equal("255.255.255.0", frmServer.txtTech_Wifi_SubNet.Text)
                    Assert.True(frmServer.rbDCHP_Enabled.Checked)
                    Assert.True(frmServer.gbTechConfigWifi.Visible)
                End Sub)
            ' For a WiFi device the last block read is 25 instead of the RF block 26.
            Assert.Equal("READ 25", dev.Last("READ"))
        End Using
    End Sub

    <Fact>
    Public Sub Read_in_the_advanced_view_leaves_the_tabs_in_front()
        Using dev As New StandIn("900")
            Click("lblAdvanced_Click")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    ' After the read the advanced panel stays at Left 5 with the standard data
                    ' panel hidden; hiding the advanced view brings the standard panel back and
                    ' resets the label.
                    Assert.Equal(5, frmServer.panAdvanced.Left)
                    Assert.False(frmServer.panStandardData.Visible)
                End Sub)
            Click("butHideAdvanced_Click")
            Run(Sub()
                    Assert.True(frmServer.panStandardData.Visible)
                    Assert.Equal("Advanced", frmServer.lblAdvanced.Text)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Apply_all_sends_what_the_grids_hold_and_a_read_shows_it()
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    frmServer.dgv_DEV_CFG(0, 2).Value = "45"
                    frmServer.dgv_DEV_CFG(0, 3).Value = "2"
                    frmServer.dgv_RADIO_CFG(0, 1).Value = "20"
                    frmServer.dgv_RADIO_CFG(0, 5).Value = "3C"
                    frmServer.dgv_HW_CH1(0, 2).Value = "1.5"
                    frmServer.txtUserSTD_XMIT.Text = "120"
                    frmServer.cmbSwitchType.SelectedIndex = 2
                    frmServer.txtPowerSleepDelay.Text = "90"
                End Sub)
            Click("butDevConfigApply_Click")
            ' The trailing space pins the whole value, so 45 cannot match 450 and 5 cannot match
            ' 50.
            Assert.Contains("Fast_Rate=45 DAQ_SAmple_Rate=5 ", dev.Last("STORED 16"))
            Assert.Contains("DC_Radio_Timeout=50 ", dev.Last("STORED 17"))
            Assert.Contains("NetID=60 ", dev.Last("STORED 26"))
            Assert.Equal("STORED 18 HWCHANNEL Data_Type=1 Meas_Type=1 Display_Digits=2 RTD_Source_Amps=0.001 k=-242,2.25,1.5,0,0,0", dev.Last("STORED 18"))
            Assert.Equal("STORED 19 HWCHANNEL Data_Type=6 Meas_Type=3 Display_Digits=1 RTD_Source_Amps=0 k=-25,6.25,0,0,0,0", dev.Last("STORED 19"))
            Assert.Equal("STORED 20 SWITCH Type=2 Alarm_Enabled=1 Alarm_On_State=1 Alarm_Delay=15", dev.Last("STORED 20"))
            ' 825724800 is the untouched calibration date: 9557 days from 1/1/2000 to 3/2/2026,
            ' times 86400 seconds.
            Assert.Equal("STORED 21 POWER Sleep_Delay=90 I2C_Warm_Up=50 Factory_Cal_Date=825724800 First_Power_Up=1 Local_Alert_Supress=2", dev.Last("STORED 21"))
            Assert.Contains("Standard_Xmit_Interval=120 ", dev.Last("STORED 22"))
            Click("butDevConfigRead_Click")
            Run(Sub()
                    Assert.Equal(45, CInt(frmServer.dgv_DEV_CFG(0, 2).Value))
                    Assert.Equal("3C", frmServer.dgv_RADIO_CFG(0, 5).Value)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Apply_user_asks_before_short_or_long_intervals()
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    frmServer.txtUserSTD_XMIT.Text = "5"
                    frmServer.txtUserALARM_XMIT.Text = "60"
                End Sub)
            ' The No reply to the short-interval warning must keep block 22 from being written,
            ' which the empty result of the STORED 22 lookup confirms.
            Answer("No")
            Click("butApplyUSER_Click")
            Assert.Contains("Excessively Short Interval", Dialogs.Last)
            Assert.Equal("", dev.Last("STORED 22", 10))
            Run(Sub()
                    frmServer.txtUserSTD_XMIT.Text = "60"
                    frmServer.txtUserALARM_XMIT.Text = "7200"
                End Sub)
            ' A Yes to the long-interval warning lets the write through with 7200.
            Answer("Yes")
            Click("butApplyUSER_Click")
            Assert.Contains("Excessively Long Interval", Dialogs.Last)
            Assert.Contains("Alarm_Xmit_Interval=7200 ", dev.Last("STORED 22"))
        End Using
    End Sub

    <Fact>
    Public Sub Apply_hardware_cal_channels_and_set_date_and_time()
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    frmServer.dgvHW_Cal_CH1(0, 0).Value = "1.01"
                    frmServer.dgvHW_Cal_CH2(0, 11).Value = "-0.25"
                End Sub)
            ' Row 0 of the channel 1 grid sets the first k of block 23, and row 11 of the channel
            ' 2 grid the last k of block 24.
            Click("butHW_Cal_Apply_CH1_Click")
            Click("butHW_Cal_Apply_CH2_Click")
            Assert.Contains("k=1.01,0,", dev.Last("STORED 23"))
            Assert.EndsWith(",-0.25", dev.Last("STORED 24"))
            Click("butCFGSetTime_Click")
            Dim clock As Date = Date.ParseExact(dev.Last("CLOCK").Substring(6, 19), "yyyy-MM-dd HH:mm:ss", Nothing)
            Assert.InRange((Date.UtcNow - clock).TotalSeconds, -5, 5)
        End Using
        Assert.Empty(Errors)
    End Sub

    <Fact>
    Public Sub Apply_WiFi_erases_then_sends_the_hashed_passphrase()
        Using dev As New StandIn("wifi")
            Click("butDevConfigRead_Click")
            Run(Sub() frmServer.chkUseWifiHash.Checked = True)
            Click("butApplyWiFiOr900_Click")
            Dim stored As String = dev.Last("STORED 25")
            Assert.Matches("PassPhrase=[0-9A-F]{64} ", stored)
            Assert.Contains("SSID=PlantNet ", stored)
            ' The line just before the store must be READ 16, so the device block is read again
            ' right before the WiFi block is written.
            Assert.Equal("READ 16", dev.Lines(dev.Lines.IndexOf(stored) - 1))
            ' An SSID under 8 characters is put in as the salt after the key maker is built.
            Run(Sub()
                    frmServer.dgv_RADIO_CFG(0, 5).Value = "Shop1"
                    frmServer.dgv_RADIO_CFG(0, 6).Value = "secret-pass"
                End Sub)
            Click("butApplyWiFiOr900_Click")
            ' The fixed expected key for secret-pass with Shop1 catches any change in how the key
            ' is derived.
            Assert.Contains("SSID=Shop1 PassPhrase=C35E1ED014EA598FBEFF44110732F6C67A34F2AB645F3C791446EACEDECFF16B ", dev.Last("STORED 25"))
        End Using
    End Sub

    <Fact>
    Public Sub Tech_apply_checks_the_Net_ID_of_a_900_MHz_radio()
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            ' ADC is one character too long and G1 holds a non-hex digit; each must be refused
            ' with an OK-only message.
            For Each id In {"ADC", "G1"}
                Run(Sub() frmServer.txtTech_RF_NetID.Text = id)
                Answer("OK")
                Click("butTechApplyRadio_Click")
                Assert.Contains("Invalid Net ID Format", Dialogs.Last)
            Next
            ' Lowercase 3c is accepted, but the confirmation is declined, so block 26 stays
            ' unwritten.
            Run(Sub() frmServer.txtTech_RF_NetID.Text = "3c")
            Answer("No")
            Click("butTechApplyRadio_Click")
            Assert.Equal("", dev.Last("STORED 26", 10))
            ' Yes answers the confirmation and OK the success message that follows it.
            Answer("Yes", "OK")
            Click("butTechApplyRadio_Click")
            Assert.Contains("Configuration Success", Dialogs.Last)
            Assert.Contains("NetID=60 ", dev.Last("STORED 26"))
        End Using
    End Sub

    <Fact>
    Public Sub Tech_apply_checks_the_WEP_key_and_addresses_of_a_WiFi_radio()
        Using dev As New StandIn("wifi")
            Click("butDevConfigRead_Click")
            Run(Sub()
                    frmServer.chkTechWifiUseWEP.Checked = True
                    ' This key has 25 characters, one short of the 26 required; the next adds G,
                    ' which is not hex, and the third, all lowercase hex, passes.
                    frmServer.txtTech_Wifi_PassPhrase.Text = "0123456789ABCDEF012345678"
                End Sub)
            Answer("OK")
            Click("butTechApplyRadio_Click")
            Assert.Contains("exactly 26 characters", Dialogs.Last)
            Run(Sub() frmServer.txtTech_Wifi_PassPhrase.Text = "0123456789ABCDEF012345678G")
            Answer("OK")
            Click("butTechApplyRadio_Click")
            Assert.Contains("must be Hexadecimals", Dialogs.Last)
            Run(Sub()
                    frmServer.txtTech_Wifi_PassPhrase.Text = "0123456789abcdef0123456789"
                    frmServer.txtTech_Wifi_GatewayIP.Text = "192.168.1.300"
                End Sub)
            Answer("OK")
            Click("butTechApplyRadio_Click")
            Assert.Contains("Invalid Gateway IP format", Dialogs.Last)
            Run(Sub() frmServer.txtTech_Wifi_GatewayIP.Text = "10.0.0.1")
            Answer("OK")
            Click("butTechApplyRadio_Click")
            Assert.Contains("Configuration Success", Dialogs.Last)
            Assert.Contains("Gateway_IP=1,0,0,10 ", dev.Last("STORED 25"))
            ' Unchecks WEP on the shared form so the tests that follow start without it.
            Run(Sub() frmServer.chkTechWifiUseWEP.Checked = False)
        End Using
    End Sub

    <Fact>
    Public Sub A_device_that_does_not_answer_gets_the_did_not_respond_message()
        Using dev As New StandIn("900 mute")
            Answer("OK")
            Click("butDevConfigRead_Click")
            Assert.Contains("VPx did not respond to Configuration Data Request", Dialogs.Last)
            Run(Sub() Assert.False(frmServer.panStandardData.Visible))
        End Using
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
        End Using
        Using dev As New StandIn("900 mute")
            Answer("OK")
            Click("butApplyHW_Click")
            Assert.Contains("did not respond to Apply Hardware Configuration", Dialogs.Last)
            ' Command 34 is &H22, the write of the first hardware channel's block; exactly two
            ' such frames, and no other command starting with 3, show the apply was tried twice
            ' and then stopped.
            Assert.Equal({"IGNORED 34", "IGNORED 34"}, dev.Lines.Where(Function(l) l.StartsWith("IGNORED 3")))
        End Using
    End Sub
End Class
