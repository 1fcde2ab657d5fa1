''' <summary>
''' Two-button question. The caller sets yesNoDialogueText, yesNoButton1Text, yesNoButton2Text
''' and yesNoFocusButton, and reads returnYesNo: 1 or 2 for the button pressed.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens over Form1's right-hand, message side, so that no button lies over a board cell.
        Me.Left = Form1.Left + Form1.Width - Me.Width
        Me.Top = Form1.Top + (Form1.Height - Me.Height) \ 2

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
