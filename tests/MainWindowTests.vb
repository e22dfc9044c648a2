''' <summary>
''' Drives the main window through its controls and checks the rules its handlers keep. These cover
''' the start state and tabs, Misc options that enable or show other controls, point counts that
''' disable the points above them, the plus, minus and copy buttons, the charts with their compare
''' boxes, File &gt; New and the About window. Each test works on the window that Main returns, and
''' some tests set point counts and boxes back at the end, so the start values the first test
''' expects still hold. Before a test clicks a button or reads Visible on another tab page, it
''' selects that tab, because PerformClick does nothing for a control that can't be selected, and a
''' control on a hidden page reads Visible as False.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartOpensTheTabsStatusAndPollingTimer()
        Dim f As Form1 = Main()
        Assert.Equal({"Ignition map 1", "Ignition map 2", "Misc"}, f.TabControl.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
        Assert.True(f.Timer1.Enabled)
        Assert.False(f.ProgressBar.Visible)
        Assert.Equal(15D, f.NrIgnPointsMap1.Value)
        Assert.NotNull(f.Ign2Angle.Angle(15))
    End Sub

    <Fact>
    Public Sub MiscRulesFollowTheirControls()
        Dim f As Form1 = Main()
        f.TabControl.SelectedTab = f.Misc
        f.Gpo1Invert.Checked = True
        f.Gpo2Invert.Checked = True
        Assert.Equal({"ON", "OFF", "ON"}, {f.LabelGpo1Left.Text, f.LabelGpo1Center.Text, f.LabelGpo1Right.Text})
        Assert.Equal({"ON", "OFF", "ON"}, {f.LabelGpo2Left.Text, f.LabelGpo2Center.Text, f.LabelGpo2Right.Text})
        f.Gpo2Invert.Checked = False
        Assert.Equal("ON", f.LabelGpo2Center.Text)
        f.ComboGPO1.SelectedIndex = 1
        Assert.True(f.PanelPJ2.Visible)
        f.ComboGPO1.SelectedIndex = 0
        Assert.False(f.PanelPJ2.Visible)
        f.MapSwitch.Checked = True
        Assert.False(f.IgnitionMap.Enabled)
        f.MapSwitch.Checked = False
        f.KickbackEnable.Checked = True
        Assert.True(f.LobeLength.Enabled And f.MinStartingRpm.Enabled And f.StartingRetard.Enabled)
        f.KickbackEnable.Checked = False
        Assert.False(f.StartingRetard.Enabled)
        f.TriggerMode.Value = 1
        Assert.False(f.GroupBoxKickback.Enabled)
        f.TriggerMode.Value = 2
        Assert.True(f.GroupBoxKickback.Enabled)
    End Sub

    <Fact>
    Public Sub PointCountsDisableThePointsAboveThem()
        Dim f As Form1 = Main()
        ' With ten points, Rpm(10) stays enabled while the rpm and angle points from 11 to 15 are
        ' disabled.
        f.NrIgnPointsMap1.Value = 10
        f.NrIgnPointsMap2.Value = 4
        Assert.True(f.Ign1Rpm.Rpm(10).Enabled)
        Assert.False(f.Ign1Rpm.Rpm(11).Enabled Or f.Ign1Angle.Angle(15).Enabled)
        Assert.True(f.Ign2Angle.Angle(4).Enabled)
        Assert.False(f.Ign2Rpm.Rpm(5).Enabled Or f.Ign2Angle.Angle(5).Enabled)
        f.NrIgnPointsMap2.Value = 15
        Assert.True(f.Ign2Rpm.Rpm(15).Enabled And f.Ign2Angle.Angle(5).Enabled)
        Assert.Equal(4D, f.NrIgnPointsMap2.Minimum)
        Assert.Equal(15D, f.NrIgnPointsMap2.Maximum)
        ' Restores 15, the point count that the start test expects.
        f.NrIgnPointsMap1.Value = 15
    End Sub

    <Fact>
    Public Sub PlusMinusHoldTheBoundsAndCopiesCopyBothWays()
        Dim f As Form1 = Main()
        FillMap(f.Ign1Rpm, f.Ign1Angle, 0)
        FillMap(f.Ign2Rpm, f.Ign2Angle, 500)
        ' 84.8 plus the 0.5 step would be 85.3, which is above the 85 maximum, so Plus has to hold
        ' point 1 at 85 while point 2 moves a single step.
        f.Ign1Angle.Angle(1).Value = 84.8D
        f.ButtonIgn1Plus.PerformClick()
        Assert.Equal(85D, f.Ign1Angle.Angle(1).Value)
        Assert.Equal(2.5D, f.Ign1Angle.Angle(2).Value)
        f.TabControl.SelectedTab = f.TabIgnMap2
        ' 0.2 minus 0.5 would be -0.3, so Minus has to hold point 3 at 0.
        f.Ign2Angle.Angle(3).Value = 0.2D
        f.ButtonIgn2Minus.PerformClick()
        Assert.Equal(0D, f.Ign2Angle.Angle(3).Value)
        Assert.Equal(2D, f.Ign2Angle.Angle(2).Value)
        f.ButtonIgn2Plus.PerformClick()
        Assert.Equal(2.5D, f.Ign2Angle.Angle(2).Value)
        ' Copying map 2 to map 1 also carries over map 2's point count of 9, and point 15 is
        ' copied even though it lies above that count.
        f.NrIgnPointsMap2.Value = 9
        f.CopyMap2ToMap1.PerformClick()
        Assert.Equal(9D, f.NrIgnPointsMap1.Value)
        Assert.Equal(2500D, f.Ign1Rpm.Rpm(2).Value)
        Assert.Equal(f.Ign2Angle.Angle(15).Value, f.Ign1Angle.Angle(15).Value)
        f.TabControl.SelectedTab = f.TabIgnMap1
        f.Ign1Rpm.Rpm(1).Value = 700
        f.NrIgnPointsMap1.Value = 15
        f.CopyMap1ToMap2.PerformClick()
        Assert.Equal(700D, f.Ign2Rpm.Rpm(1).Value)
        Assert.Equal(15D, f.NrIgnPointsMap2.Value)
    End Sub

    <Fact>
    Public Sub ChartsFollowTheMapsAndTheCompareBoxes()
        Dim f As Form1 = Main()
        f.NrIgnPointsMap1.Value = 15
        f.NrIgnPointsMap2.Value = 15
        FillMap(f.Ign1Rpm, f.Ign1Angle, 0)
        FillMap(f.Ign2Rpm, f.Ign2Angle, 0)
        f.Ign1Angle.Angle(3).Value = 20
        ' The series holds two points more than the map's 15, which makes 17. The first is at rpm
        ' 0 and the last at 15500, and index 3 carries point 3's edited angle of 20 at 3000 rpm.
        Dim own = f.Chart1.Series("Map #1").Points
        Assert.Equal(17, own.Count)
        Assert.Equal({0R, 1R}, {own(0).XValue, own(0).YValues(0)})
        Assert.Equal({3000R, 20R}, {own(3).XValue, own(3).YValues(0)})
        Assert.Equal({15500R, 15R}, {own(16).XValue, own(16).YValues(0)})
        ' Each chart shows its own map, and the other map's series stays disabled until its
        ' compare box is checked.
        Assert.False(f.Chart1.Series("Map #2").Enabled)
        f.CheckBoxCompareWithMap2.Checked = True
        Assert.True(f.Chart1.Series("Map #2").Enabled)
        f.CheckBoxCompareWithMap2.Checked = False
        Assert.False(f.Chart1.Series("Map #2").Enabled)
        f.CheckBoxCompareWithMap1.Checked = True
        Assert.True(f.Chart2.Series("Map #1").Enabled)
        f.CheckBoxCompareWithMap1.Checked = False
    End Sub

    <Fact>
    Public Sub EachSeriesIsDrawnFromItsOwnMapsPointCount()
        Dim f As Form1 = Main()
        FillMap(f.Ign1Rpm, f.Ign1Angle, 0)
        FillMap(f.Ign2Rpm, f.Ign2Angle, 0)
        ' Each series follows its own map's point count, whatever chart it is in: map 2 with 10
        ' points gives 12 points in Chart1, the last at 10500.
        f.NrIgnPointsMap1.Value = 15
        f.NrIgnPointsMap2.Value = 10
        Assert.Equal(12, f.Chart1.Series("Map #2").Points.Count)
        Assert.Equal(10500R, f.Chart2.Series("Map #2").Points(11).XValue)
        f.NrIgnPointsMap1.Value = 5
        f.NrIgnPointsMap2.Value = 12
        Assert.Equal(14, f.Chart2.Series("Map #2").Points.Count)
        ' With map 1 at 5 points, its series holds 7 points in both charts.
        Assert.Equal(7, f.Chart2.Series("Map #1").Points.Count)
        Assert.Equal(7, f.Chart1.Series("Map #1").Points.Count)
        f.NrIgnPointsMap1.Value = 15
        f.NrIgnPointsMap2.Value = 15
    End Sub

    <Fact>
    Public Sub FileNewSetsTheDescriptionThatIsSaved()
        Dim f As Form1 = Main()
        f.LabelFileName.Text = "old.zee"
        f.NewToolStripMenuItem.PerformClick()
        Dim d As FormDescription = Global.DalveLin.My.MyProject.Forms.FormDescription
        Assert.Equal(16, d.TextBoxDescription.MaxLength)
        d.TextBoxDescription.Text = "Race setup"
        d.ButtonOK.PerformClick()
        Assert.Equal("Race setup", f.LabelDescription.Text)
        Assert.Equal("", f.LabelFileName.Text)
        device_mod.CollectData()
        Assert.Contains(vbNewLine & "03: Race setup " & vbNewLine, device_mod.avrDataString)
    End Sub

    <Fact>
    Public Sub AboutNamesTheProgramAndItsVersion()
        Main().AboutToolStripMenuItem.PerformClick()
        Dim a As FormAbout = Global.DalveLin.My.MyProject.Forms.FormAbout
        Assert.Equal("DalveLin", a.LabelName.Text)
        Assert.StartsWith("Version ", a.LabelVersion.Text)
        Assert.Equal("Settings of the PSR-B10T ignition unit", a.LabelUnit.Text)
        ' After Close the About window is no longer shown, so Visible reads False.
        a.ButtonClose.PerformClick()
        Assert.False(a.Visible)
    End Sub

End Class
