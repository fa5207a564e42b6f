Public Class Form2

    ''' <summary>
    ''' Runs the request that Form1 put in its Label15 while this window is on screen, then closes.
    ''' </summary>
    Private Sub Form2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        Server.Connect()
        Me.Close()
    End Sub
End Class
