''' <summary>
''' Two-button question. The caller sets yesNoDialogueText, yesNoButton1Text, yesNoButton2Text
''' and yesNoFocusButton, and reads returnYesNo: 1 or 2 for the button pressed.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = yesNoDialogueText
        btnButton1.Text = yesNoButton1Text
        btnButton2.Text = yesNoButton2Text

        If yesNoFocusButton = 2 Then
            Me.ActiveControl = btnButton2
        Else
            Me.ActiveControl = btnButton1
        End If
    End Sub

    Private Sub btnButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButton1.Click
        returnYesNo = 1
        Me.Close()
    End Sub

    Private Sub btnButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButton2.Click
        returnYesNo = 2
        Me.Close()
    End Sub
End Class
