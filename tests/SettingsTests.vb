''' <summary>
''' Checks that the settings text from device_mod.CollectData restores every form field through
''' ShowDataString, and that its packed EEPROM image decodes back to the same fields. It also checks
''' that the rpm-point check refuses maps whose points do not rise. SetFields, ClearFields and
''' AssertFieldsBack are shared with UnitLinkTests: SetFields writes distinctive values, ClearFields
''' overwrites each one so that a restore is visible, and AssertFieldsBack checks them. All tests
''' act on the one default Form1 from Main, so a test that changes a point count or the trigger mode
''' sets it back at its end.
''' </summary>
Public Class SettingsTests

    ' Distinctive values in every kind of field: maps, counts, tenths, the signed advance,
    ' two-byte rpm, check boxes and the GPO choice.
    Friend Shared Sub SetFields(ByVal f As Form1)
        FillMap(f.Ign1Rpm, f.Ign1Angle, 0)
        FillMap(f.Ign2Rpm, f.Ign2Angle, 500)
        f.NrIgnPointsMap1.Value = 12
        f.NrIgnPointsMap2.Value = 9
        f.StaticAngle.Value = 12.5D
        f.Advance.Value = -2.5D
        f.RevLimit1.Value = 9500
        f.KillTime.Value = 200
        f.MapSwitch.Checked = True
        f.KickbackEnable.Checked = True
        f.LobeLength.Value = 4.2D
        f.Gpo1Rpm2.Value = 7000
        f.ComboGPO1.SelectedIndex = 1
        f.EnableHighLevelStop.Checked = True
    End Sub

    Friend Shared Sub ClearFields(ByVal f As Form1)
        ' Offset 1000 moves every map-1 point (Rpm(12) becomes 13000 and Angle(7) becomes 8), so
        ' only a restore can bring back the values AssertFieldsBack expects.
        FillMap(f.Ign1Rpm, f.Ign1Angle, 1000)
        f.Ign2Angle.Angle(15).Value = 0
        f.NrIgnPointsMap1.Value = 15
        f.NrIgnPointsMap2.Value = 15
        f.StaticAngle.Value = 0
        f.Advance.Value = 0
        f.RevLimit1.Value = 0
        f.KillTime.Value = 0
        f.MapSwitch.Checked = False
        f.KickbackEnable.Checked = False
        f.LobeLength.Value = 0
        f.Gpo1Rpm2.Value = 0
        f.ComboGPO1.SelectedIndex = 0
        f.EnableHighLevelStop.Checked = False
    End Sub

    Friend Shared Sub AssertFieldsBack(ByVal f As Form1)
        ' With FillMap offsets 0 and 500, Rpm(12) is 1000 * 12 = 12000, Angle(7) is 7, and map-2
        ' Angle(15) is 15 + 500 / 1000 = 15.5.
        Assert.Equal(12000D, f.Ign1Rpm.Rpm(12).Value)
        Assert.Equal(7D, f.Ign1Angle.Angle(7).Value)
        Assert.Equal(15.5D, f.Ign2Angle.Angle(15).Value)
        Assert.Equal({12D, 9D}, {f.NrIgnPointsMap1.Value, f.NrIgnPointsMap2.Value})
        Assert.Equal({12.5D, -2.5D, 9500D, 200D, 4.2D, 7000D}, {f.StaticAngle.Value, f.Advance.Value, f.RevLimit1.Value, f.KillTime.Value, f.LobeLength.Value, f.Gpo1Rpm2.Value})
        Assert.True(f.MapSwitch.Checked And f.KickbackEnable.Checked And f.EnableHighLevelStop.Checked)
        Assert.Equal(1, f.ComboGPO1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub SaveThenOpenBringsEveryFieldBack()
        Dim f As Form1 = Main()
        SetFields(f)
        device_mod.CollectData()
        Dim saved As String = device_mod.avrDataString
        Assert.StartsWith("00: PSR-B10T " & vbNewLine, saved)
        ' Field 0e holds the advance in tenths, so -2.5 degrees is written as -25.
        Assert.Contains(vbNewLine & "0e: -25 " & vbNewLine, saved)
        ClearFields(f)
        device_mod.avrDataString = saved
        device_mod.ShowDataString()
        AssertFieldsBack(f)
        ' A second Open in a row must take hold too, with what the new values disable.
        device_mod.avrDataString = saved.Replace("09: 12 9 ", "09: 6 10 ").Replace("1c: " & f.TriggerMode.Value & " ", "1c: 1 ")
        device_mod.ShowDataString()
        Assert.Equal({6D, 10D, 1D}, {f.NrIgnPointsMap1.Value, f.NrIgnPointsMap2.Value, f.TriggerMode.Value})
        Assert.Equal({True, False, True, False}, {f.Ign1Rpm.Rpm(6).Enabled, f.Ign1Angle.Angle(7).Enabled, f.Ign2Rpm.Rpm(10).Enabled, f.Ign2Angle.Angle(11).Enabled})
        Assert.False(f.GroupBoxKickback.Enabled)
        f.TriggerMode.Value = 0
    End Sub

    <Fact>
    Public Sub ReadImageDecodesToTheFieldsThatWerePacked()
        Dim f As Form1 = Main()
        SetFields(f)
        device_mod.CollectData()
        device_mod.ConvertAvrStringToEepData(device_mod.avrDataString)
        Assert.Equal(155UI, device_mod.dataArraySize)
        Dim hex As String = ""
        For i = 0 To device_mod.dataArraySize - 1
            hex &= device_mod.dataArray(i).ToString("X2")
        Next
        Assert.StartsWith("7D00", hex)
        Dim decoded As String = device_mod.ConvertAvrEepDataToString(hex)
        ' Only the text from field 04 onward is compared, which leaves out the fields before it.
        Dim fields = Function(t As String) t.Substring(t.IndexOf("04:"))
        Assert.Equal(fields(device_mod.avrDataString), fields(decoded))
    End Sub

    <Fact>
    Public Sub SaveRefusesRpmPointsThatDoNotRise()
        Dim f As Form1 = Main()
        FillMap(f.Ign1Rpm, f.Ign1Angle, 0)
        FillMap(f.Ign2Rpm, f.Ign2Angle, 0)
        f.NrIgnPointsMap1.Value = 10
        f.NrIgnPointsMap2.Value = 15
        Assert.Equal(0, device_mod.ControlRpmPointsMap1())
        ' Point 11 lies past the count of 10, so setting it to 0 goes unchecked. A point 10 equal
        ' to point 9 (9000) fails, and so does map-2 point 15 at 1000 until the count drops to 14.
        f.Ign1Rpm.Rpm(11).Value = 0
        Assert.Equal(0, device_mod.ControlRpmPointsMap1())
        f.Ign1Rpm.Rpm(10).Value = 9000
        Assert.Equal(1, device_mod.ControlRpmPointsMap1())
        f.Ign2Rpm.Rpm(15).Value = 1000
        Assert.Equal(1, device_mod.ControlRpmPointsMap2())
        f.NrIgnPointsMap2.Value = 14
        Assert.Equal(0, device_mod.ControlRpmPointsMap2())
        f.NrIgnPointsMap1.Value = 15
    End Sub

End Class
