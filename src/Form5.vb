''' <summary>
''' Shown after the memory file loaded well. returnYesNo 1 asks to erase the learned data; 2 keeps
''' it.
''' </summary>
Public Class Form5

    Private Sub btnErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErase.Click
        returnYesNo = 1
        Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        returnYesNo = 2
        Me.Close()
    End Sub
End Class
