''' <summary>The jobs of the board: a new game, a move, the end of a game, and 中断.</summary>
Public Class GameTests

    ''' <summary>
    ''' Only the opening differs between the cases: if the player starts, the board has no blue
    ''' tile; if the computer starts, it has already placed one blue tile before asking its
    ''' question.
    ''' </summary>
    <Theory>
    <InlineData(True, 0)>
    <InlineData(False, 1)>
    Public Sub NewGameAsksWhoStarts(ByVal playerFirst As Boolean, ByVal blueTiles As Integer)
        OnUi(Sub()
                 StartGame(playerFirst)

                 Assert.Equal("あなたから始めますか？", Said.Last())
                 Assert.Equal(blueTiles, Board().Count(Function(c) c = "B"c))
                 Assert.Equal(0, Board().Count(Function(c) c = "W"c))
             End Sub)
    End Sub

    <Fact>
    Public Sub ClickOnAnEmptyCellPlacesWhiteAndTheComputerAnswers()
        OnUi(Sub()
                 StartGame(True)
                 ClickCell(2, 2)

                 ' The player's tile is stored as 1 and the computer's reply as 2, so each reply
                 ' lands on its own cell.
                 Assert.Equal(1, bd(2, 2, 0))
                 Assert.Equal(2, bd(mm_pos, nn_pos, 0))
                 Dim log = Program.Form2.RichTextBox1.Text
                 Assert.Contains("■HUMAN 2 , 2", log)
                 Assert.Contains("■COMP " & mm_pos & " , " & nn_pos, log)

                 ' Neither click that follows may change anything: the board snapshot must match,
                 ' and turn_count stays at 2, one human move plus one computer move.
                 Dim before = Board()
                 ClickCell(2, 2)
                 ClickAt(BD_SPACE + BD_MERGIN + TILE_SIZE + 3, BD_SPACE + BD_MERGIN + 10)
                 Assert.Equal(before, Board())
                 Assert.Equal(2, turn_count)
             End Sub)
    End Sub

    <Fact>
    Public Sub PlayerWinIsCountedSavedAndTheComputerOpensTheNextGame()
        OnUi(Sub()
                 StartGame(True)
                 ' White holds the first two cells of row 2, so clicking (2,3) completes that row
                 ' and the player wins.
                 Place("B..", "WW.", "B..")
                 ' The streak starts at 1 and is saved as 2 after the player's win; the message
                 ' read while the dialog is open must mention a losing streak.
                 renshou_count = 1
                 Dim streak = ""
                 Answer(Of Form4)(Sub(f)
                                      streak = Program.Form1.lblMessage2.Text
                                      f.btnButton1.PerformClick()
                                  End Sub)
                 ClickCell(2, 3)

                 Assert.Equal("あなたの勝ちです　もう一度やりますか？", Said.Last())
                 Assert.Contains("連敗かあ", streak)
                 Assert.StartsWith("あなた　1 勝", Program.Form1.lblHumanWin.Text)
                 ' game_count, mem_count, the player's wins, the computer's wins, the streak
                 Assert.Equal({"1", "0", "1", "0", "2"}, IO.File.ReadAllLines(MemoryFile).Skip(1).Take(5))
                 ' Pressing button1 starts a new game that the computer opens: starter_flag
                 ' becomes 2 and exactly one blue tile is on the board.
                 Assert.Equal(2, starter_flag)
                 Assert.Equal(1, Board().Count(Function(c) c = "B"c))
                 Assert.Equal(0, Board().Count(Function(c) c = "W"c))
             End Sub)
    End Sub

    <Fact>
    Public Sub ComputerWinIsCountedAndQuitSavesAndCloses()
        OnUi(Sub()
                 StartGame(True)
                 ' Blue holds (1,2) and (2,2); after white plays (3,1), the computer completes the
                 ' middle column at (3,2) and wins.
                 Place(".B.", "WBW", "...")
                 Dim game = Program.Form1
                 Dim log = Program.Form2
                 Answer(Of Form4)(Sub(f) f.btnButton2.PerformClick())
                 ClickCell(3, 1)

                 Assert.Equal("わたしの勝ちです　もう一度やりますか？", Said.Last())
                 Assert.Equal(2, bd(3, 2, 0))
                 ' After the computer wins, a streak of 0 becomes -1, and that value is written as
                 ' the fifth saved field.
                 Assert.Equal(-1, renshou_count)
                 Assert.Equal({"1", "0", "0", "1", "-1"}, IO.File.ReadAllLines(MemoryFile).Skip(1).Take(5))
                 Assert.True(game.IsDisposed)
                 Assert.True(log.IsDisposed)
             End Sub)
    End Sub

    ''' <summary>
    ''' In both rows the computer opened the game. The first ends in a computer win at (3,2), the
    ''' second in a player win along row 2. Either way the next game belongs to the player.
    ''' </summary>
    <Theory>
    <InlineData(".B.|WBW|...", 3, 1)>
    <InlineData("B..|WW.|B..", 2, 3)>
    Public Sub YesAfterAGameTheComputerOpenedLeavesAnEmptyBoardForThePlayer(ByVal rows As String, ByVal mm As Integer, ByVal nn As Integer)
        OnUi(Sub()
                 StartGame(False)
                 Place(rows.Split("|"c))
                 ' はい pressed from the keyboard, with the pointer resting over an empty cell.
                 Answer(Of Form4)(Sub(f)
                                      Cursor.Position = Program.Form1.PictureBox1.PointToScreen(New Point(BD_SPACE + BD_MERGIN + 10, BD_SPACE + BD_MERGIN + 10))
                                      f.btnButton1.PerformClick()
                                  End Sub)
                 ClickCell(mm, nn)

                 Assert.EndsWith("の勝ちです　もう一度やりますか？", Said.Last())
                 ' An empty board also shows that the pointer resting over the top-left cell
                 ' placed no tile when the dialog closed.
                 Assert.Equal("...|...|...", Board())
                 Assert.Equal(0, turn_count)
                 Assert.Contains("あなたの番です", Program.Form1.lblMessage1.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub StopClosesTheGameAndTheLogWindow()
        OnUi(Sub()
                 StartGame(True)
                 Dim game = Program.Form1
                 Dim log = Program.Form2
                 Assert.True(log.Visible)
                 ' btnEnd has to dispose the log window as well as the game window.
                 game.btnEnd.PerformClick()

                 Assert.True(game.IsDisposed)
                 Assert.True(log.IsDisposed)
             End Sub)
    End Sub
End Class
