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
                    Assert.Equal("AD", frmServer.txtTech_RF_NetID.Text)
                End Sub)
        End Using
        Assert.Empty(Dialogs)
    End Sub
End Class
