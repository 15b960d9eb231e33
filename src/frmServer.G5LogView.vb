' Holds the record layouts for G5 log entries and the form's handlers for the log and tools
' controls. The UTC text box turns what the user types into local time, reading it as a date
' string, a decimal second count or a hex second count, and converting counts through
' MesaConversion.G5TimetoDate. The radio buttons switch date-range filtering on and off and call
' G5Log_CreateSummary to rebuild the view. A grid click shows the AP serial numbers kept in a
' cell's Tag.
Partial Public Class frmServer
    Inherits System.Windows.Forms.Form


    'debug counts, to gather statistics to know whether or not we're closer to working well or not

    '####################################### routines below were converted from vb6 on 6/23/15

    Public Structure G5LogSensorData_Def
        Dim dtTimeStamp As Date
        Dim CFG_CRC As String
        Dim CHAN_MASK As String
        Dim CHAN_1_Status As String
        Dim CHAN_1_Type As String
        Dim CHAN_1_Value As Single
        Dim CHAN_2_Status As String
        Dim CHAN_2_Type As String
        Dim CHAN_2_Value As Single
        Dim BAT_STATUS As Byte
        Dim RSSI As Integer
        Dim blnWasBackFill As Boolean
    End Structure

    ''' <summary>
    ''' One decoded log entry; its sensor fields sit in the nested Data structure.
    ''' </summary>
    Public Structure G5Log_Def
        Dim dtVSC_TimeStamp As Date
        Dim strVSC_RawTimeStamp As String
        Dim SeqNum As String
        Dim Command As String
        Dim Data As G5LogSensorData_Def
        Dim strData As String
        Dim strSN As String
        Dim strLastLinkPartner As String
        Dim strLinkPartnerIndexed As String
    End Structure

    Public Structure LinkPartner_Def
        Dim strSN As String
        Dim strLinkPartner As String
        Dim dtUTC As Date
        ''' <summary>
        ''' Declared with no type, so it is an Object and can hold any boxed value.
        ''' </summary>
        Dim dblElapsed 'double is an object
    End Structure


    Private Sub txtConverUTC_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtConverUTC.TextChanged
        '###################################################
        Dim strEPOCcheck As String = txtConverUTC.Text.Trim

        txtConverLocal.Text = ""

        If strEPOCcheck <> "" Then

            ' take in UTC as comma separated year,month,date or integer seconds vs 1/1/2000
            ' output is local date

            Dim dtCheck As Date
            ' A parsed date with unspecified kind is treated as UTC by ToLocalTime, so the output
            ' is shifted to the local zone.
            If IsDate(strEPOCcheck) Then
                dtCheck = CDate(strEPOCcheck)
                dtCheck = dtCheck.ToLocalTime
                txtConverLocal.Text = dtCheck.ToString
                Return

            End If

            Dim uintEPOCcheck As Long = 0

            Try
                uintEPOCcheck = Val(strEPOCcheck)
                ' Counts below 300000000 seconds (about 9.5 years after 1/1/2000) are rejected.
                ' For example, "1000" is rejected here and then tried again as hex.
                If uintEPOCcheck < 300000000 Then
                    uintEPOCcheck = 0
                End If

            Catch ex As Exception
                uintEPOCcheck = 0

            End Try

            'but also accept if this is supposed to be a hex number
            If uintEPOCcheck = 0 Then
                Try
                    ' Hex fallback: "12AB3456" is rejected as decimal because Val stops at the
                    ' first letter and gives 12. Read as hex it is 313209942, which falls within
                    ' both bounds and is accepted. Non-numeric text such as "abc" gives 2748 and
                    ' is rejected.
                    uintEPOCcheck = Val("&H" & strEPOCcheck)
                    If uintEPOCcheck < 300000000 Then
                        uintEPOCcheck = 0
                    End If
                    ' The upper bound is &H3FFFFFFF (1073741823).
                    If uintEPOCcheck > &H3FFFFFFF Then 'additional check, valid EPOC time will always start with 3
                        uintEPOCcheck = 0
                    End If
                Catch ex As Exception
                    uintEPOCcheck = 0

                End Try

            End If


            ' The comparison is strict, so a value of exactly 300000000 passes the checks above
            ' but still shows N/A.
            If uintEPOCcheck > 300000000 Then
                Try
                    dtCheck = MesaConversion.G5TimetoDate(uintEPOCcheck)
                    dtCheck = dtCheck.ToLocalTime
                    txtConverLocal.Text = dtCheck.ToString

                Catch ex As Exception
                    txtConverLocal.Text = "N/A"

                End Try

            Else
                txtConverLocal.Text = "N/A"

            End If

        End If


    End Sub


    Private Sub butResetStats_Click(sender As System.Object, e As System.EventArgs) Handles butResetStats.Click
        '###################################################
        'this was for debugging, creates practically no point to ever do this anymore 4/6/16

        intDebugTotalXmits = 0
        ' Zeroes every debug transmit and WiFi counter, so the statistics start again from the
        ' next transmission.
        intDebugTotalXmitsFirstTry = 0
        intDebugTotalXmitsLogged = 0
        intDebugTotalXmitsACKd = 0
        intDebugTotalXmitsFirstTryACKd = 0
        intDebugTotalXmitsLoggedACKd = 0
        intDebugTotalXmitsFirstTryFAIL = 0
        intDebugTotalXmitWakeUp = 0
        intDebugWiFiJoinErr = 0

        txtDebugStats.Text = ""

        ' ReDim to -1 leaves LinxAPs as an empty array with zero elements, not Nothing.
        ReDim LinxAPs(-1)

    End Sub


    Private Sub chkTechWiFiUseHash_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTechWiFiUseHash.CheckedChanged

        If chkTechWiFiUseHash.Checked Then
            ' Unchecking the other box fires its own handler. That handler does nothing because
            ' its box is now unchecked, so the two handlers do not loop.
            chkTechWifiUseWEP.Checked = False 'can only be one
        End If

    End Sub


    Private Sub chkTechWifiUseWEP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTechWifiUseWEP.CheckedChanged

        If chkTechWifiUseWEP.Checked Then
            chkTechWiFiUseHash.Checked = False 'can only be one

        End If

    End Sub


    Private Sub rbG5View_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbG5View_All.CheckedChanged

        If rbG5View_All.Checked Then
            dtpG5_From.Enabled = False
            dtpG5_To.Enabled = False
            butG5RangeApply.Visible = False

            ' While blnNewOpen is set, the summary is not rebuilt on this change.
            If Not blnNewOpen Then
                G5Log_CreateSummary()
            End If

        End If

    End Sub


    Private Sub rbG5View_Range_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbG5View_Range.CheckedChanged
        '###################################################
        If rbG5View_Range.Checked Then
            dtpG5_From.Enabled = True
            dtpG5_To.Enabled = True
            butG5RangeApply.Visible = True

        End If

    End Sub


    Private Sub butG5RangeApply_Click(sender As System.Object, e As System.EventArgs) Handles butG5RangeApply.Click
        '###################################################
        G5Log_CreateSummary()

    End Sub


    Private Sub dgvG5Log_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvG5Log.CellClick
        '###################################################
        'show a popup with the AP SN's that make up the channel if the user left-clicks the cell

        If e.ColumnIndex = 10 AndAlso e.RowIndex >= 0 Then
            ' Column 10 is the AP count column. A RowIndex of 0 or more skips header clicks. Rows
            ' with no Tag show nothing.
            If Not dgvG5Log.Rows(e.RowIndex).Cells("g5Log_APCount").Tag Is Nothing Then
                Dim strAPSNs As String = dgvG5Log.Rows(e.RowIndex).Cells("g5Log_APCount").Tag.ToString.Trim
                ' The Tag holds serial numbers separated by spaces, so each one appears on its own
                ' line.
                strAPSNs = strAPSNs.Replace(" ", vbCrLf)
                MsgBox("AP SNs covering: " & Environment.NewLine & strAPSNs, MsgBoxStyle.OkOnly, "APs Convering")
            End If
        End If

    End Sub

End Class
