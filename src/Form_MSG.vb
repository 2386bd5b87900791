''' <summary>
''' The message that FORMAT MEM shows while the tracker formats its memory. It has no button: its
''' timer closes it, and GARVEVEL_APP then waits for the tracker's reply.
''' </summary>
Public Class Form_MSG

    Private Sub Form_MSG_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Close()
    End Sub

End Class
