' Sets up the row layout of the form's configuration grids and can also empty them. InitGrids
' gives each grid a fixed number of rows and writes a label into each row header. The radio grid's
' layout depends on which band radio button is checked when it runs. ClearGrids removes every row
' again, so InitGrids must run before any code reads or fills these grids by row index.
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

#Region "Grids"
    ''' <summary>
    ''' Row index is the only thing that ties a grid row to its setting, so any code that fills or
    ''' reads cells by index relies on the exact order of labels written here. The radio layout is
    ''' chosen once, at call time, so after the band selection changes the method must run again.
    ''' </summary>
    Private Sub InitGrids()

        ' Eight fixed rows; index 7 is a placeholder label.
        dgv_DEV_CFG.RowCount = 8

        dgv_DEV_CFG.Rows(0).HeaderCell.Value = "FW Rev:"
        dgv_DEV_CFG.Rows(1).HeaderCell.Value = "Device SN:"
        dgv_DEV_CFG.Rows(2).HeaderCell.Value = "Fast Xmit Rate (s):"
        dgv_DEV_CFG.Rows(3).HeaderCell.Value = "Sample Rate (s):"
        dgv_DEV_CFG.Rows(4).HeaderCell.Value = "LCD Presence:"
        dgv_DEV_CFG.Rows(5).HeaderCell.Value = "Localization:"
        dgv_DEV_CFG.Rows(6).HeaderCell.Value = "User CFG CRC:"
        dgv_DEV_CFG.Rows(7).HeaderCell.Value = "TBD:"

        ' Twelve rows suits the 900 and 868 layouts; the WiFi branch resizes the grid and the
        ' fallback branch empties it.
        dgv_RADIO_CFG.RowCount = 12

        ' Both sub-GHz bands share one layout; rows 0 to 4 match the first five WiFi rows, and
        ' rows 5 to 11 differ by band.
        If rb_900.Checked Or rb_868.Checked Then

            dgv_RADIO_CFG.Rows(0).HeaderCell.Value = "Max Forward Tries:"
            dgv_RADIO_CFG.Rows(1).HeaderCell.Value = "DC Pwr Radio Timout mS:"
            dgv_RADIO_CFG.Rows(2).HeaderCell.Value = "BAT Pwr Radio Timeout mS:"
            dgv_RADIO_CFG.Rows(3).HeaderCell.Value = "Comm Mode:"
            dgv_RADIO_CFG.Rows(4).HeaderCell.Value = "TBD:"
            dgv_RADIO_CFG.Rows(5).HeaderCell.Value = "Network ID (00-FF):"
            dgv_RADIO_CFG.Rows(6).HeaderCell.Value = "Hop Table IDX (0-5):"
            dgv_RADIO_CFG.Rows(7).HeaderCell.Value = "Max Hop Count (0-6):"
            dgv_RADIO_CFG.Rows(8).HeaderCell.Value = "Transmit Power (0-57):"
            dgv_RADIO_CFG.Rows(9).HeaderCell.Value = "Preffered Link SN:"
            dgv_RADIO_CFG.Rows(10).HeaderCell.Value = "FCC Test Mode (0-4):"
            dgv_RADIO_CFG.Rows(11).HeaderCell.Value = "FCC Test Channel (0-100):"

        ElseIf rb_WiFi.Checked Then

            ' The grid must grow from 12 to 15 rows before labelling, because indexing Rows(12) to
            ' Rows(14) on a 12-row grid is out of range.
            dgv_RADIO_CFG.RowCount = 15


            dgv_RADIO_CFG.Rows(0).HeaderCell.Value = "Max Forward Tries:"
            dgv_RADIO_CFG.Rows(1).HeaderCell.Value = "DC Pwr Radio Timout mS:"
            dgv_RADIO_CFG.Rows(2).HeaderCell.Value = "BAT Pwr Radio Timeout mS:"
            dgv_RADIO_CFG.Rows(3).HeaderCell.Value = "Comm Mode:"
            dgv_RADIO_CFG.Rows(4).HeaderCell.Value = "TBD:"
            dgv_RADIO_CFG.Rows(5).HeaderCell.Value = "SSID:"
            dgv_RADIO_CFG.Rows(6).HeaderCell.Value = "Pass Phrase:"
            dgv_RADIO_CFG.Rows(7).HeaderCell.Value = "Server IP:"
            dgv_RADIO_CFG.Rows(8).HeaderCell.Value = "Server Port:"
            dgv_RADIO_CFG.Rows(9).HeaderCell.Value = "Subnet Mask:"
            dgv_RADIO_CFG.Rows(10).HeaderCell.Value = "Gateway IP:"
            dgv_RADIO_CFG.Rows(11).HeaderCell.Value = "Local IP:"
            dgv_RADIO_CFG.Rows(12).HeaderCell.Value = "DHCP Mode (0,1 or 3):"
            dgv_RADIO_CFG.Rows(13).HeaderCell.Value = "DHCP Timeout Sec:"
            dgv_RADIO_CFG.Rows(14).HeaderCell.Value = "JOIN Timeout Sec:"


        Else
            ' With no band checked the radio grid ends up with zero rows, so other code must not
            ' index into it.
            dgv_RADIO_CFG.RowCount = 0
        End If


        ' CHANNEL 1 SETUP

        dgv_HW_CH1.RowCount = 6

        ' Six coefficients, K0 to K5, per channel; channel 2 below uses the same labels in the
        ' same order.
        dgv_HW_CH1.Rows(0).HeaderCell.Value = "K0:"
        dgv_HW_CH1.Rows(1).HeaderCell.Value = "K1:"
        dgv_HW_CH1.Rows(2).HeaderCell.Value = "K2:"
        dgv_HW_CH1.Rows(3).HeaderCell.Value = "K3:"
        dgv_HW_CH1.Rows(4).HeaderCell.Value = "K4:"
        dgv_HW_CH1.Rows(5).HeaderCell.Value = "K5:"

        dgv_User_CH1.RowCount = 5

        ' Per-channel user settings: a slope and offset, then two alarm limits and a delay in
        ' seconds.
        dgv_User_CH1.Rows(0).HeaderCell.Value = "Cal Slope:"
        dgv_User_CH1.Rows(1).HeaderCell.Value = "Cal Offset:"
        dgv_User_CH1.Rows(2).HeaderCell.Value = "Alarm High:"
        dgv_User_CH1.Rows(3).HeaderCell.Value = "Alarm Low:"
        dgv_User_CH1.Rows(4).HeaderCell.Value = "Alarm Delay (s):"


        ' CHANNEL 2 SETUP  

        dgv_HW_CH2.RowCount = 6

        dgv_HW_CH2.Rows(0).HeaderCell.Value = "K0:"
        dgv_HW_CH2.Rows(1).HeaderCell.Value = "K1:"
        dgv_HW_CH2.Rows(2).HeaderCell.Value = "K2:"
        dgv_HW_CH2.Rows(3).HeaderCell.Value = "K3:"
        dgv_HW_CH2.Rows(4).HeaderCell.Value = "K4:"
        dgv_HW_CH2.Rows(5).HeaderCell.Value = "K5:"

        dgv_User_CH2.RowCount = 5

        dgv_User_CH2.Rows(0).HeaderCell.Value = "Cal Slope:"
        dgv_User_CH2.Rows(1).HeaderCell.Value = "Cal Offset:"
        dgv_User_CH2.Rows(2).HeaderCell.Value = "Alarm High:"
        dgv_User_CH2.Rows(3).HeaderCell.Value = "Alarm Low:"
        dgv_User_CH2.Rows(4).HeaderCell.Value = "Alarm Delay (s):"

        ' Both calibration grids are sized before the copy loop, because the loop indexes channel
        ' 2 rows 0 to 11.
        dgvHW_Cal_CH1.RowCount = 12
        dgvHW_Cal_CH2.RowCount = 12

        dgvHW_Cal_CH1.Rows(0).HeaderCell.Value = "RTD Gain:"
        dgvHW_Cal_CH1.Rows(1).HeaderCell.Value = "RTD Offset:"
        dgvHW_Cal_CH1.Rows(2).HeaderCell.Value = "1 V Gain:"
        dgvHW_Cal_CH1.Rows(3).HeaderCell.Value = "1 V Offset:"
        dgvHW_Cal_CH1.Rows(4).HeaderCell.Value = "5 V Gain:"
        dgvHW_Cal_CH1.Rows(5).HeaderCell.Value = "5 V Offset:"
        dgvHW_Cal_CH1.Rows(6).HeaderCell.Value = "30 V Gain:"
        dgvHW_Cal_CH1.Rows(7).HeaderCell.Value = "30 V Offset:"
        dgvHW_Cal_CH1.Rows(8).HeaderCell.Value = "20 mA Gain:"
        dgvHW_Cal_CH1.Rows(9).HeaderCell.Value = "20 mA Offset:"
        dgvHW_Cal_CH1.Rows(10).HeaderCell.Value = "40 mA Gain:"
        dgvHW_Cal_CH1.Rows(11).HeaderCell.Value = "40 mA Offset:"

        ' Copies the channel 1 labels so both channels show one list; adding a calibration row
        ' means changing both RowCounts, the channel 1 labels and this bound.
        For i As Integer = 0 To 11

            dgvHW_Cal_CH2.Rows(i).HeaderCell.Value = dgvHW_Cal_CH1.Rows(i).HeaderCell.Value

        Next

    End Sub

    ''' <summary>
    ''' Setting RowCount to zero drops each row together with its header label and cell values.
    ''' </summary>
    Private Sub ClearGrids()

        dgv_DEV_CFG.RowCount = 0
        dgv_RADIO_CFG.RowCount = 0

        dgv_HW_CH1.RowCount = 0
        dgv_HW_CH2.RowCount = 0
        dgv_User_CH1.RowCount = 0
        dgv_User_CH2.RowCount = 0
        dgvHW_Cal_CH1.RowCount = 0
        dgvHW_Cal_CH2.RowCount = 0


    End Sub
#End Region

End Class
