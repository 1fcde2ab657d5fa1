''' <summary>How the computer learns: new positions, forbidden points after a loss, and their use.</summary>
Public Class LearningTests

    <Fact>
    Public Sub LostGameForbidsTheMoveThatMemoryThenAvoids()
        OnUi(Sub()
                 StartGame(True)
                 ClickCell(2, 2)
                 ' An unknown position: the lookahead keeps it with the occupied centre forbidden.
                 Assert.Equal(1, mem_count)
                 Assert.Equal(16, mem_inhibit(0))
                 Dim lost = 3 * (mm_pos - 1) + nn_pos

                 ' Two white threats: every blue move loses, and the move chosen above is forbidden.
                 Place("WW.", "BB.", "W..")
                 ClickCell(3, 2)
                 Assert.Contains("どこに打っても負け", Program.Form2.RichTextBox1.Text)
                 Assert.Equal(1, changed_ptn)
                 Assert.NotEqual(0, mem_inhibit(0) And (2 ^ (9 - lost)))

                 ' The choice among the allowed points is random: ask often enough to meet a wrong one.
                 For i = 1 To 20
                     Place("...", ".W.", "...")
                     memory_search()
                     Dim chosen = 3 * (mm_pos - 1) + nn_pos
                     Assert.Equal(0, mem_inhibit(0) And (2 ^ (9 - chosen)))
                 Next
             End Sub)
    End Sub
End Class
