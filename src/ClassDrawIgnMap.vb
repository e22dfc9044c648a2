''' <summary>
''' One line of an ignition map: Rpm(i) or Angle(i), i = 1 to 15, is point i's NumericUpDown.
''' </summary>
Public Class ClassDrawIgnMap
    Public Rpm(15) As NumericUpDown
    Public Angle(15) As NumericUpDown

    ''' <summary>
    ''' Puts the point numbers 1 to n above the columns that CreateMapLine lays out from x on.
    ''' </summary>
    Public Sub DrawPointLabel(ByVal box As Control, ByVal x As Integer, ByVal y As Integer, ByVal n As Integer)
        Dim lbl As Label
        Dim i As Integer

        For i = 1 To n
            lbl = New Label
            lbl.Location = New Point(x + (i - 1) * MapControlMod.COLUMN_WIDTH, y)
            lbl.Size = New Size(MapControlMod.COLUMN_WIDTH, 16)
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = i
            box.Controls.Add(lbl)
        Next i
    End Sub
End Class
