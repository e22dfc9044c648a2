''' <summary>
''' Keeps the ignition settings in three forms and converts between them: the Form1 controls, a text
''' record held in avrDataString, and a packed byte image in dataArray. The text record has one line
''' per setting, each a two-digit hex tag, a colon and space-separated values. CollectData builds
''' that record from the form, and ShowDataString reads it back into the form.
''' ConvertAvrStringToEepData packs the record into dataArray in a fixed field order, and
''' ConvertAvrEepDataToString unpacks a character dump of that same order back into the text format.
''' The 16-character description is read and written directly through the AVR EEPROM access
''' routines, starting at address 0.
''' </summary>
Module device_mod

    ''' <summary>
    ''' Shared EEPROM text buffer; it is not read or written by any routine in this module.
    ''' </summary>
    Public avrEepDataString As String
    ''' <summary>
    ''' Tagged text record ("04: 25 " and so on) that CollectData fills and ShowDataString parses;
    ''' both routines must agree on tags and value order.
    ''' </summary>
    Public avrDataString As String
    ''' <summary>
    ''' Upper bound 2048 means 2049 bytes; ConvertAvrStringToEepData fills only indices 0 to 154.
    ''' </summary>
    Public dataArray(2048) As Byte
    ''' <summary>
    ''' Number of bytes of dataArray that hold packed data, set to p + 1 at the end of packing (155
    ''' for the current layout).
    ''' </summary>
    Public dataArraySize As UInt32
    Public Const DEVICE_NAME As String = "PSR-B10T"
    ''' <summary>
    ''' Code that GetDeviceName maps to DEVICE_NAME.
    ''' </summary>
    Public Const DEVICE_CODE As UShort = 534

    ''' <summary>
    ''' Returns up to 16 characters read from EEPROM starting at address 0. It returns an empty
    ''' string if setting the address fails, and a shorter string if a read fails part way.
    ''' </summary>
    Public Function ReadDescriptionFromAvr() As String
        Dim Description As String = ""
        Dim c, i As Byte
        ' AVR_ReadEeprom takes no address, so the address set here must come first and the reads
        ' continue from it in order.
        AVR_SetAddress(0)
        If comErr = 1 Then Return ""

        ' Byte counter 0..15 matches the fixed 16-byte description field that
        ' WriteDescriptionToAvr produces.
        For i = 0 To 15
            c = AVR_ReadEeprom()
            If comErr = 1 Then Exit For
            ' Each byte becomes one character through Chr, so the padding spaces written by
            ' WriteDescriptionToAvr come back as trailing spaces.
            Description = Description & Chr(c)
        Next i
        Return Description

    End Function

    ''' <summary>
    ''' Writes exactly 16 characters from address 0. Shorter text is padded with spaces, and longer
    ''' text is cut to its first 16 characters because only k = 0..15 are sent.
    ''' </summary>
    Public Sub WriteDescriptionToAvr(ByVal str As String)
        Dim i, c, len, k As Byte
        AVR_SetAddress(0)
        ' Padding example: "ABC" has length 3, so i runs 3..15 and adds 13 spaces, giving 16
        ' characters; an empty string gets 16 spaces.
        If str.Length < 16 Then
            len = str.Length
            For i = len To 15
                str = str & " "
            Next i
        End If
        ' Each character's Asc code goes out as one byte, in order after the address set above.
        For k = 0 To 15
            c = Asc(str.Substring(k, 1))
            AVR_WriteEeprom(c)
        Next k
    End Sub

    ' Convert the content of the buffer in AVR EEPROM
    ' to string
    ' The eeprom data is stored in hex16 format
    ' Convert to decimal
    Function ConvertAvrEepDataToString(StringIn As String) As String
        ' The dump is read strictly in sequence. Fields 4 characters wide (two bytes) go through
        ' Convert16StrToDec, and fields 2 characters wide (one byte) go through ConvertStrToDec,
        ' or ConvertStrToSignedDec for tag 0e. The order and widths mirror the byte order of
        ' ConvertAvrStringToEepData, so a layout change must be made in both places.
        Dim locString As String
        Dim item As Byte
        Dim decStr, decStr2 As String
        Dim pos, length As Integer

        pos = 0


        locString = "00: " & Form1.TextBoxAVRconnect.Text & " " & vbNewLine

        locString = locString & "01: " & Form1.TextBoxSoftwareVer.Text & " " & vbNewLine
        locString = locString & "02:  " & vbNewLine

        locString = locString & "03: " & Form1.LabelDescription.Text & " " & vbNewLine

        ' pos advances by the previous field's length before each read. For example, tag 04 covers
        ' characters 0..3, 05 covers 4..7 and 06 covers 8..11.
        pos = 0 : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "04: " & decStr & " " & vbNewLine

        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "05: " & decStr & " " & vbNewLine

        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "06: " & decStr & " " & vbNewLine

        ' Tags 07 and 08 are single-byte fields, so the width drops to 2 characters.
        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "07: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "08: " & decStr & " " & vbNewLine

        ' Tag 09 holds two single-byte values on one line, the point counts for the two maps.
        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        pos = pos + length : length = 2
        decStr2 = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "09: " & decStr & " " & decStr2 & " " & vbNewLine

        'Map1 angles
        locString = locString & "0a: "
        ' Each map row is 15 two-byte values (60 characters), written space-separated on one line,
        ' as CollectData writes them.
        For item = 0 To 14
            pos = pos + length : length = 4
            decStr = Convert16StrToDec(StringIn.Substring(pos, length))
            locString = locString & decStr & " "
        Next item
        locString = locString & vbNewLine

        'Map2 angles
        locString = locString & "0b: "
        For item = 0 To 14
            pos = pos + length : length = 4
            decStr = Convert16StrToDec(StringIn.Substring(pos, length))
            locString = locString & decStr & " "
        Next item
        locString = locString & vbNewLine

        'Map1 rpm
        locString = locString & "0c: "
        For item = 0 To 14
            pos = pos + length : length = 4
            decStr = Convert16StrToDec(StringIn.Substring(pos, length))
            locString = locString & decStr & " "
        Next item
        locString = locString & vbNewLine

        'Map2 rpm
        locString = locString & "0d: "
        For item = 0 To 14
            pos = pos + length : length = 4
            decStr = Convert16StrToDec(StringIn.Substring(pos, length))
            locString = locString & decStr & " "
        Next item
        locString = locString & vbNewLine

        ' Tag 0e is one byte read as signed, matching the packer, which stores this value as its
        ' low 8 bits only.
        pos = pos + length : length = 2
        decStr = ConvertStrToSignedDec(StringIn.Substring(pos, length))

        locString = locString & "0e: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "0f: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "10: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "11: " & decStr & " " & vbNewLine

        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "12: " & decStr & " " & vbNewLine

        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "13: " & decStr & " " & vbNewLine

        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "14: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "15: " & decStr & " " & vbNewLine

        ' Tags 16 and 19 each carry two 16-bit values on one line, read one after the other.
        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        pos = pos + length : length = 4
        decStr2 = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "16: " & decStr & " " & decStr2 & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "17: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "18: " & decStr & " " & vbNewLine

        pos = pos + length : length = 4
        decStr = Convert16StrToDec(StringIn.Substring(pos, length))

        pos = pos + length : length = 4
        decStr2 = Convert16StrToDec(StringIn.Substring(pos, length))

        locString = locString & "19: " & decStr & " " & decStr2 & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "1a: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "1b: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "1c: " & decStr & " " & vbNewLine

        pos = pos + length : length = 2
        decStr = ConvertStrToDec(StringIn.Substring(pos, length))

        locString = locString & "1d: " & decStr & " " & vbNewLine

        ' Across all fields the reads consume 310 characters (155 bytes); a shorter input makes
        ' Substring throw ArgumentOutOfRangeException.
        ConvertAvrEepDataToString = locString
        Exit Function
    End Function


    ' Show the data string
    Public Sub ShowDataString()
        ' Each value is located by GetDataPosition with its tag and its index within that line,
        ' and sized by GetDataLength. The substring is then assigned to the control, and Visual
        ' Basic converts it to the control's numeric or Boolean type.
        Dim sPosition As UInt32
        Dim sLength As UInt32
        Dim cntItem As Byte

        ' dataError is cleared before parsing starts.
        dataError = 0

        sPosition = GetDataPosition(avrDataString, "04:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        ' Angles are stored as integer tenths, so dividing by 10 restores degrees; for example,
        ' "125" becomes 12.5.
        Form1.StaticAngle.Value = CDbl(avrDataString.Substring(sPosition, sLength)) / 10

        sPosition = GetDataPosition(avrDataString, "05:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.RevLimit1.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "06:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.RevLimit2.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "07:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.DelayComp.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "08:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.IgnitionMap.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "09:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.NrIgnPointsMap1.Value = avrDataString.Substring(sPosition, sLength)

        ' Index 1 selects the second value on the 09 line, so Map1 and Map2 point counts come from
        ' one line.
        sPosition = GetDataPosition(avrDataString, "09:", 1)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.NrIgnPointsMap2.Value = avrDataString.Substring(sPosition, sLength)

        With Form1.Ign1Angle
            For cntItem = 0 To 14
                sPosition = GetDataPosition(avrDataString, "0a:", cntItem)
                sLength = GetDataLength(avrDataString, sPosition)
                ' Line items are indexed 0..14, but the Angle controls are numbered 1..15, hence
                ' cntItem + 1.
                .Angle(cntItem + 1).Value = CDbl(avrDataString.Substring(sPosition, sLength)) / 10
            Next cntItem
        End With

        With Form1.Ign2Angle
            For cntItem = 0 To 14
                sPosition = GetDataPosition(avrDataString, "0b:", cntItem)
                sLength = GetDataLength(avrDataString, sPosition)
                .Angle(cntItem + 1).Value = CDbl(avrDataString.Substring(sPosition, sLength)) / 10
            Next cntItem
        End With

        With Form1.Ign1Rpm
            For cntItem = 0 To 14
                sPosition = GetDataPosition(avrDataString, "0c:", cntItem)
                sLength = GetDataLength(avrDataString, sPosition)
                .Rpm(cntItem + 1).Value = avrDataString.Substring(sPosition, sLength)
            Next cntItem
        End With

        With Form1.Ign2Rpm
            For cntItem = 0 To 14
                sPosition = GetDataPosition(avrDataString, "0d:", cntItem)
                sLength = GetDataLength(avrDataString, sPosition)
                .Rpm(cntItem + 1).Value = avrDataString.Substring(sPosition, sLength)
            Next cntItem
        End With

        sPosition = GetDataPosition(avrDataString, "0e:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Advance.Value = CDbl(avrDataString.Substring(sPosition, sLength)) / 10

        sPosition = GetDataPosition(avrDataString, "0f:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.KillTime.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "10:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        ' Check boxes receive "0" or "1", which convert to False or True; CollectData writes flags
        ' in that form.
        Form1.MapSwitch.Checked = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "11:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.KickbackEnable.Checked = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "12:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.LobeLength.Value = CDbl(avrDataString.Substring(sPosition, sLength)) / 10

        sPosition = GetDataPosition(avrDataString, "13:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.MinStartingRpm.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "14:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.StartingRetard.Value = CDbl(avrDataString.Substring(sPosition, sLength)) / 10

        sPosition = GetDataPosition(avrDataString, "15:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Gpo1Invert.Checked = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "16:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Gpo1Rpm1.Value = avrDataString.Substring(sPosition, sLength)
        sPosition = GetDataPosition(avrDataString, "16:", 1)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Gpo1Rpm2.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "17:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        ' The stored number is used directly as the list position of the combo box.
        Form1.ComboGPO1.SelectedIndex = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "18:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Gpo2Invert.Checked = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "19:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Gpo2Rpm1.Value = avrDataString.Substring(sPosition, sLength)
        sPosition = GetDataPosition(avrDataString, "19:", 1)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.Gpo2Rpm2.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "1a:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.ChargeBoost.Checked = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "1b:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.PulsesPerRev.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "1c:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.TriggerMode.Value = avrDataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(avrDataString, "1d:", 0)
        sLength = GetDataLength(avrDataString, sPosition)
        Form1.EnableHighLevelStop.Checked = avrDataString.Substring(sPosition, sLength)

    End Sub


    ' Collect Data
    Public Sub CollectData()
        Dim locstr As String
        Dim locstr2 As String
        Dim locInt As Integer

        avrDataString = "00: " & DEVICE_NAME & " " & vbNewLine
        avrDataString = avrDataString & "01: " & Form1.TextBoxSoftwareVer.Text & " " & vbNewLine
        avrDataString = avrDataString & "02: " & " " & vbNewLine

        locstr = Form1.LabelDescription.Text
        ' An empty description is replaced with one space so the 03 line still has a value before
        ' its trailing space.
        If locstr.Length = 0 Then locstr = " "
        avrDataString = avrDataString & "03: " & locstr & " " & vbNewLine

        'Static angle
        locInt = Form1.StaticAngle.Value * 10
        ' The angle was scaled by 10 into an Integer, so fractions smaller than a tenth are
        ' rounded away. For example, 12.5 becomes 125 and ShowDataString turns it back into 12.5.
        locstr = locInt
        avrDataString = avrDataString & "04: " & locstr & " " & vbNewLine

        locstr = Form1.RevLimit1.Value
        avrDataString = avrDataString & "05: " & locstr & " " & vbNewLine

        locstr = Form1.RevLimit2.Value
        avrDataString = avrDataString & "06: " & locstr & " " & vbNewLine

        locstr = Form1.DelayComp.Value
        avrDataString = avrDataString & "07: " & locstr & " " & vbNewLine

        locstr = Form1.IgnitionMap.Value
        avrDataString = avrDataString & "08: " & locstr & " " & vbNewLine

        locstr = Form1.NrIgnPointsMap1.Value
        locstr2 = Form1.NrIgnPointsMap2.Value
        avrDataString = avrDataString & "09: " & locstr & " " & locstr2 & " " & vbNewLine

        Dim item As Byte
        With Form1.Ign1Angle
            avrDataString = avrDataString & "0a: "

            ' The Angle controls are numbered 1..15, giving the 15 entries that ShowDataString and
            ' the packer read as indices 0..14.
            For item = 1 To 15
                locInt = .Angle(item).Value * 10
                locstr = locInt
                avrDataString = avrDataString & locstr & " "
            Next item
            avrDataString = avrDataString & vbNewLine
        End With

        With Form1.Ign2Angle
            avrDataString = avrDataString & "0b: "

            For item = 1 To 15
                locInt = .Angle(item).Value * 10
                locstr = locInt
                avrDataString = avrDataString & locstr & " "
            Next item
            avrDataString = avrDataString & vbNewLine
        End With

        With Form1.Ign1Rpm
            avrDataString = avrDataString & "0c: "

            For item = 1 To 15
                ' Rpm values are written as they are, with no scaling, unlike the angle rows
                ' above.
                avrDataString = avrDataString & .Rpm(item).Value.ToString & " "
            Next item
            avrDataString = avrDataString & vbNewLine
        End With

        With Form1.Ign2Rpm
            avrDataString = avrDataString & "0d: "

            For item = 1 To 15
                avrDataString = avrDataString & .Rpm(item).Value.ToString & " "
            Next item
            avrDataString = avrDataString & vbNewLine
        End With

        'Advance
        locInt = Form1.Advance.Value * 10
        locstr = locInt
        avrDataString = avrDataString & "0e: " & locstr & " " & vbNewLine

        locstr = Form1.KillTime.Value
        avrDataString = avrDataString & "0f: " & locstr & " " & vbNewLine

        ' Flags are written as "0" or "1". The numeric assignment to the String gives the digit
        ' text that both ShowDataString and the single-byte packing expect.
        locstr = 0
        If Form1.MapSwitch.Checked = True Then locstr = 1
        avrDataString = avrDataString & "10: " & locstr & " " & vbNewLine


        locstr = 0
        If Form1.KickbackEnable.Checked = True Then locstr = 1
        avrDataString = avrDataString & "11: " & locstr & " " & vbNewLine


        locInt = Form1.LobeLength.Value * 10
        locstr = locInt
        avrDataString = avrDataString & "12: " & locstr & " " & vbNewLine


        locstr = Form1.MinStartingRpm.Value
        avrDataString = avrDataString & "13: " & locstr & " " & vbNewLine

        'starting retard
        locInt = Form1.StartingRetard.Value * 10
        locstr = locInt
        avrDataString = avrDataString & "14: " & locstr & " " & vbNewLine


        locstr = 0
        If Form1.Gpo1Invert.Checked = True Then locstr = 1
        avrDataString = avrDataString & "15: " & locstr & " " & vbNewLine

        locstr = Form1.Gpo1Rpm1.Value
        locstr2 = Form1.Gpo1Rpm2.Value
        avrDataString = avrDataString & "16: " & locstr & " " & locstr2 & " " & vbNewLine

        ' The combo box's selected position is stored as a number; ShowDataString restores it
        ' through SelectedIndex.
        locstr = Form1.ComboGPO1.SelectedIndex
        avrDataString = avrDataString & "17: " & locstr & " " & vbNewLine


        locstr = 0
        If Form1.Gpo2Invert.Checked = True Then locstr = 1
        avrDataString = avrDataString & "18: " & locstr & " " & vbNewLine

        locstr = Form1.Gpo2Rpm1.Value
        locstr2 = Form1.Gpo2Rpm2.Value
        avrDataString = avrDataString & "19: " & locstr & " " & locstr2 & " " & vbNewLine


        locstr = 0
        If Form1.ChargeBoost.Checked = True Then locstr = 1
        avrDataString = avrDataString & "1a: " & locstr & " " & vbNewLine

        locstr = Form1.PulsesPerRev.Value
        avrDataString = avrDataString & "1b: " & locstr & " " & vbNewLine

        locstr = Form1.TriggerMode.Value
        avrDataString = avrDataString & "1c: " & locstr & " " & vbNewLine

        locstr = 0
        If Form1.EnableHighLevelStop.Checked = True Then locstr = 1
        avrDataString = avrDataString & "1d: " & locstr & " " & vbNewLine

    End Sub


    ' Convert the AVR string to data to be sent in EEprom
    Public Sub ConvertAvrStringToEepData(ByRef dataString As String)
        ' Reads each tag's values from dataString and stores them in dataArray, using p as a
        ' running write index that is incremented before every store after the first. Two-byte
        ' fields are stored low byte first. Single-byte fields are stored by converting the text
        ' straight into a Byte, so each must parse to a value in 0..255.
        Dim item As Byte
        Dim sPosition As UInt32
        ' Two-byte fields pass through this Int16, so their text must parse to a value in
        ' -32768..32767; a larger rpm such as 40000 would fail the conversion.
        Dim sValue As Int16
        Dim sLength As UInt16
        Dim p As Integer

        'static angle
        sPosition = GetDataPosition(dataString, "04:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        ' Little-endian split example: 300 gives 300 And &HFF = 44 at p and (300 And &HFF00) >> 8
        ' = 1 at p + 1. A negative value such as -5 widens to Integer before masking, giving 251
        ' and then 255, its two's-complement bytes.
        p = 0
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "05:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "06:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "07:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        ' Single-byte fields: the substring is converted to Byte on assignment.
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "08:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "09:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)
        sPosition = GetDataPosition(dataString, "09:", 1)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        'ign 1 angle
        For item = 0 To 14
            ' Each map row adds 30 bytes in item order, so the four rows together occupy indices
            ' 10..129.
            sPosition = GetDataPosition(dataString, "0a:", item)
            sLength = GetDataLength(dataString, sPosition)
            sValue = dataString.Substring(sPosition, sLength)
            p = p + 1
            dataArray(p) = sValue And &HFF
            p = p + 1
            dataArray(p) = (sValue And &HFF00) >> 8
        Next item

        'ign 2 angle
        For item = 0 To 14
            sPosition = GetDataPosition(dataString, "0b:", item)
            sLength = GetDataLength(dataString, sPosition)
            sValue = dataString.Substring(sPosition, sLength)
            p = p + 1
            dataArray(p) = sValue And &HFF
            p = p + 1
            dataArray(p) = (sValue And &HFF00) >> 8
        Next item

        'ign 1 rpm
        For item = 0 To 14
            sPosition = GetDataPosition(dataString, "0c:", item)
            sLength = GetDataLength(dataString, sPosition)
            sValue = dataString.Substring(sPosition, sLength)
            p = p + 1
            dataArray(p) = sValue And &HFF
            p = p + 1
            dataArray(p) = (sValue And &HFF00) >> 8
        Next item

        'ign 2 rpm
        For item = 0 To 14
            sPosition = GetDataPosition(dataString, "0d:", item)
            sLength = GetDataLength(dataString, sPosition)
            sValue = dataString.Substring(sPosition, sLength)
            p = p + 1
            dataArray(p) = sValue And &HFF
            p = p + 1
            dataArray(p) = (sValue And &HFF00) >> 8
        Next item

        sPosition = GetDataPosition(dataString, "0e:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        ' Tag 0e may be negative, so it is converted to Long and masked to its low byte. For
        ' example, -20 becomes 236, which the reader decodes as signed.
        dataArray(p) = CLng(dataString.Substring(sPosition, sLength)) And &HFF

        sPosition = GetDataPosition(dataString, "0f:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "10:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "11:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "12:", 0)
        sLength = GetDataLength(dataString, sPosition)
        ' Tags 12, 13 and 14 are each two bytes, in the same low-then-high order as the fields
        ' above.
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "13:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "14:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "15:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "16:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8
        sPosition = GetDataPosition(dataString, "16:", 1)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "17:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "18:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "19:", 0)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "19:", 1)
        sLength = GetDataLength(dataString, sPosition)
        sValue = dataString.Substring(sPosition, sLength)
        p = p + 1
        dataArray(p) = sValue And &HFF
        p = p + 1
        dataArray(p) = (sValue And &HFF00) >> 8

        sPosition = GetDataPosition(dataString, "1a:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "1b:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "1c:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        sPosition = GetDataPosition(dataString, "1d:", 0)
        sLength = GetDataLength(dataString, sPosition)
        p = p + 1
        dataArray(p) = dataString.Substring(sPosition, sLength)

        ' p is the last index written (154 with this layout), so the size is one more, 155 bytes.
        dataArraySize = p + 1
    End Sub

    ''' <summary>
    ''' Maps a numeric device code to its name; any code other than DEVICE_CODE yields "****".
    ''' </summary>
    Public Function GetDeviceName(ByVal Device As UInt32) As String
        Select Case Device
            Case DEVICE_CODE
                Return DEVICE_NAME
        End Select
        Return "****"
    End Function

    ''' <summary>
    ''' Returns 1 if the first NrIgnPointsMap1 rpm points of map 1 fail to rise strictly, and 0
    ''' otherwise. The Function has no As clause, so the Byte result is returned as Object.
    ''' </summary>
    Public Function ControlRpmPointsMap1()
        Dim item As Byte
        Dim rpm1, rpm2 As Integer
        Dim result As Byte

        result = 0
        With Form1.Ign1Rpm
            ' The loop compares neighbouring pairs (item, item + 1) up to the point count. With a
            ' count of 1 the loop runs zero times and the result is 0; with a count of 0,
            ' CByte(-1) throws OverflowException.
            For item = 1 To CByte(Form1.NrIgnPointsMap1.Value - 1)
                rpm1 = .Rpm(item).Value
                rpm2 = .Rpm(item + 1).Value
                ' Equal neighbours also count as an error. For example, rpm points 1000, 2000,
                ' 2000 with a count of 3 return 1 at the second pair.
                If rpm1 >= rpm2 Then
                    result = 1
                    Exit For
                End If
            Next item
        End With
        Return result
    End Function

    ''' <summary>
    ''' Applies the same strictly-increasing check as ControlRpmPointsMap1, but to the map 2 rpm
    ''' controls and point count.
    ''' </summary>
    Public Function ControlRpmPointsMap2()
        Dim item As Byte
        Dim rpm1, rpm2 As Integer
        Dim result As Byte

        result = 0
        With Form1.Ign2Rpm
            For item = 1 To CByte(Form1.NrIgnPointsMap2.Value - 1)
                rpm1 = .Rpm(item).Value
                rpm2 = .Rpm(item + 1).Value
                If rpm1 >= rpm2 Then
                    result = 1
                    Exit For
                End If
            Next item
        End With
        Return result
    End Function


End Module
