''' <summary>
''' A help menu window placed at Form1's position and kept above other windows. Two buttons store a
''' text file name in the shared helpName variable and show Form7, which reads that name when it
''' loads. A third button opens an HTML rules page with the program registered for it. Every button,
''' the link aside, closes this menu afterward.
''' </summary>
Public Class Form6
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = Form1.Left
        Me.Top = Form1.Top

        Me.TopMost = True


        'ポインタ位置はbtncloseに置く
        btnClose.Focus()
    End Sub

    Private Sub btnTlwinHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTlwinHelp.Click

        ' Closing Form7 first makes the next Show create a fresh form, so its Load handler runs
        ' again and picks up the new file name.
        Form7.Close()


        ' This must be set before Form7.Show, because Form7_Load reads helpName.
        helpName = "tlwin3_help.txt"


        Form7.Show()

        Me.Close()

    End Sub


    Private Sub btnAlgorithm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlgorithm.Click

        Form7.Close()

        helpName = "algorithm.txt"


        Form7.Show()

        Me.Close()
    End Sub

    Private Sub btnTileGameRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTileGameRule.Click
        Try
            ' The relative name is resolved against the current directory, and any failure to
            ' start it lands in the Catch.
            System.Diagnostics.Process.Start("tilegame_help.htm")
        Catch
            MessageBox.Show("tilegame_help.htm が見つかりません", "TLWIN3", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try


        Me.Close()
    End Sub

    Private Sub btnclose_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("http://tilepuzzle.example/home")
    End Sub

End Class
