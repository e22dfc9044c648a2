''' <summary>
''' Fills the About window when it loads, with the product version and the unit name taken from
''' device_mod, and closes it on the button.
''' </summary>
Public Class FormAbout

    Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = "Version " & Application.ProductVersion
        LabelUnit.Text = "Settings of the " & device_mod.DEVICE_NAME & " ignition unit"
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
