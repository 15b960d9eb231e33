' Loads a comma-separated VPx log into the form and summarizes it per serial number in dgvG5Log.
' butOpenVPxLog_Click reads every line, turns its hex payload into bytes, checks it with
' ValidateG5Log and fills the shared G5Log array with a timestamp, command label, sequence number
' and serial, while status responses also append to the shared LinkPartner list.
' G5Log_CreateSummary then walks G5Log, creates one grid row per serial the first time it sees it,
' and adds counts, firmware text and AP serial lists to that row through FindSN_Row, so it must
' run after parsing has filled G5Log. The rest switches timers on tab change and echoes serial
' text to the screen and an optional log file.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports System.Security.Permissions

Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

#Region "G5 Variables"

#End Region


    Private Sub butOpenVPxLog_Click(sender As Object, e As EventArgs) Handles butOpenVPxLog.Click
        Dim strTemp As String
        Dim strData() As String
        Dim dgvTime As Long
        Dim i As Integer

        blnNewOpen = True
        ' Selecting All means the first summary of the new file ignores the date pickers.
        rbG5View_All.Checked = True

        OpenFileDialog1.InitialDirectory = strInitialDirectory
        OpenFileDialog1.Title = "Open VPx Log File"
        OpenFileDialog1.Filter = "VPx Log Files (*.txt)|*.txt|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1

        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            strTemp = OpenFileDialog1.FileName
            If strTemp = "" Then Exit Sub
            dgvG5Log.RowCount = 0
            dgvG5Log.Refresh()
            panStandardData.Visible = False
            panG5Log.Top = 77
            panG5Log.Left = 10
            panG5Log.Visible = True
            lblG5LogStatus.Visible = True
            pbG5Log.Value = 0
            pbG5Log.Visible = True
            ' The test is on the whole path, so a folder name containing "VPC" also routes the
            ' file to VPCLog_ParseDataLine instead of the parsing below.
            blnIsVPC_Log = strTemp.Contains("VPC")

            SetInitialDirectory(strTemp)

            If blnIsVPC_Log Then
                VPCLog_ParseDataLine(strTemp)
            Else
                ' LinkPartner starts empty for each G5 file; AddLinkPartnerToLog grows it by one
                ' entry per matching status response.
                ReDim LinkPartner(-1)

                Me.Cursor = Cursors.WaitCursor
                strG5Log = System.IO.File.ReadAllLines(strTemp)
                ' G5Log is sized to the line count, but only nCount entries get filled; lines
                ' skipped at the comma test leave default entries at the end, whose Nothing fields
                ' G5Log_CreateSummary blanks before use.
                ReDim G5Log(strG5Log.Length - 1)
                Dim nPercent As Integer
                Dim nLastPercent As Integer
                Dim strTempText As String
                nPercent = 0
                nLastPercent = 0
                Dim blnFirst As Boolean = True
                Dim dtFirst As Date
                Dim dtLast As Date
                Dim nCount As Integer = 0
                For i = 0 To strG5Log.Length - 1
                    ' A line without a comma has no payload field, so it is skipped without using
                    ' a G5Log slot.
                    If Not strG5Log(i).Contains(",") Then Continue For
                    strData = strG5Log(i).Split(",")
                    ' Val reads the leading number of the first field; a non-numeric field gives
                    ' 0.
                    dgvTime = Val(strData(0))

                    Dim dtTemp = G5TimetoDate(dgvTime)
                    ' dtLast is overwritten on every parsed line, so after the loop it holds the
                    ' last line's local time, while dtFirst keeps the first.
                    dtLast = dtTemp.ToLocalTime
                    If True Then
                        If blnFirst Then
                            blnFirst = False
                            dtFirst = dtLast
                        End If
                        G5Log(nCount).dtVSC_TimeStamp = dtTemp
                        G5Log(nCount).strVSC_RawTimeStamp = dgvTime
                        ' When the payload field contains a run of three spaces, the first 10
                        ' characters and everything from index 11 on are each trimmed and rejoined
                        ' with one space, so the split below yields single tokens; character 10
                        ' itself is dropped.
                        If strData(1).Contains("   ") Then
                            strTempText = strData(1).Substring(0, 10).Trim
                            strTempText &= " " & strData(1).Substring(11).Trim
                        Else
                            strTempText = strData(1)
                        End If

                        If strData.Count > 2 Then
                            G5Log(nCount).strData = strData(2)
                        End If

                        Dim strTempData() As String = strTempText.Split(" ")
                        Dim DataBytes() As Byte
                        ReDim DataBytes(strTempData.Count - 1)
                        For j = 0 To strTempData.Count - 1
                            ' Each token is read as hex and And 255 keeps the low byte; a token
                            ' that is not hex gives 0. For example "47 35 10" becomes 71, 53, 16.
                            DataBytes(j) = Val("&H" & strTempData(j)) And 255
                        Next

                        ' In this branch blnIsVPC_Log is False, so strData ends up as the
                        ' normalized hex text, which G5Log_CreateSummary later splits again.
                        If Not (blnIsVPC_Log) Then
                            G5Log(nCount).strData = strTempText
                        End If

                        ' These are the same header bytes ValidateG5Log checks (&H47, &H35); a
                        ' line of fewer than three tokens is "N/A".
                        If DataBytes.Length > 2 AndAlso DataBytes(0) = 71 AndAlso DataBytes(1) = 53 Then
                            ' The command byte is stored as two hex digits, so 16, 32, 64, 65 and
                            ' 66 become "10", "20", "40", "41" and "42"; the labels appended below
                            ' give strings such as "10  DATA" that G5Log_CreateSummary matches by
                            ' prefix or exactly.
                            G5Log(nCount).Command = Format(DataBytes(2), "X2")
                            G5Log(nCount).strSN = ""
                            ' The serial is bytes 4 to 7 read as a little-endian UInt32, so 3D 2C
                            ' 1B 0A shows as "0A1B2C3D"; a payload of 8 bytes or fewer keeps an
                            ' empty serial and is never validated.
                            If DataBytes.Length > 8 Then G5Log(nCount).strSN = Format(System.BitConverter.ToUInt32(DataBytes, 4), "X8")
                            Dim n2 As Integer
                            If G5Log(nCount).strSN <> "" Then
                                ' Validation runs only once a serial exists; on failure the
                                ' command label gets an "ERR: " prefix, but the bytes are still
                                ' handed to G5Log_ParseDataLine.
                                n2 = ValidateG5Log(DataBytes)
                                If n2 = CUSTOM_ERR_CODE.SUCCESS Then
                                    G5Log(nCount).SeqNum = Format(DataBytes(3), "X2")
                                    G5Log(nCount).strSN = Format(System.BitConverter.ToUInt32(DataBytes, 4), "X8")
                                    If DataBytes(2) = 16 Then '  >>>>>>>>>>>>>>>>>>>>    G5 Data Message    <<<<<<<<<<<<<<<<<<<<
                                        G5Log_ParseDataLine(DataBytes, nCount)
                                        G5Log(nCount).Command &= "  DATA"
                                    ElseIf DataBytes(2) = 32 Then ' >>>>>>>>>>>>>>>>>>>>    G5 LinkStream Message    <<<<<<<<<<<<<<<<<<<<
                                        Dim uintBSM_TS = System.BitConverter.ToUInt32(DataBytes, 12)
                                        Dim utcLinkStreamTime As Date = G5TimetoDate(uintBSM_TS)
                                        ' For link-stream lines the reading time is set to the
                                        ' same value as dtVSC_TimeStamp, so the summary's
                                        ' 110-second backfill test sees a zero gap and counts them
                                        ' as received.
                                        G5Log(nCount).Data.dtTimeStamp = dtTemp
                                        G5Log(nCount).Command &= "  AP LINK"

                                    ElseIf DataBytes(2) = 64 Then ' >>>>>>>>>>>>>>>>>>>>    G5 ACK STD Message    <<<<<<<<<<<<<<<<<<<<
                                        G5Log(nCount).Command &= "  ACK STD"
                                        Dim uintBSM_TS = System.BitConverter.ToUInt32(DataBytes, 9)
                                        dtTemp = G5TimetoDate(uintBSM_TS)
                                    ElseIf DataBytes(2) = 65 Then ' >>>>>>>>>>>>>>>>>>>>    G5 ACK CMD Message    <<<<<<<<<<<<<<<<<<<<
                                        G5Log(nCount).Command &= "  ACK CMD"
                                    ElseIf DataBytes(2) = 66 Then ' >>>>>>>>>>>>>>>>>>>>    G5 RESP Message    <<<<<<<<<<<<<<<<<<<<
                                        If DataBytes(9) = 22 Then ' >>>>>>>>>>>>>>>>>>>>>    G5 Status Message    <<<<<<<<<<<<<<<<<<<<
                                            G5Log(nCount).Command &= "  RESP STAT"
                                            G5Log(nCount).strLastLinkPartner = ""
                                            ' nStatType picks a class from the first two hex
                                            ' digits of the serial and stays 99 when none matches;
                                            ' only class 2 reads a partner serial from bytes 20 to
                                            ' 23 (little-endian), stores it on the entry and
                                            ' records it in LinkPartner with the entry's receive
                                            ' time.
                                            Dim nStatType As Integer = 99
                                            Dim strThisSN = G5Log(nCount).strSN
                                            If strThisSN.StartsWith("52") Or strThisSN.StartsWith("53") Then nStatType = 2
                                            If strThisSN.StartsWith("54") Or strThisSN.StartsWith("54") Then nStatType = 1
                                            If strThisSN.StartsWith("56") Or strThisSN.StartsWith("57") Then nStatType = 4
                                            If strThisSN.StartsWith("50") Or strThisSN.StartsWith("51") Then nStatType = 3
                                            If nStatType = 2 Then
                                                Dim uintAP_RawSN = System.BitConverter.ToUInt32(DataBytes, 20)
                                                G5Log(nCount).strLastLinkPartner = Format(uintAP_RawSN, "X8")
                                                AddLinkPartnerToLog(G5Log(nCount).dtVSC_TimeStamp, G5Log(nCount).strSN, Format(uintAP_RawSN, "X8"))
                                            End If
                                        ElseIf DataBytes(9) = 24 Then
                                            G5Log(nCount).Command &= "  RESP LINK"
                                        Else
                                            G5Log(nCount).Command &= "  RESP " & Format(DataBytes(9), "X2")
                                        End If
                                    End If
                                Else
                                    G5Log(nCount).Command = "ERR: " & ErrCodeDescription(n2) & " for " & G5Log(nCount).Command
                                    G5Log_ParseDataLine(DataBytes, nCount)
                                End If
                            End If
                        Else
                            G5Log(nCount).Command = "N/A"
                            G5Log(nCount).SeqNum = ""
                        End If

                        nCount += 1

                    End If
                    nPercent = 100 * i / strG5Log.Length
                    If nPercent > 100 Then nPercent = 100
                    If nPercent <> nLastPercent Then
                        nLastPercent = nPercent
                        pbG5Log.Value = nLastPercent / 2
                    End If
                Next

                ' If no line had a comma, dtFirst and dtLast keep their default values in this
                ' text.
                lblG5LogStatus.Text = "G5 Log Range:  From " & dtFirst.ToString & " to " & dtLast.ToString
                lblG5LogStatus.Visible = True
                ' The pickers are first widened to fixed bounds so that the narrower range below
                ' can be applied without MinDate ever exceeding MaxDate, which DateTimePicker
                ' rejects, whatever range a previously opened file left behind.
                dtpG5_From.MinDate = New Date(633979008000000000)
                dtpG5_From.MaxDate = New Date(662380416000000000)
                dtpG5_To.MinDate = New Date(633979008000000000)
                dtpG5_To.MaxDate = New Date(662380416000000000)
                ' A one-minute margin on each side keeps the first and last entries selectable.
                ' A file without log lines has no range to set.
                If Not blnFirst Then
                    dtpG5_From.MinDate = DateAdd(DateInterval.Minute, -1, dtFirst)
                    dtpG5_From.MaxDate = DateAdd(DateInterval.Minute, 1, dtLast)
                    dtpG5_From.Value = dtFirst
                    dtpG5_To.MinDate = DateAdd(DateInterval.Minute, -1, dtFirst)
                    dtpG5_To.MaxDate = DateAdd(DateInterval.Minute, 1, dtLast)
                    dtpG5_To.Value = dtLast
                End If
                ' The pickers stay disabled while All is selected; G5Log_CreateSummary reads their
                ' values only when rbG5View_All is not checked.
                dtpG5_From.Enabled = False
                dtpG5_To.Enabled = False
                dtpG5_From.Visible = True
                dtpG5_To.Visible = True
                lblG5RangeFrom.Visible = True
                lblG5RangeTo.Visible = True

                blnNewOpen = False
                ' Builds the grid from the G5Log entries just filled, so it has to follow parsing.
                G5Log_CreateSummary()

                pbG5Log.Visible = False
                Me.Cursor = Cursors.Default

            End If
        End If

    End Sub
    ''' <summary>
    ''' Appends one record by growing the array by one; LinkPartner must already be an array, even
    ''' an empty one, which the ReDim at the start of G5 parsing ensures.
    ''' </summary>
    Private Sub AddLinkPartnerToLog(dtUTC As Date, strSN As String, strAPSN As String)
        ReDim Preserve LinkPartner(LinkPartner.Count)
        LinkPartner(LinkPartner.Count - 1).strSN = strSN
        LinkPartner(LinkPartner.Count - 1).strLinkPartner = strAPSN
        LinkPartner(LinkPartner.Count - 1).dtUTC = dtUTC
    End Sub
    ''' <summary>
    ''' Rebuilds dgvG5Log from G5Log: one row per serial for entries inside the date filter, then
    ''' sorting, renumbering, the signal-quality percentage, the AP lists and finally
    ''' strSNs_and_LinkPartners. Any runtime error resumes at the next statement through the handler
    ''' at the end, so a bad entry skips single steps instead of aborting the summary.
    ''' </summary>
    Private Sub G5Log_CreateSummary()
        Dim strSNs As String
        Dim indx As Integer
        Dim indxLinkParner As Integer
        Dim i As Integer
        Dim nStartDataRow As Integer
        Dim nLastCount As Integer
        Dim nTemp As Integer
        Dim strSN As String
        Dim blnIsInCriteria As Boolean


        dgvG5Log.RowCount = 0
        dgvG5Log.Visible = True

        On Error GoTo errorhandler

        strSNs = ""
        indx = 0
        indxLinkParner = 0

        Me.Cursor = Cursors.WaitCursor

        Dim blnFirstValid As Boolean

        blnFirstValid = True

        For i = 0 To G5Log.Count - 1
            ' Slots that parsing never filled have Nothing fields; blanking them lets the string
            ' tests below run.
            If G5Log(i).strSN Is Nothing Then G5Log(i).strSN = ""
            If G5Log(i).Command Is Nothing Then G5Log(i).Command = ""
            ' Second half of the progress bar, from 49 up to 99.
            nTemp = 100 * i / (G5Log.Count - 1)
            If nTemp > 100 Then nTemp = 100
            If nTemp <> nLastCount Then
                nLastCount = nTemp
                pbG5Log.Value = 49 + (nLastCount / 2)
            End If

            strSN = G5Log(i).strSN

            If rbG5View_All.Checked Then
                blnIsInCriteria = True
            Else
                ' With a date range selected, an entry counts only if its local receive time lies
                ' between the two picker values, both ends included.
                If G5Log(i).dtVSC_TimeStamp.ToLocalTime >= dtpG5_From.Value And G5Log(i).dtVSC_TimeStamp.ToLocalTime <= dtpG5_To.Value Then
                    blnIsInCriteria = True
                Else
                    blnIsInCriteria = False
                End If
            End If

            If blnIsInCriteria Then
                ' strSNs collects seen serials separated by "|"; a serial found anywhere in that
                ' text is treated as already having a row, and an empty serial always matches, so
                ' blank entries never create a row of their own.
                If Not (strSNs.Contains(G5Log(i).strSN)) Then
                    strSNs &= G5Log(i).strSN & "|"
                    dgvG5Log.RowCount += 1
                    indx = dgvG5Log.RowCount - 1

                    dgvG5Log.Rows(indx).Cells("g5Log_Col_IDX").Value = indx + 1
                    dgvG5Log.Rows(indx).Cells("g5Log_Col_VSC_TS").Value = G5Log(i).dtVSC_TimeStamp
                    dgvG5Log.Rows(indx).Cells("g5Log_Col_SN").Value = G5Log(i).strSN
                    dgvG5Log.Rows(indx).Cells("g5Log_Col_3").Value = 0 ' Recieved VSC Records
                    dgvG5Log.Rows(indx).Cells("g5Log_Col_4").Value = 0 ' LOG Count
                    dgvG5Log.Rows(indx).Cells("g5Log_Col_5").Value = 0.0 '' Waveform #
                    dgvG5Log.Rows(indx).Cells("g5Log_Col_6").Value = 0 ''ERR Count

                    '  >>>>>>>>>>>>>>>>>>>>         Header Messages         <<<<<<<<<<<<<<<<<<<<
                    '=================================================================================
                    If blnFirstValid Then
                        nStartDataRow = indx
                    End If


                    ' The first entry of a serial creates its row and, when it is a data entry,
                    ' also counts as one received record with its reading time shown; any other
                    ' first entry leaves the counters at 0.
                    If G5Log(i).Command.StartsWith("10") Or G5Log(i).Command.StartsWith("<VPCSTD") Then
                        dgvG5Log.Rows(indx).Cells("g5Log_Col_VSC_TS").Value = G5Log(i).dtVSC_TimeStamp
                        dgvG5Log.Rows(indx).Cells("g5Log_Col_VPX_RDG_TS").Value = G5Log(i).Data.dtTimeStamp
                        dgvG5Log.Rows(indx).Cells("g5Log_Col_3").Value = 1 ' Recieved VSC Records
                    End If
                    g5Log_LinkPartner.Visible = True
                    g5Log_APCount.Visible = g5Log_LinkPartner.Visible
                    g5Log_FW_Ver.Visible = g5Log_LinkPartner.Visible
                    dgvG5Log.Rows(indx).Cells("g5Log_LinkPartner").Value = ""
                    If G5Log(i).strLastLinkPartner <> "" Then
                        If G5Log(i).strSN.StartsWith("B5") Then
                            dgvG5Log.Rows(indx).Cells("g5Log_LinkPartner").Value = ""
                        Else
                            dgvG5Log.Rows(indx).Cells("g5Log_LinkPartner").Value = G5Log(i).strLastLinkPartner
                        End If
                    End If

                    '  >>>>>>>>>>>>>>>>>>>>         Data Messages         <<<<<<<<<<<<<<<<<<<<
                    '=================================================================================
                ElseIf G5Log(i).Command.StartsWith("10") Or G5Log(i).Command.StartsWith("<VPCSTD") Or G5Log(i).Command.StartsWith("20") Then
                    indxLinkParner = FindSN_Row(G5Log(i).strSN)
                    If indxLinkParner <> -1 Then
                        ' A reading taken more than 110 seconds before it was received counts as
                        ' backfill: read at 12:00:00 and received at 12:02:00 gives 120 seconds,
                        ' so LOG Count rises and "10  DATA" becomes "10  DATA OLD"; a 60-second
                        ' gap counts as received instead.
                        If DateDiff(DateInterval.Second, G5Log(i).Data.dtTimeStamp, G5Log(i).dtVSC_TimeStamp) > 110 Then ' Recieved VSC Records
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_Col_4").Value += 1
                            G5Log(i).Data.blnWasBackFill = True
                            If G5Log(i).Command = "10  DATA" Then
                                G5Log(i).Command = "10  DATA OLD"
                            ElseIf G5Log(i).Command = "<VPCSTD" Then
                                G5Log(i).Command = "<VPCSTD OLD"
                            End If
                        Else
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_Col_3").Value += 1 ' Recieved VSC Records
                            G5Log(i).Data.blnWasBackFill = False
                        End If

                        '  >>>>>>>>>>>>>>>>>>>>         G5 LinkStream Message         <<<<<<<<<<<<<<<<<<<<
                        '===========================================================================================
                        If G5Log(i).Command = "20  AP LINK" Then
                            ' The stored hex text is split again to recover bytes; bytes 10 and 11
                            ' form a little-endian build number, so 03 00 gives 3.
                            Dim strTemp As String = G5Log(i).strData
                            Dim strTempData() As String = strTemp.Split(" ")
                            Dim DataBytes(strTempData.Length) As Byte
                            For j = 0 To strTempData.Length - 1
                                DataBytes(j) = Val("&H" & strTempData(j))
                            Next
                            Dim uintBuildNumber As UInt16
                            uintBuildNumber = DataBytes(10) + (256 * DataBytes(11))
                            Dim blnHasAP_Data As Boolean
                            ' Build 2 reads a five-character board revision from bytes 16 to 20
                            ' and firmware from bytes 22 and 24; builds above 2 show bytes 16 and
                            ' 17 as hex and bytes 18 and 20 as two-digit firmware, so 01 02 05 xx
                            ' 09 shows "01.02 / 05.09"; builds 0 and 1 clear the cell.
                            If uintBuildNumber > 1 Then
                                Dim strBoardRev As String = ""
                                Dim strBoardFirmwareVer As String = ""
                                blnHasAP_Data = True
                                If uintBuildNumber = 2 Then
                                    For j = 16 To 20
                                        strBoardRev &= Chr(DataBytes(j))
                                    Next
                                    strBoardFirmwareVer = Format(DataBytes(22), "0#") & "." & Format(DataBytes(24), "0#")
                                Else
                                    strBoardRev = Format(DataBytes(16), "X2") & "." & Format(DataBytes(17), "X2")
                                    strBoardFirmwareVer = Format(DataBytes(18), "0#") & "." & Format(DataBytes(20), "0#")
                                End If
                                dgvG5Log.Rows(indxLinkParner).Cells("g5Log_FW_Ver").Value = strBoardRev & " / " & strBoardFirmwareVer
                            Else
                                dgvG5Log.Rows(indxLinkParner).Cells("g5Log_FW_Ver").Value = ""

                            End If
                        End If
                    End If


                ElseIf G5Log(i).Command.StartsWith("ERR") Then
                    indxLinkParner = FindSN_Row(G5Log(i).strSN)
                    If indxLinkParner <> -1 Then
                        dgvG5Log.Rows(indxLinkParner).Cells("g5Log_Col_6").Value += 1 ''ERR Count
                    End If
                Else
                    indxLinkParner = FindSN_Row(G5Log(i).strSN)
                    If indxLinkParner <> -1 Then

                        Dim strTemp As String = G5Log(i).Command

                        ' The hex text has three characters per byte, so Substring(30) skips the
                        ' first 10 bytes and dropping the last 6 characters removes the final two
                        ' byte tokens and the space before them, leaving up to eight AP entries.
                        If G5Log(i).Command = "42  RESP LINK" Then
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_LinkBeacon").Value = 0
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_APCount").Tag = ""
                            Dim strAP_APs = ""
                            strTemp = G5Log(i).strData
                            strTemp = strTemp.Substring(30)
                            strTemp = strTemp.Substring(0, strTemp.Length - 6)
                            Dim strAP_Line As String
                            Dim nAP_Count As Integer = 0
                            Dim intLinkBeacon As Integer
                            For j = 0 To 7
                                If (j * 24 + 8) < strTemp.Length Then
                                    ' Each AP entry is 24 characters, i.e. 8 bytes (the last one 23,
                                    ' with no space after it); an entry starting "ff ff ff ff" is an
                                    ' empty slot and is not counted.
                                    strAP_Line = strTemp.Substring((j * 24), Math.Min(24, strTemp.Length - j * 24))
                                    If Not (strAP_Line.StartsWith("ff ff ff ff")) Then
                                        nAP_Count += 1
                                        ' The first four bytes are reversed into an upper-case
                                        ' serial, so "3d 2c 1b 0a" becomes "0A1B2C3D", the same
                                        ' format used for serials elsewhere; each serial is added
                                        ' once, followed by a space.
                                        Dim strAP_SN = (strAP_Line.Substring(9, 2) & strAP_Line.Substring(6, 2) & strAP_Line.Substring(3, 2) & strAP_Line.Substring(0, 2)).ToUpper
                                        If Not (strAP_APs.Contains(strAP_SN)) Then
                                            strAP_APs &= strAP_SN & " "
                                        End If
                                        If j = 0 Then
                                            ' For the first entry, characters 21 and 22 are its
                                            ' eighth byte; only the low three bits are kept, so
                                            ' "0d" gives 5.
                                            Dim strFieldBytes = strTemp.Substring(21, 2)
                                            intLinkBeacon = Val("&H" & strFieldBytes)
                                            intLinkBeacon = intLinkBeacon And 7
                                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_LinkBeacon").Value = intLinkBeacon
                                        End If
                                    End If
                                End If
                            Next
                            ' Each stored serial takes 9 characters, 8 hex digits plus a space, so
                            ' the tag length divided by 9 is the AP count: two serials give 18 / 9
                            ' = 2.
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_APCount").Tag = strAP_APs
                            Dim nTagLen As Integer = dgvG5Log.Rows(indxLinkParner).Cells("g5Log_APCount").Tag.ToString.Length
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_APCount").Value = nTagLen / 9
                        End If
                        If G5Log(i).Command = "42  RESP STAT" Then
                            Dim strTempData = G5Log(i).strData
                            Dim strData() As String = strTempData.Split(" ")
                            ' Firmware is the fourth- and third-last tokens joined by a dot, so a
                            ' line ending "01 07 ab cd" shows "01.07".
                            dgvG5Log.Rows(indxLinkParner).Cells("g5Log_FW_Ver").Value = strData(strData.Length - 4) & "." & strData(strData.Length - 3)
                        End If

                        ' Rows of serials beginning "B5" never show a link partner.
                        If G5Log(i).strLastLinkPartner <> "" Then
                            If G5Log(i).strSN.StartsWith("B5") Then
                                dgvG5Log.Rows(indxLinkParner).Cells("g5Log_LinkPartner").Value = ""
                            Else
                                dgvG5Log.Rows(indxLinkParner).Cells("g5Log_LinkPartner").Value = G5Log(i).strLastLinkPartner
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Rows are sorted by serial and then renumbered so the index column follows the new order.
        dgvG5Log.Sort(g5Log_Col_SN, ListSortDirection.Ascending)

        For i = 0 To dgvG5Log.RowCount - 1
            dgvG5Log.Rows(i).Cells("g5Log_Col_IDX").Value = i + 1
            '  >>>>>>>>>>>>>>>>>>>>         Calc Values         <<<<<<<<<<<<<<<<<<<<
            '=================================================================
            If dgvG5Log.Rows(i).Cells("g5Log_Col_3").Value = 0 Or dgvG5Log.Rows(i).Cells("g5Log_Col_4").Value > dgvG5Log.Rows(i).Cells("g5Log_Col_3").Value Then
                dgvG5Log.Rows(i).Cells("g5Log_Col_5").Value = 0
            Else
                dgvG5Log.Rows(i).Cells("g5Log_Col_5").Value = 100 * (dgvG5Log.Rows(i).Cells("g5Log_Col_3").Value - dgvG5Log.Rows(i).Cells("g5Log_Col_4").Value) / (dgvG5Log.Rows(i).Cells("g5Log_Col_3").Value + dgvG5Log.Rows(i).Cells("g5Log_Col_4").Value)
            End If
            ' A link partner missing from the AP list is put in front of it, adding 9 characters,
            ' so a count of 2 becomes 3.
            If Not (dgvG5Log.Rows(i).Cells("g5Log_APCount").Tag Is Nothing) Then
                If Not (dgvG5Log.Rows(i).Cells("g5Log_LinkPartner").Value Is Nothing) Then
                    If Not (dgvG5Log.Rows(i).Cells("g5Log_APCount").Tag.ToString.Contains(dgvG5Log.Rows(i).Cells("g5Log_LinkPartner").Value.ToString)) Then
                        dgvG5Log.Rows(i).Cells("g5Log_APCount").Tag = dgvG5Log.Rows(i).Cells("g5Log_LinkPartner").Value.ToString & " " & dgvG5Log.Rows(i).Cells("g5Log_APCount").Tag.ToString
                        Dim nTagLen As Integer = dgvG5Log.Rows(i).Cells("g5Log_APCount").Tag.ToString.Length
                        dgvG5Log.Rows(i).Cells("g5Log_APCount").Value = nTagLen / 9
                    End If
                End If
            End If
        Next

        g5Log_Col_5.Visible = True
        g5Log_Col_6.Visible = True

        g5Log_Col_5.DefaultCellStyle.Format = "F1"

        g5Log_Col_SN.Width = 80
        g5Log_Col_3.Width = 80
        g5Log_Col_4.Width = 80
        g5Log_Col_5.Width = 70
        g5Log_Col_6.Width = 50


        g5Log_Col_SN.HeaderText = "SN"
        g5Log_Col_3.HeaderText = "Received #"
        g5Log_Col_4.HeaderText = "LOG Count"
        g5Log_Col_5.HeaderText = "Signal Quality"
        g5Log_Col_6.HeaderText = "ERR Count"
        g5Log_Col_3.Visible = True
        g5Log_Col_4.Visible = False
        g5Log_Col_6.Visible = False
        g5Log_Col_VPX_RSSI.Visible = False
        ' strSNs_and_LinkPartners is rebuilt as "SN|partner*" per sorted row, such as
        ' "0A1B2C3D|11223344*", with the partner blank for "B5" serials.
        strSNs_and_LinkPartners = ""
        For i = 0 To dgvG5Log.RowCount - 1
            If dgvG5Log.Rows(i).Cells("g5Log_Col_SN").Value.ToString.StartsWith("B5") Then
                dgvG5Log.Rows(i).Cells("g5Log_LinkPartner").Value = ""
            End If
            strSNs_and_LinkPartners += dgvG5Log.Rows(i).Cells("g5Log_Col_SN").Value & "|" & dgvG5Log.Rows(i).Cells("g5Log_LinkPartner").Value & "*"
        Next

        Me.Cursor = Cursors.Default

        Exit Sub
errorhandler:
        Resume Next
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Returns the index of the first grid row whose SN cell equals Row_SN, or -1 when none does;
    ''' the search is linear over all rows.
    ''' </summary>
    Private Function FindSN_Row(Row_SN As String) As Integer
        FindSN_Row = -1
        For i = 0 To dgvG5Log.RowCount - 1
            If dgvG5Log.Rows(i).Cells("g5Log_Col_SN").Value = Row_SN Then
                FindSN_Row = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns BAD_HEADER when the first two bytes differ or fewer than 10 bytes are present,
    ''' BAD_CRC when the frame is too short for its length byte or the checksum differs, and the
    ''' initial 0 when every check passes.
    ''' </summary>
    Function ValidateG5Log(ByVal DataBytes() As Byte) As Integer
        Dim blnIsValid As Boolean = True
        Dim b_ErrCode As Integer = 0
        If (DataBytes(0) <> &H47) Or (DataBytes(1) <> &H35) Then
            b_ErrCode = CUSTOM_ERR_CODE.BAD_HEADER
            blnIsValid = False
        End If
        If DataBytes.Length < 10 Then
            b_ErrCode = CUSTOM_ERR_CODE.BAD_HEADER
            blnIsValid = False
        End If
        If blnIsValid Then
            ' Byte 8 is the payload length, and the two checksum bytes follow at 9+length and
            ' 10+length: length 4 puts them at 13 and 14, so at least 15 bytes are required.
            Dim uin_DataLength As Integer = DataBytes(8)
            Dim MesgCRCbytes(1) As Byte
            If 10 + uin_DataLength > DataBytes.Length - 1 Then
                b_ErrCode = CUSTOM_ERR_CODE.BAD_CRC
                blnIsValid = False
            Else
                MesgCRCbytes(0) = DataBytes(9 + uin_DataLength)
                MesgCRCbytes(1) = DataBytes(10 + uin_DataLength)

                ' The stored checksum is read little-endian and compared with the value
                ' CalcCRCforByteArray computes from the frame with start 0 and end length+8.
                Dim MesgCRC As UInt16 = System.BitConverter.ToUInt16(MesgCRCbytes, 0)
                Dim CalcCRC As UInt16 = CalcCRCforByteArray(0, uin_DataLength + 8, DataBytes)

                If MesgCRC <> CalcCRC Then
                    b_ErrCode = CUSTOM_ERR_CODE.BAD_CRC
                    blnIsValid = False
                End If
            End If
        End If

        Return (b_ErrCode)
    End Function


#Region "Data Collection"

    ''' <summary>
    ''' Does nothing while the form's Tag is Nothing or "INIT"; the first call only sets "INIT".
    ''' Once other code sets another Tag, tab index 5 runs tmrAP_Comm instead of tmrSerial, and
    ''' every other tab does the reverse and also stops tmrGetData and unchecks chkGetData.
    ''' </summary>
    Private Sub Tab_Main_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab_Main.SelectedIndexChanged
        If Me.Tag = Nothing Then Me.Tag = "INIT"
        If Me.Tag = "INIT" Then Exit Sub
        If Tab_Main.SelectedIndex = 5 Then
            butListen.Text = "Enable Listen"
            tmrSerial.Enabled = False
            tmrAP_Comm.Enabled = True
        Else
            tmrAP_Comm.Enabled = False
            butListen.Text = "Stop Listen"
            tmrSerial.Enabled = True
            chkGetData.Checked = False
            tmrGetData.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' The optional time stamp goes only to the text box; the file receives the raw text, one entry
    ''' per line.
    ''' </summary>
    Public Sub txtSerialDataAppendText(strData As String)
        If chkWithTimeStamp.Checked Then
            txtSerialData.AppendText(Environment.NewLine & "[" & Now.ToString & "]  " & strData)
        Else
            txtSerialData.AppendText(Environment.NewLine & strData)
        End If
        ' While logging, lblLogToFileName holds the chosen file; it is empty otherwise.
        If lblLogToFileName.Text <> "" Then System.IO.File.AppendAllText(lblLogToFileName.Text, strData & Environment.NewLine)
    End Sub
#End Region

End Class
