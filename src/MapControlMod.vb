Module MapControlMod

    Public Const COLUMN_WIDTH As Integer = 50

    '--------------------------------
    ' Creates the n controls of one map line ("rpm" or "angle") in box, from column x on row y.
    ' Angles have one decimal (the files store tenths) between 0 and 85; rpm stays within the
    ' Int16 that the image packs.
    '--------------------------------
    Public Function CreateMapLine(ByVal kind As String, ByVal box As Control, ByVal x As Integer, ByVal y As Integer, ByVal n As Integer) As ClassDrawIgnMap
        Dim line As New ClassDrawIgnMap
        Dim NUD As NumericUpDown
        Dim i As Integer

        For i = 1 To n
            NUD = New NumericUpDown
            NUD.Location = New Point(x + (i - 1) * COLUMN_WIDTH, y)
            NUD.Size = New Size(COLUMN_WIDTH - 2, 20)
            If kind = "rpm" Then
                NUD.Maximum = 20000
                NUD.Increment = 100
                line.Rpm(i) = NUD
            Else
                NUD.DecimalPlaces = 1
                NUD.Maximum = 85
                NUD.Increment = 0.5D
                line.Angle(i) = NUD
            End If
            ' the chart follows every edit, an opened file and a read unit
            AddHandler NUD.ValueChanged, AddressOf MapValueChanged
            box.Controls.Add(NUD)
        Next i
        Return line
    End Function

    Private Sub MapValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ChartMode.DrawIgnChart()
    End Sub

    Public Sub RpmLineCopy(ByVal source As ClassDrawIgnMap, ByVal dest As ClassDrawIgnMap, ByVal n As Integer)
        Dim i As Integer
        For i = 1 To n
            dest.Rpm(i).Value = source.Rpm(i).Value
        Next i
    End Sub

    Public Sub AngleLineCopy(ByVal source As ClassDrawIgnMap, ByVal dest As ClassDrawIgnMap, ByVal n As Integer)
        Dim i As Integer
        For i = 1 To n
            dest.Angle(i).Value = source.Angle(i).Value
        Next i
    End Sub

    ' Moves every angle of the line one step up, held at max.
    Public Sub AngleLineInc(ByVal line As ClassDrawIgnMap, ByVal n As Integer, ByVal max As Decimal)
        Dim i As Integer
        For i = 1 To n
            line.Angle(i).Value = Math.Min(line.Angle(i).Value + line.Angle(i).Increment, max)
        Next i
    End Sub

    ' Moves every angle of the line one step down, held at min.
    Public Sub AngleLineDec(ByVal line As ClassDrawIgnMap, ByVal n As Integer, ByVal min As Decimal)
        Dim i As Integer
        For i = 1 To n
            line.Angle(i).Value = Math.Max(line.Angle(i).Value - line.Angle(i).Increment, min)
        Next i
    End Sub

End Module
