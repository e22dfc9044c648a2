' Sets up and fills two ignition-map line charts on Form1, each showing one map as its main line
' and the other as an optional comparison line. ChartInit must run first, because it renames each
' chart's first series and adds the second one, and later code looks series up by those names.
' DrawIgnChart reads point counts, rpm values and angle values from Form1's controls, rebinds all
' four series and sets each chart's rpm axis range. EnableDisableChartLine shows or hides the
' comparison lines from the two checkboxes and then redraws.
Imports System.Windows.Forms.DataVisualization.Charting

Module ChartMode
    ''' <summary>
    ''' Both charts get the same axes: X grid every 500 rpm, labelled every 1000; Y grid every 2.5,
    ''' labelled every 5. Each chart draws its own map at width 2 and the other map at width 1,
    ''' hidden until its checkbox enables it.
    ''' </summary>
    Public Sub ChartInit()
        Form1.Chart1.ChartAreas(0).AxisX.Interval = 500
        Form1.Chart1.ChartAreas(0).AxisX.LabelStyle.Interval = 1000
        Form1.Chart1.ChartAreas(0).AxisX.LineWidth = 2
        Form1.Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Silver
        Form1.Chart1.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dot

        Form1.Chart1.ChartAreas(0).AxisY.Interval = 2.5
        Form1.Chart1.ChartAreas(0).AxisY.LabelStyle.Interval = 5
        Form1.Chart1.ChartAreas(0).AxisY.LineWidth = 2
        Form1.Chart1.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dot
        Form1.Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Silver
        Form1.Chart1.ChartAreas(0).Area3DStyle.IsRightAngleAxes = True
        ' The existing first series is renamed here, so every later lookup of "Map #1" or "Map #2"
        ' depends on this method having run.
        Form1.Chart1.Series(0).Name = "Map #1"
        Form1.Chart1.Series("Map #1").ChartType = SeriesChartType.FastLine
        Form1.Chart1.Series("Map #1").BorderWidth = 2
        Form1.Chart1.Series("Map #1").Color = Color.FromArgb(180, Color.Blue)
        Form1.Chart1.Series.Add("Map #2")
        Form1.Chart1.Series("Map #2").ChartType = SeriesChartType.FastLine
        Form1.Chart1.Series("Map #2").BorderWidth = 1
        Form1.Chart1.Series("Map #2").Color = Color.FromArgb(180, Color.Red)
        Form1.Chart1.Series("Map #2").Enabled = False

        Form1.Chart2.ChartAreas(0).AxisX.Interval = 500
        Form1.Chart2.ChartAreas(0).AxisX.LabelStyle.Interval = 1000
        Form1.Chart2.ChartAreas(0).AxisX.LineWidth = 2
        Form1.Chart2.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Silver
        Form1.Chart2.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dot

        Form1.Chart2.ChartAreas(0).AxisY.Interval = 2.5
        Form1.Chart2.ChartAreas(0).AxisY.LabelStyle.Interval = 5
        Form1.Chart2.ChartAreas(0).AxisY.LineWidth = 2
        Form1.Chart2.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dot
        Form1.Chart2.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Silver
        Form1.Chart2.ChartAreas(0).Area3DStyle.IsRightAngleAxes = True
        ' Chart2 mirrors Chart1 with the roles swapped: Map #2 is the main line and Map #1 the
        ' hidden comparison.
        Form1.Chart2.Series(0).Name = "Map #2"
        Form1.Chart2.Series("Map #2").ChartType = SeriesChartType.FastLine
        Form1.Chart2.Series("Map #2").BorderWidth = 2
        Form1.Chart2.Series("Map #2").Color = Color.FromArgb(180, Color.Red)
        Form1.Chart2.Series.Add("Map #1")
        Form1.Chart2.Series("Map #1").ChartType = SeriesChartType.FastLine
        Form1.Chart2.Series("Map #1").BorderWidth = 1
        Form1.Chart2.Series("Map #1").Color = Color.FromArgb(180, Color.Blue)
        Form1.Chart2.Series("Map #1").Enabled = False
    End Sub

    ''' <summary>
    ''' Each map of N points is bound as N+2 points. Indexes 1..N hold the control values, index 0
    ''' sits at rpm 0 and index N+1 at the axis maximum. Both extra points repeat the nearest real
    ''' angle, so the line runs flat to both chart edges. Any exception is swallowed, which can
    ''' leave the charts partly updated.
    ''' </summary>
    Public Sub DrawIgnChart()
        Dim LastPoint As NumericUpDown
        ' An upper bound of N+1 gives N+2 elements; the controls are read 1-based, which leaves
        ' index 0 free for the padding point.
        Dim Angle(Form1.NrIgnPointsMap1.Value + 1) As Decimal
        Dim Rpm(Form1.NrIgnPointsMap1.Value + 1) As UInt16
        Dim RpmMaxChart As UInt16 = 0
        Dim i As Byte

        Try
            '==========================================================================
            'Find max Rpm for CHART 1
            ' Only the last point is read as the map's highest rpm, so points are expected in
            ' ascending rpm order.
            LastPoint = Form1.Ign1Rpm.Rpm(Form1.NrIgnPointsMap1.Value)
            ' RpmMaxChart starts at 0, so Map #1's last rpm always sets it; Map #2 can only widen
            ' it when its comparison line is shown.
            If LastPoint.Value > RpmMaxChart Then
                RpmMaxChart = LastPoint.Value
            End If

            If Form1.CheckBoxCompareWithMap2.Checked Then
                LastPoint = Form1.Ign2Rpm.Rpm(Form1.NrIgnPointsMap2.Value)
                If LastPoint.Value > RpmMaxChart Then
                    RpmMaxChart = LastPoint.Value
                End If
            End If

            For i = 1 To Form1.NrIgnPointsMap1.Value
                Rpm(i) = Form1.Ign1Rpm.Rpm(i).Value
            Next
            Rpm(0) = 0
            ' Example: rpm 1000, 3000, 6000 with angles 10, 20, 30 and the comparison off gives
            ' Rpm 0, 1000, 3000, 6000, 6500, Angle 10, 10, 20, 30, 30, and an axis from 0 to 6500.
            Rpm(Form1.NrIgnPointsMap1.Value + 1) = RpmMaxChart + 500

            With Form1.Chart1.ChartAreas(0)
                .AxisX.Minimum = 0
                .AxisX.Maximum = RpmMaxChart + 500
            End With

            For i = 1 To Form1.NrIgnPointsMap1.Value
                Angle(i) = Form1.Ign1Angle.Angle(i).Value
            Next
            Angle(0) = Angle(1)
            Angle(Form1.NrIgnPointsMap1.Value + 1) = Angle(Form1.NrIgnPointsMap1.Value)

            ' DataBindXY replaces the series' points; Rpm and Angle are sized anew for each map's
            ' own point count.
            Form1.Chart1.Series("Map #1").Points.DataBindXY(Rpm, Angle)

            ' ReDim without Preserve resizes both arrays for Map #2's count and clears them; every
            ' slot from 0 to N+1 is refilled before binding.
            ReDim Rpm(Form1.NrIgnPointsMap2.Value + 1), Angle(Form1.NrIgnPointsMap2.Value + 1)
            For i = 1 To Form1.NrIgnPointsMap2.Value
                Rpm(i) = Form1.Ign2Rpm.Rpm(i).Value
            Next
            Rpm(0) = 0
            ' Map #2's end point uses Chart1's maximum, so both lines reach the same right edge
            ' even when Map #2 ends at a lower rpm.
            Rpm(Form1.NrIgnPointsMap2.Value + 1) = RpmMaxChart + 500

            With Form1.Chart1.ChartAreas(0)
                .AxisX.Minimum = 0
                .AxisX.Maximum = RpmMaxChart + 500
            End With


            For i = 1 To Form1.NrIgnPointsMap2.Value
                Angle(i) = Form1.Ign2Angle.Angle(i).Value
            Next
            Angle(0) = Angle(1)
            Angle(Form1.NrIgnPointsMap2.Value + 1) = Angle(Form1.NrIgnPointsMap2.Value)

            Form1.Chart1.Series("Map #2").Points.DataBindXY(Rpm, Angle)
            '==========================================================================

            '==========================================================================
            'Find max Rpm for CHART 2
            RpmMaxChart = 0
            ' The maximum is recomputed with the roles swapped, so Chart2's range depends on
            ' CheckBoxCompareWithMap1 rather than CheckBoxCompareWithMap2.
            LastPoint = Form1.Ign2Rpm.Rpm(Form1.NrIgnPointsMap2.Value)
            If LastPoint.Value > RpmMaxChart Then
                RpmMaxChart = LastPoint.Value
            End If

            If Form1.CheckBoxCompareWithMap1.Checked Then
                LastPoint = Form1.Ign1Rpm.Rpm(Form1.NrIgnPointsMap1.Value)
                If LastPoint.Value > RpmMaxChart Then
                    RpmMaxChart = LastPoint.Value
                End If
            End If

            ' The arrays are still sized for Map #2 from the earlier ReDim, so they are reused
            ' without resizing.
            For i = 1 To Form1.NrIgnPointsMap2.Value
                Rpm(i) = Form1.Ign2Rpm.Rpm(i).Value
            Next
            Rpm(0) = 0
            Rpm(Form1.NrIgnPointsMap2.Value + 1) = RpmMaxChart + 500

            With Form1.Chart2.ChartAreas(0)
                .AxisX.Minimum = 0
                .AxisX.Maximum = RpmMaxChart + 500
            End With

            For i = 1 To Form1.NrIgnPointsMap2.Value
                Angle(i) = Form1.Ign2Angle.Angle(i).Value
            Next
            Angle(0) = Angle(1)
            Angle(Form1.NrIgnPointsMap2.Value + 1) = Angle(Form1.NrIgnPointsMap2.Value)

            Form1.Chart2.Series("Map #2").Points.DataBindXY(Rpm, Angle)

            ' The arrays are resized back to Map #1's count for Chart2's comparison line.
            ReDim Rpm(Form1.NrIgnPointsMap1.Value + 1), Angle(Form1.NrIgnPointsMap1.Value + 1)
            For i = 1 To Form1.NrIgnPointsMap1.Value
                Rpm(i) = Form1.Ign1Rpm.Rpm(i).Value
            Next
            Rpm(0) = 0
            Rpm(Form1.NrIgnPointsMap1.Value + 1) = RpmMaxChart + 500

            With Form1.Chart2.ChartAreas(0)
                .AxisX.Minimum = 0
                .AxisX.Maximum = RpmMaxChart + 500
            End With

            For i = 1 To Form1.NrIgnPointsMap1.Value
                Angle(i) = Form1.Ign1Angle.Angle(i).Value
            Next
            Angle(0) = Angle(1)
            Angle(Form1.NrIgnPointsMap1.Value + 1) = Angle(Form1.NrIgnPointsMap1.Value)

            Form1.Chart2.Series("Map #1").Points.DataBindXY(Rpm, Angle)
            '==========================================================================
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Visibility is set before the redraw, so a newly shown line appears with current data;
    ''' DrawIgnChart rebinds all four series whether they are hidden or not.
    ''' </summary>
    Public Sub EnableDisableChartLine()
        Try

            If Form1.CheckBoxCompareWithMap2.Checked Then
                Form1.Chart1.Series("Map #2").Enabled = True
            Else
                Form1.Chart1.Series("Map #2").Enabled = False
            End If

            If Form1.CheckBoxCompareWithMap1.Checked Then
                Form1.Chart2.Series("Map #1").Enabled = True
            Else
                Form1.Chart2.Series("Map #1").Enabled = False
            End If

            DrawIgnChart()

        Catch
        End Try
    End Sub

End Module
