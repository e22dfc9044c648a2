''' <summary>
''' Drives the form against a unit reached through Timer1_Tick, which Connected raises twice before
''' each test. The UNIT_DEVICE_CODE and UNIT_RPM environment variables change what the unit reports.
''' Each test restores the form and link state afterwards because every test shares the same default
''' Form1.
''' </summary>
Public Class UnitLinkTests

    <Fact>
    Public Sub StatusShowsTheSupportedUnitAndRefusesAnother()
        Dim f As Form1 = Connected()
        Assert.Equal({"connected", "PSR-B10T", "1.04"}, {f.TextBoxFTconnect.Text, f.TextBoxAVRconnect.Text, f.TextBoxSoftwareVer.Text})
        Assert.True(f.ButtonRead.Enabled And f.ButtonProgram.Enabled)
        Environment.SetEnvironmentVariable("UNIT_DEVICE_CODE", "535")
        Try
            ' Zeroing avrConnectStatus makes the next tick identify the unit again, now with code
            ' 535, which disables Read and Program.
            AVRcommand_mod.avrConnectStatus = 0
            Raise(f, "Timer1_Tick")
            Assert.Equal("not supported", f.TextBoxAVRconnect.Text)
            Assert.False(f.ButtonRead.Enabled Or f.ButtonProgram.Enabled)
        Finally
            Environment.SetEnvironmentVariable("UNIT_DEVICE_CODE", Nothing)
            AVRcommand_mod.avrConnectStatus = 0
            Raise(f, "Timer1_Tick")
        End Try
        Assert.Equal("PSR-B10T", f.TextBoxAVRconnect.Text)
    End Sub

    <Fact>
    Public Sub ProgramThenReadBringsTheSettingsAndDescriptionBack()
        Dim f As Form1 = Connected()
        SettingsTests.SetFields(f)
        f.LabelDescription.Text = "Unit A"
        f.ButtonProgram.PerformClick()
        Assert.Equal("ok", f.LabelProgram.Text)
        Assert.True(f.Timer1.Enabled)
        SettingsTests.ClearFields(f)
        f.LabelDescription.Text = "other"
        f.ButtonRead.PerformClick()
        Assert.Equal("ok", f.LabelRead.Text)
        ' The description comes back padded to 16 characters, and the chart holds the 12 map-1
        ' points plus two more.
        Assert.Equal("Unit A".PadRight(16), f.LabelDescription.Text)
        SettingsTests.AssertFieldsBack(f)
        Assert.Equal(12, f.Chart1.Series("Map #1").Points.Count - 2)
        ' A cell that keeps a wrong value must fail the verify.
        Dim spoil As EventHandler = Sub()
                                        If f.LabelProgram.Text <> "verifying" Then Exit Sub
                                        AVRcommand_mod.AVR_SetAddress(16 + 5)
                                        AVRcommand_mod.AVR_WriteEeprom(device_mod.dataArray(5) Xor 1)
                                    End Sub
        AddHandler f.LabelProgram.TextChanged, spoil
        f.ButtonProgram.PerformClick()
        RemoveHandler f.LabelProgram.TextChanged, spoil
        Assert.Equal("error", f.LabelProgram.Text)
    End Sub

    <Fact>
    Public Sub MonitorShowsTheUnitsRpm()
        Dim f As Form1 = Connected()
        Environment.SetEnvironmentVariable("UNIT_RPM", "4321")
        f.MonitorToolStripMenuItem.PerformClick()
        Dim m As FormMonitor = Global.DalveLin.My.MyProject.Forms.FormMonitor
        Raise(m, "TimerMonitor_Tick")
        Assert.Equal("4321", m.LabelRpm.Text)
        ' With Timer1 stopped, the monitor shows --- instead of a reading.
        f.Timer1.Enabled = False
        Raise(m, "TimerMonitor_Tick")
        Assert.Equal("---", m.LabelRpm.Text)
        f.Timer1.Enabled = True
        m.Close()
    End Sub

End Class
