''' <summary>
''' Shown when there is no learned data: at the first run and after erasing. returnYesNo 2 quits;
''' 1 starts afresh.
''' </summary>
Public Class form8

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        returnYesNo = 1
        Me.Close()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        returnYesNo = 2
        Me.Close()
    End Sub
End Class
