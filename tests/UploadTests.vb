Public Class UploadTests
    ''' <summary>
    ''' A fresh GUID per run keeps these files apart from other runs and from unrelated temp files.
    ''' </summary>
    Private Shared ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath, "vcat-upload-" & Guid.NewGuid.ToString("N"))

    Private Shared Function MakeFile(ByVal strName As String, ByVal intSize As Integer, Optional ByVal strText As String = "") As String
        ' The array has intSize bytes, with upper bound intSize - 1. Each byte is (i * 7) And 255,
        ' so byte 37 is 259 And 255 = 3.
        Dim bytFile(intSize - 1) As Byte
        For i = 0 To intSize - 1
            bytFile(i) = CByte((i * 7) And 255)
        Next
        ' The text lands at offset 100, so intSize must exceed 100 plus the text length.
        If strText <> "" Then Text.Encoding.ASCII.GetBytes(strText).CopyTo(bytFile, 100)
        Dim strPath As String = IO.Path.Combine(Folder, strName)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strPath))
        IO.File.WriteAllBytes(strPath, bytFile)
        Return strPath
    End Function

    <Fact>
    Public Sub Upgrade_firmware_sends_the_image_and_reads_back_its_revision()
        Dim strFW As String = MakeFile("VPx_900_fw.bin", 3000, "FWREV:2.00.01 ")
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Answer(strFW)
            Click("butTech_FW_UpgradeFW_Click")
            ' The CRC covers bytes 0 to 2999, the whole 3000-byte file, and is compared in hex.
            Assert.Equal("FILE REQUEST firmware size 3000 crc " & Hex(CalcCRCforByteArray(0, 2999, IO.File.ReadAllBytes(strFW))), dev.Last("FILE REQUEST"))
            Assert.Equal("FIRMWARE 3000 bytes, CRC OK, revision 2.00.01", dev.Last("FIRMWARE"))
            Run(Sub()
                    Assert.Equal("2.00.01", frmServer.txtTech_FW.Text)
                    Assert.Equal("Firmware Rev. 2.00.01 uploaded.", frmServer.lblUploadProgress.Text)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Upgrade_firmware_refuses_other_files_and_asks_about_another_radio()
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Answer(MakeFile("VPx_900_fw.hex", 300), "OK")
            Click("butTech_FW_UpgradeFW_Click")
            Assert.Contains("Invalid File Type", Dialogs.Last)
            Answer(MakeFile("VPx_WiFi_fw.bin", 300), "No")
            Click("butTech_FW_UpgradeFW_Click")
            Assert.Contains("does not match the current radio type (900 MHz)", Dialogs.Last)
            ' An empty result means neither refused file produced a file request.
            Assert.Equal("", dev.Last("FILE REQUEST", 10))
        End Using
    End Sub

    <Fact>
    Public Sub Upload_images_sends_one_file_or_every_image_in_its_folder()
        Dim strLogo As String = MakeFile("logo.lcd", 700)
        MakeFile("big.fnt", 400)
        MakeFile("notes.txt", 50)
        Using dev As New StandIn("900")
            Click("butDevConfigRead_Click")
            Answer(strLogo, "No")
            Click("butTech_FW_UploadImage_Click")
            Assert.Equal("IMAGE logo.lcd 700 bytes, CRC OK", dev.Last("IMAGE"))
            Run(Sub() Assert.Equal("logo.lcd Uploaded OK", frmServer.lblUploadProgress.Text))
            Answer(strLogo, "Yes")
            Click("butTech_FW_UploadImage_Click")
            Assert.Equal("IMAGE big.fnt 400 bytes, CRC OK", dev.Last("IMAGE big"))
            ' The earlier single upload sent logo.lcd once. The folder upload sends logo.lcd and
            ' big.fnt but not notes.txt, giving three IMAGE lines.
            Assert.Equal(3, dev.Lines.Where(Function(l) l.StartsWith("IMAGE")).Count)
            Run(Sub() Assert.Equal("All Files Uploaded OK", frmServer.lblUploadProgress.Text))
            Answer(MakeFile("notes.txt", 50), "OK")
            Click("butTech_FW_UploadImage_Click")
            Assert.Contains("Invalid File Type", Dialogs.Last)
        End Using
    End Sub
End Class
