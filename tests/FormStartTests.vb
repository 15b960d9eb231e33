Public Class FormStartTests
    <Fact>
    Public Sub Form_starts_with_labelled_grids_and_listen_mode_on()
        Run(Sub()
                Assert.Equal("OK", frmServer.Tag)
                Assert.Equal("FW Rev:", frmServer.dgv_DEV_CFG.Rows(0).HeaderCell.Value)
                Assert.Equal("Device SN:", frmServer.dgv_DEV_CFG.Rows(1).HeaderCell.Value)
                Assert.Equal("K5:", frmServer.dgv_HW_CH2.Rows(5).HeaderCell.Value)
                Assert.Equal("40 mA Offset:", frmServer.dgvHW_Cal_CH2.Rows(11).HeaderCell.Value)
                Assert.Equal("Stop Listen", frmServer.butListen.Text)
                Assert.True(frmServer.tmrSerial.Enabled)
            End Sub)
        Assert.Empty(Errors)
    End Sub
End Class
