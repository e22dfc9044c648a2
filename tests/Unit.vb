''' <summary>
''' The program's main window as it runs (My.Forms' default instance), connected to the
''' stand-in unit of stubs/ftd2xx by Timer1's own handler.
''' </summary>
Module Unit

    Function Main() As Form1
        Dim f As Form1 = Global.DalveLin.My.MyProject.Forms.Form1
        If Not f.Visible Then f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Runs a private handler of the form, as its event would.
    Sub Raise(ByVal target As Object, ByVal handler As String)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {Nothing, EventArgs.Empty})
    End Sub

    Function Connected() As Form1
        Dim f As Form1 = Main()
        Raise(f, "Timer1_Tick")
        Raise(f, "Timer1_Tick")
        Return f
    End Function

    ' A map with rising rpm: point k at 1000 * k + offset rpm and k + offset / 1000 degrees.
    Sub FillMap(ByVal rpm As ClassDrawIgnMap, ByVal angle As ClassDrawIgnMap, ByVal offset As Integer)
        For k = 1 To 15
            rpm.Rpm(k).Value = 1000 * k + offset
            angle.Angle(k).Value = k + offset / 1000
        Next
    End Sub

End Module
