''' <summary>
''' Loads the text file named by helpName into txtHelp and shows it at Form1's top-left corner. The
''' title depends on that name. If the file is absent, an error box appears and the form closes.
''' </summary>
Public Class Form7

    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fileName As String
        Dim fileno As Integer

        Me.Location = New System.Drawing.Point(Form1.Left, Form1.Top)
        txtHelp.Top = 0
        txtHelp.Left = 0

        fileName = helpName

        ' Any name other than tlwin3_help.txt gets the algorithm title.
        If helpName = "tlwin3_help.txt" Then
            Me.Text = "プログラムの説明"
        Else
            Me.Text = "思考のアルゴリズム"
        End If

        txtHelp.Text = ""

        If Dir(fileName, vbNormal) <> "" Then
            fileno = FreeFile()
            FileOpen(fileno, fileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            Dim str As String = ""
            While Not EOF(fileno)
                ' LineInput drops each line ending, so CRLF is appended again to keep the text
                ' box's line breaks.
                str &= LineInput(fileno) & vbCrLf
            End While
            txtHelp.Text = str
            FileClose(fileno)
            ' This puts the caret at the start with nothing selected, so the text shows from its
            ' top.
            txtHelp.SelectionStart = 0
            txtHelp.SelectionLength = 0
        Else
            If fileName = "tlwin3_help.txt" Then
                MessageBox.Show("ヘルプファイル tlwin3_help.txt が見つかりません", "TLWIN3", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Else
                MessageBox.Show("解説ファイル algorithm.txt が見つかりません", "TLWIN3", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
            ' Closing from within Load stops the empty viewer from appearing.
            Me.Close()

        End If

    End Sub
End Class
