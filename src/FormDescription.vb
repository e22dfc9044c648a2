''' <summary>
''' Takes the description for File &gt; New: OK copies the typed text into Form1's description label
''' and clears its file-name label, and Cancel closes with no change.
''' </summary>
Public Class FormDescription

    '-------------------------------------------------
    ' File > New: the description of a new setting
    '-------------------------------------------------
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Form1.LabelDescription.Text = TextBoxDescription.Text
        Form1.LabelFileName.Text = ""
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

End Class
