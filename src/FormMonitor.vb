Public Class FormMonitor

    '-------------------------------------------------
    ' The unit's live rpm, while it is connected and no
    ' Read or Program holds the link (Timer1 stopped)
    '-------------------------------------------------
    Private Sub TimerMonitor_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMonitor.Tick
        Dim rpm As Integer

        If AVRcommand_mod.avrConnectStatus = 1 And Form1.Timer1.Enabled Then
            rpm = AVR_ReadRpm()
            If comErr = 0 Then
                LabelRpm.Text = rpm
                Exit Sub
            End If
        End If
        LabelRpm.Text = "---"
    End Sub

End Class
