Module MesaConversion

    ''' <summary>
    ''' Returns an empty string when intLength is zero or negative.
    ''' </summary>
    Function MyString(ByVal intLength As Integer, ByVal strChar As String) As String
       '######################################
        'creates a string consisiting of intLength copies of strChar
        'strChar should be a single character

        Dim strOut As String = ""

        If intLength >= 1 Then
            For K = 0 To intLength - 1
                strOut = strOut & strChar
            Next
        End If

        Return strOut

    End Function


    Function BAtoSData(ByVal BAPointer As Integer, ByVal blnInvert As Boolean) As Single
        '######################################

    End Function


    Function RFtoSData(ByVal BAPointer As Integer, ByVal blnInverse As Boolean) As Single
        '######################################

    End Function


    ''' <summary>
    ''' Packs the low three bytes, least significant first, one character per byte.
    ''' </summary>
    Function LtoS3(ByVal dumScalar As Long) As String
        '######################################
        'convert long into string, maximum of 3 bytes (e.g. only the last 3 bytes of data)
        Dim BOut As String

        Dim B1, B2, B3, dum1 As Long

        dum1 = dumScalar

        If (dum1 < 0) Then
            'there are no negative numbers in screen saver
            dum1 = 0

        End If
        ' Only the low three bytes are kept, so B3 stays 0-255.
        dum1 = dum1 And &HFFFFFF

        ' Worked example: 70000 gives B3 = 1, B2 = 17 and B1 = 112, since 65536 + 17*256 + 112 =
        ' 70000.
        B3 = Int(dum1 / 65536)
        dum1 = dum1 - B3 * 65536
        B2 = Int(dum1 / 256)
        B1 = dum1 - B2 * 256

        BOut = Chr(B1) & Chr(B2) & Chr(B3)

        LtoS3 = BOut

    End Function


    ''' <summary>
    ''' Each hex digit becomes exactly four binary digits, so "A3" gives "10100011" and the output
    ''' is four times the trimmed input length.
    ''' </summary>
    Function HEX2BIN(ByVal strHEX As String) As String
        '###############################
        'converts a 16-base number to a 2 base number
        Dim Byte2Nib(0 To 15) As String
        Byte2Nib(0) = "0000"
        Byte2Nib(1) = "0001"
        Byte2Nib(2) = "0010"
        Byte2Nib(3) = "0011"
        Byte2Nib(4) = "0100"
        Byte2Nib(5) = "0101"
        Byte2Nib(6) = "0110"
        Byte2Nib(7) = "0111"
        Byte2Nib(8) = "1000"
        Byte2Nib(9) = "1001"
        Byte2Nib(10) = "1010"
        Byte2Nib(11) = "1011"
        Byte2Nib(12) = "1100"
        Byte2Nib(13) = "1101"
        Byte2Nib(14) = "1110"
        Byte2Nib(15) = "1111"

        Dim intLen As Integer
        Dim strNibble As String
        Dim nib As Byte

        strHEX = strHEX.Trim()
        intLen = strHEX.Length
        HEX2BIN = ""

        For i As Integer = 0 To intLen - 1
            strNibble = strHEX.Substring(i, 1)
            nib = Val("&H" & strNibble)
            HEX2BIN = HEX2BIN & Byte2Nib(nib)

        Next

    End Function


    Function StoBA(ByVal BAPointer As Integer, ByVal number As Single) As Integer
        '######################################

    End Function

    Function BAtoText(ByVal StartByte As Integer, ByVal ByteLen As Integer, ByVal blnForceSingleByteMode As Boolean, ByVal blnOnRFBuff As Boolean) As String
        '######################################
        'read text starting at StartByte and being len characters long; MUST be in a byte array mode screen parameter

        BAtoText = ""

        Exit Function

ErrorEscape:
        WriteErrLog("Utilities", "BAtoText", 0, Err.Description)
        Resume Next

    End Function


    ''' <summary>
    ''' Returns 0 for Nothing, empty input or any error.
    ''' </summary>
    Function CSingle(ByVal strInput As String) As Single
        '######################################
        'corrects the stupid val function when input is formated with , as separator instead of .
        'returns 0 if input string empty

        On Error GoTo ErrorEscape

        Dim strSafe As String

        CSingle = 0

        If strInput Is Nothing Then Exit Function

        strInput = strInput.Trim()

        If strInput = "" Then Exit Function

        ' When the culture groups digits with spaces, the spaces are removed ("1 234,5" becomes
        ' 1234.5). Otherwise only the text before the first space is kept, so "12.5 V" becomes
        ' 12.5.
        If (System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator = " ") Then
            strInput = strInput.Replace(" ", "")

        Else
            strInput = strInput.Split(" ")(0)

        End If

        strInput = strInput.Replace("%", "")

        ' Commas are turned into dots before the split. A lone comma is therefore always read as a
        ' decimal point, so "1,234" gives 1.234.
        If strInput.Contains(",") Then
            strInput = strInput.Replace(",", ".")
        End If

        Dim intLoop As Integer
        Dim strFields() As String = strInput.Split(".")

        ' Only the dots are dropped here, not the digits, and the last dot stays as the decimal
        ' point. For example, "1.234.56" becomes "1234.56".
        If strFields.Count > 2 Then
            'rebuild the string discarding anything before the last dot
            strSafe = ""
            For intLoop = 0 To strFields.Count - 2
                strSafe = strSafe + strFields(intLoop)
            Next
            strSafe = strSafe + "." + strFields(strFields.Count - 1)
            strInput = strSafe

        End If

        ' Val always reads "." as the decimal point whatever the culture, which is why the steps
        ' above normalise to a dot.
        Return Val(strInput)

ErrorEscape:
        Return 0

    End Function


    ''' <summary>
    ''' Strings go through CSingle and are then rounded to Integer, so "12,7" gives 13. Other types
    ''' go through CInt, and any error returns 0.
    ''' </summary>
    Function CInteger(ByVal InputObject As Object) As Integer
        '######################################
        Dim strBuffer As New String("")

        On Error GoTo ErrorEscape

        'initialize
        CInteger = 0

        If InputObject Is Nothing Then Exit Function

        If InputObject.GetType.ToString() = strBuffer.GetType.ToString() Then
            ' input is string, perform string conversion
            strBuffer = InputObject
            Return CSingle(strBuffer)

        Else
            ' just convert as required
            Return CInt(InputObject)

        End If

ErrorEscape:
        Return 0

    End Function


    ''' <summary>
    ''' Follows the same steps as CSingle but keeps Double precision.
    ''' </summary>
    Function CDouble(ByVal strInput As String) As Double
        '######################################
        'corrects the stupid val function when input is formated with , as separator instead of .
        'returns 0 if input string empty

        On Error GoTo ErrorEscape

        Dim strSafe As String

        CDouble = 0

        If strInput Is Nothing Then Exit Function

        strInput = strInput.Trim()

        If strInput = "" Then Exit Function

        If (System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator = " ") Then
            strInput = strInput.Replace(" ", "")

        Else
            strInput = strInput.Split(" ")(0)

        End If

        strInput = strInput.Replace("%", "")

        If strInput.Contains(",") Then
            strInput = strInput.Replace(",", ".")
        End If

        Dim intLoop As Integer
        Dim strFields() As String = strInput.Split(".")

        If strFields.Count > 2 Then
            'rebuild the string discarding anything before the last dot
            strSafe = ""
            For intLoop = 0 To strFields.Count - 2
                strSafe = strSafe + strFields(intLoop)
            Next
            strSafe = strSafe + "." + strFields(strFields.Count - 1)
            strInput = strSafe

        End If

        Return Val(strInput)

ErrorEscape:
        Return 0

    End Function


    Function BAtoL(ByVal StartByte As Integer, ByVal ByteLen As Integer, ByVal blnOnRFBuff As Boolean) As Long
        '######################################
    End Function


    ''' <summary>
    ''' The count is seconds after 1/1/2000, so 86400 gives one day past that base. The result
    ''' carries no time zone, and callers treat it as UTC.
    ''' </summary>
    Function G5TimetoDate(ByVal SysTime As UInt32) As Date
        '######################################

        Dim Now1 As Date = #1/1/2000#
        G5TimetoDate = DateAdd(DateInterval.Second, SysTime, Now1)

    End Function

    ''' <summary>
    ''' This is the inverse of G5TimetoDate. The result is unsigned, so SysDate must not be earlier
    ''' than the base.
    ''' </summary>
    Function DateToG5Time(ByVal SysDate As Date) As UInt32
        '######################################

        Dim Now1 As Date = #1/1/2000#
        DateToG5Time = DateDiff(DateInterval.Second, Now1, SysDate)

    End Function


    Function TextToBA(ByVal BAPointer As Integer, ByVal Blen As Integer, ByVal MyStr As String, ByVal blnForceSingleByteMode As Boolean) As Integer
        '######################################
        'converts a string to a byte array
        'blen parameter is ignored, it's a holdover from the banters where you didn't configure to the # of characters, only the # of bytes (e.g. font horiz width)
        'the length of the variable in the byte array has variable size
        'always returns 0
        'blnForceSingleByteMode is a override to make sure that this is in single byte mode.  Attempts to  write to double byte indexes will cause the program to go back to the previous screen

        On Error GoTo ErrorEscape


        Exit Function

ErrorEscape:
        WriteErrLog("Utilities", "TextToBA", 0, Err.Description)
        Resume Next

    End Function


    Function LtoBA(ByVal BAPointer As Integer, ByVal dumScalar As Integer, ByVal Blen As Integer) As Integer
        '######################################

    End Function


    Sub WriteErrLog(ByVal FormName As String, ByVal RoutineName As String, ByVal CodeLine As Integer, ByVal Description As String)
        '######################################
        ' although the program did not crash there was an error.  Implement or discard at will.

        On Error GoTo ErrorEscape

        Dim txtErr2 As String

        ' An empty description produces no entry.
        If Description = "" Then Exit Sub

        txtErr2 = "Error = " & Description & Environment.NewLine
        txtErr2 = txtErr2 & vbTab & "Time =" & Now.ToString & Environment.NewLine
        txtErr2 = txtErr2 & vbTab & "Form = " & FormName & vbTab & "Sub = " & RoutineName & vbTab & "Line = " & Str(CodeLine) & Environment.NewLine

        Exit Sub

ErrorEscape:
        txtErr2 = Err.Description

    End Sub


    ''' <summary>
    ''' The eight characters are the bytes of the OLE Automation double in BitConverter order.
    ''' S8toDate reverses this.
    ''' </summary>
    Function DatetoS8(ByVal InDate As Date) As String
        '######################################
        'Takes a date input (basically any length), converts to internal PIC double number , converts to binary and returns
        'it as an 8 char string

        Dim MyDate As Date
        Dim MyByte(0 To 7) As Byte
        Dim MyString As String

        MyDate = InDate

        ' the date will come back as a double (excel/vb6 style) representing the number of days from 1899
        '  this functions returns a 8 byte array (with the actual array 0 to 7).  For those doing the math
        '  I do not know where the decimal dividing whole number of days is (24 hours vs 60 second)  
        '6/23/15: this should be G5DateToTime since the date specified here is assumed to have /no/ sub-second time
        '  associated with it.  It's just Now.Date or a specific date from the calendar function.
        '  replaced with https://stackoverflow.com/questions/20574341/convert-any-date-to-excel-double-in-net
        '  but this doesn't match up with conventional milliseconds vs 1/1/2009
        MyByte = BitConverter.GetBytes(MyDate.ToOADate)

        ' at this time the screen saver only uses dates to the nearest second; and in the screen saver everything
        ' which represents a date is in milliseconds since 1/1/2009.  That means that it's overkill to have
        ' a full double representing a date (which is composed of the number of DAYS since 12/12/1899) since
        ' duplicative.

        ' I am converting the full bytes into a string WITHOUT using Chr() in this function to avoid possible 127 conversions
        ' are this works differently for chars <128 and >128 which is a nightmare.

        MyString = ""
        ' Each byte is stored as one character with Chr, and S8toDate reads it back with Asc, so
        ' the two must map each byte the same way.
        For K = 0 To 7
            MyString = MyString & Chr(MyByte(K))

        Next K

        DatetoS8 = MyString

    End Function


    Function S8toDate(ByVal DateString As String) As Date
        '######################################
        'Takes a 8 char string, converts to Date Byte Array, converts to double and returns
        'as date number

        Dim MyDate As Date
        Dim MyByte(0 To 7) As Byte

        ' Any input not exactly eight characters long returns this default instead of failing.
        MyDate = "1/1/2000"

        If Len(DateString) = 8 Then

            ' convert all characters to array
            For K = 0 To 7
                MyByte(K) = Asc(Mid(DateString, K + 1, 1))

            Next K

            'convert bytes to date
            '6/23/15 replaced with matching function to set up to convert from outlook-like date
            MyDate = Date.FromOADate(BitConverter.ToDouble(MyByte, 0))

        End If

        S8toDate = MyDate

    End Function


    ''' <summary>
    ''' The characters come out least significant byte first.
    ''' </summary>
    Function SingletoS4(ByVal InVal As Single) As String
        '######################################
        'Takes a single (true single form .net)  converts to Byte Array in .net process then outputs as string

        Dim MyByte() As Byte
        Dim MyString As String

        MyByte = BitConverter.GetBytes(InVal)

        MyString = ""
        For K As Integer = 0 To 3
            MyString = MyString & Chr(MyByte(K))

        Next K

        SingletoS4 = MyString

    End Function


    ''' <summary>
    ''' Expects the most significant byte first, the reverse of what SingletoS4 produces. For 1.0,
    ''' SingletoS4 gives 00 00 80 3F, but this function expects 3F 80 00 00.
    ''' </summary>
    Function S4toSingle(ByVal SingleString As String) As Single
        '######################################
        'Takes a 4 char string, converts to byte array, converts to single
        'high order bytes are first, low order bytes last

        Dim MyByte(0 To 3) As Byte

        '.NET "Single" data type is a type float in PIC and English
        S4toSingle = 0

        If Len(SingleString) = 4 Then

            ' convert all characters to array
            For K = 0 To 3
                MyByte(3 - K) = Asc(Mid(SingleString, K + 1, 1))

            Next K

            'convert bytes to single
            S4toSingle = BitConverter.ToSingle(MyByte, 0)

        End If

    End Function


    ''' <summary>
    ''' This fills the array exactly as S4toSingle does, so both return the same value for the same
    ''' input.
    ''' </summary>
    Function S4toSingleB(ByVal SingleString As String) As Single
        '######################################
        'Copy of other, returns most significant byte on left.  Only used on Linux at times

        Dim MyByte(0 To 3) As Byte

        S4toSingleB = 0

        If Len(SingleString) = 4 Then

            ' convert all characters to array
            MyByte(3) = Asc(Mid(SingleString, 1, 1))
            MyByte(2) = Asc(Mid(SingleString, 2, 1))
            MyByte(1) = Asc(Mid(SingleString, 3, 1))
            MyByte(0) = Asc(Mid(SingleString, 4, 1))

            'convert bytes to single
            S4toSingleB = BitConverter.ToSingle(MyByte, 0)

        End If

    End Function


    ''' <summary>
    ''' Least significant byte first; StringtoLong reads the same order back.
    ''' </summary>
    Function LongtoString(ByVal InVal As Integer) As String
        '######################################
        'defines little endian conversion from long to 4 bytes to 4 character string
        'reverse function StringtoLong()

        Dim MyByte() As Byte
        Dim MyString As String

        MyByte = BitConverter.GetBytes(InVal)

        MyString = ""
        For K As Integer = 0 To 3
            MyString = MyString & Chr(MyByte(K))

        Next K

        LongtoString = MyString

    End Function


    Function StringtoLong(ByVal LongString As String) As Integer
        '######################################
        'Takes a 4 char string, converts to byte array, converts to long
        'reverse function LongtoString()

        Dim MyByte(3) As Byte

        'pad string with \0 if less than 4 characters, truncate to 4 chars
        'if more than requested

        If Len(LongString) <> 4 Then
            ' Short input is padded with zero bytes and long input is cut to four, so "AB" is read
            ' as "AB" followed by two zero bytes. Nothing is read as zero.
            LongString = LongString + Chr(0) + Chr(0) + Chr(0) + Chr(0)
            LongString = Microsoft.VisualBasic.Left(LongString, 4)
        End If

        StringtoLong = 0

        ' convert all characters to array
        For K = 0 To 3
            MyByte(K) = Asc(Mid(LongString, K + 1, 1))

        Next K

        'convert bytes to int32
        StringtoLong = BitConverter.ToInt32(MyByte, 0)

    End Function


    ''' <summary>
    ''' Output order is the exponent byte, then the sign bit plus the top seven mantissa bits, then
    ''' the middle and low mantissa bytes. For example, 1.0 (IEEE bytes 3F 80 00 00) becomes 7F 00
    ''' 00 00.
    ''' </summary>
    Function SingletoPic(ByVal FP As Single) As String
        '######################################
        'This converts the net single binary format (sign bit MSb-7 of byte 3, then 8 bit exp and last 23
        'bits for the mantissa) to a PIC .net (PIC c compiler) (sign bit in MSb-7 of byte 2; 8 bit exp for first byte
        'then last 23 bits for mantissa)

        Dim MyByte() As Byte
        Dim MySign As Byte

        ' The sign bit must be removed before byte 3 is doubled. Otherwise doubling a value of 128
        ' or more would overflow a Byte.
        MyByte = BitConverter.GetBytes(FP)

        ' as discussed: convert sign bit to PIC

        If MyByte(3) > 127 Then
            MySign = &H80
            MyByte(3) = MyByte(3) - 128
        Else
            MySign = 0
        End If

        ' shift exponent over by 1 bit: the D7 bit on byte 2 goes to byte 3, note that the first value gains 
        ' a 0 at the L0 position not overwriting a sign bit.

        MyByte(3) = MyByte(3) * 2 'shifts byte to the left by 1 bit (D7 falls off, 0 enters D0 position)

        If MyByte(2) > 127 Then
            'if the D7 bit in byte 2 is a 1, move that to the D0 position in byte 3
            MyByte(3) = MyByte(3) + 1
            MyByte(2) = MyByte(2) - 128
        End If

        MyByte(2) = MyByte(2) + MySign

        Dim MyPI As String

        ' PictoSingle with Endian False reads this same order, so the two functions round-trip.
        MyPI = Chr(MyByte(3)) & Chr(MyByte(2)) & Chr(MyByte(1)) & Chr(MyByte(0))
        SingletoPic = MyPI

    End Function


    ''' <summary>
    ''' Any input not exactly four characters long, and any error, returns 0.
    ''' </summary>
    Function PictoSingle(ByVal PICString As String, ByVal Endian As Boolean) As Single
        '######################################
        'This converts the PIC single .net type (sign bit in MSb-7 of byte 2; 8 bit exp for first byte
        'then last 23 bits for mantissa) to a NET single type (or pretty much any valid single 
        'type defined by .net) so use it in all further .net assignments.  
        'The sign bit of  net single type (sign bit MSb-7 of byte 3, then 8 bit exp and last 23
        'The imput PICSTring char(0) is the high order byte, however you want it to be in the end
        '(which defaults to NET standards), set endian = true if it's a PicC string

        On Error GoTo ErrorEscape

        Dim MyByte(0 To 3) As Byte
        Dim MyTempByte As Byte
        Dim myexp As Int32
        Dim mysgn As Integer
        Dim myresult As Double

        PictoSingle = 0

        If Len(PICString) <> 4 Then
            Exit Function

        End If

        ' convert all characters to array
        For K As Integer = 0 To 3
            MyByte(K) = Asc(Mid(PICString, K + 1, 1))

        Next K

        ' Endian True reverses all four bytes, so the exponent is read from the last character.
        If Endian Then
            MyTempByte = MyByte(0)
            MyByte(0) = MyByte(3)
            MyByte(3) = MyTempByte

            MyTempByte = MyByte(1)
            MyByte(1) = MyByte(2)
            MyByte(2) = MyTempByte

        End If

        ' as discussed: convert sign bit from PicC to .net

        If MyByte(1) > 127 Then
            MyByte(1) = MyByte(1) - 128
            mysgn = -1
        Else
            mysgn = 1
        End If
        ' Adding 128 restores the implied leading mantissa bit. For 7F 00 00 00 this gives
        ' 128*65536 = 2^23, and multiplying by 2^(127-150) gives 1.0.
        myexp = MyByte(1) + 128
        myresult = myexp
        myresult = myresult * 256
        myresult = myresult + MyByte(2)
        myresult = myresult * 256
        myresult = myresult + MyByte(3)

        'result needs to be divided by 2 raised to 23 (but I'm dividing by by 2 raised to 16 first
        ' to avoid a double operation (I'd have to multiply one by 128 then the other by 128*256*256
        ' or something like that.
        'then it needs to be multiplied by 2 rased to exp-150 (offset inside of 8 bits of exp for length

        myresult = myresult * 2 ^ (MyByte(0) - 150)
        myresult = myresult * mysgn

        ' Results smaller in magnitude than 1E-38, including an exponent byte of 0, and results
        ' larger than 1E37 both return 0.
        If Math.Abs(myresult) < (1 * 10 ^ -38) Or Math.Abs(myresult) > (1 * 10 ^ 37) Then
            myresult = 0
        End If

        Return CSng(myresult)

ErrorEscape:
        Return 0

    End Function


    ''' <summary>
    ''' The least significant byte is alpha, followed by red, green and blue. For example,
    ''' &amp;H00FF0000 gives opaque green, because alpha 0 is raised to 255.
    ''' </summary>
    Function ConvertColorFromLong(ByVal lngColor As Integer) As Color
        '###################################

        'this handles bit order differences in C and .Net
        'C colors are stored as int values with byte inside int identifing Alpha, red, green, blue in the order stored from bit 0 to bit 23
        'assumes that alpha value of 0 means it's actually 255 (see banter protocol for some color determins)

        Dim Cbytes() As Byte = BitConverter.GetBytes(lngColor)

        ' Every alpha below 32, not only 0, becomes fully opaque.
        If Cbytes(0) < 32 Then Cbytes(0) = 255

        ConvertColorFromLong = Color.FromArgb(Cbytes(0), Cbytes(1), Cbytes(2), Cbytes(3))

    End Function


    ''' <summary>
    ''' This uses the same byte order as ConvertColorFromLong. An alpha below 32 does not survive a
    ''' round trip, because it comes back as 255.
    ''' </summary>
    Function ConvertColorToLong(ByVal MyColor As Color) As Integer
        '###################################

        ConvertColorToLong = BitConverter.ToInt32(New Byte(3) {MyColor.A, MyColor.R, MyColor.G, MyColor.B}, 0)


    End Function


    ''' <summary>
    ''' Produces uppercase digits, with the low nibble written first and the high nibble put in
    ''' front of it. For example, 171 gives "AB".
    ''' </summary>
    Function NumToHex(ByVal intVal As Byte, Optional ByVal blnForce2CharFormat As Boolean = False) As String
        '###################################
        'converts a byte to a string representing the hex value of the number
        Dim HX As Integer
        Dim LX As Integer


        HX = intVal \ 16
        LX = intVal - (16 * HX)

        NumToHex = ""

        For i As Integer = 0 To 1
            If i = 1 Then
                LX = HX
            End If


            Select Case LX
                Case 0 To 9
                    NumToHex = LX.ToString.Trim & NumToHex
                Case 10
                    NumToHex = "A" & NumToHex
                Case 11
                    NumToHex = "B" & NumToHex
                Case 12
                    NumToHex = "C" & NumToHex
                Case 13
                    NumToHex = "D" & NumToHex
                Case 14
                    NumToHex = "E" & NumToHex
                Case 15
                    NumToHex = "F" & NumToHex
            End Select
            ' Without the force flag a leading zero is dropped, so 5 gives "5" and 0 gives "0".
            ' With the flag, 5 gives "05".
            If blnForce2CharFormat = False Then
                If NumToHex.Length = 2 Then
                    If NumToHex.StartsWith("0") Then NumToHex = NumToHex.Substring(1, 1)
                End If
            End If
        Next

    End Function

End Module
