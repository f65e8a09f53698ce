''' <summary>
''' Shown before every page load of the trial. It closes itself when Timer1 ticks, so the run goes
''' on by itself.
''' </summary>
Public Class FormLicenseSleep

    Private Sub FormLicenseSleep_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub

End Class
