''' <summary>
''' Hidden form that carries the timer of Delay.
''' </summary>
Public Class frmSystem

    Private Sub tmrDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDelay.Tick
        tmrDelay.Enabled = False
        G_DelayTimeReached = True
    End Sub

End Class
