''' <summary>
''' Window shown at start before the data loads; it closes itself, so no click is needed.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' tmrUnload waits 1500 ms, then closes this window and the start goes on.
        Me.tmrUnload.Enabled = True

    End Sub

    Private Sub tmrUnload_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUnload.Tick

        ' Disabled first so the window closes only once.
        Me.tmrUnload.Enabled = False
        Close()

    End Sub

End Class
