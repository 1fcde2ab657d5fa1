''' <summary>The memory file tlwin3.tl3: saving, loading, unreadable files and erasing.</summary>
Public Class MemoryFileTests

    ''' <summary>
    ''' Every counter, setting and memory entry is given a distinct value, so a field that is lost
    ''' or swapped shows up in the assertions.
    ''' </summary>
    <Fact>
    Public Sub SavedFileLoadsBackEveryField()
        OnUi(Sub()
                 initialize()
                 game_count = 7
                 win_count_human = 3
                 win_count_comp = 4
                 renshou_count = -2
                 win_count_auto1 = 5
                 win_count_auto2 = 6
                 showLog = False
                 searchDepth = 4
                 alwaysRandom = True
                 mem_count = 2
                 ' Blue at the top and bottom of the middle column, white in the centre.
                 mem_pattern(0) = &H8108
                 mem_inhibit(0) = &H1F0
                 mem_winhit(0) = -4
                 mem_pattern(1) = &H2A0A5
                 mem_inhibit(1) = 16
                 mem_winhit(1) = 7
                 save_mem_file()
                 ' Resetting and zeroing both entries after saving means every value asserted
                 ' below can only have come from the file.
                 initialize()
                 For i = 0 To 1
                     mem_pattern(i) = 0
                     mem_inhibit(i) = 0
                     mem_winhit(i) = 0
                 Next

                 ' The answers are queued before Show because the dialogs come up while the form
                 ' opens. Form5's continue loads the file, and Form4's first button answers the
                 ' start question.
                 Answer(Of Form5)(Sub(f) f.btnContinue.PerformClick())
                 Answer(Of Form4)(Sub(f) f.btnButton1.PerformClick())
                 Program.Form1.Show()

                 Assert.Equal({7, 2, 3, 4, -2, 5, 6, 4}, {game_count, mem_count, win_count_human, win_count_comp, renshou_count, win_count_auto1, win_count_auto2, searchDepth})
                 Assert.False(showLog)
                 Assert.True(alwaysRandom)
                 Assert.Equal({&H8108, &H1F0, -4, &H2A0A5, 16, 7}, {mem_pattern(0), mem_inhibit(0), mem_winhit(0), mem_pattern(1), mem_inhibit(1), mem_winhit(1)})
                 ' The loaded searchDepth of 4 must also reach entry 9 of max_depth_list.
                 Assert.Equal(4, max_depth_list(9))
                 ' The loaded showLog value of False keeps the log window hidden.
                 Assert.False(Program.Form2.Visible)
             End Sub)
    End Sub

    ''' <summary>
    ''' The first file lacks the header line. The second has the header, but it includes blank
    ''' fields, so it must be reported as damaged.
    ''' </summary>
    <Theory>
    <InlineData("another file", "メモリーファイルではありません")>
    <InlineData("memory file for TLWIN3|5|1|0|0|0|0|0|True|3|False|||10", "メモリーファイルに異常があります")>
    Public Sub UnreadableFileIsReportedAndStartsAfresh(ByVal content As String, ByVal message As String)
        OnUi(Sub()
                 ' Each "|" becomes a line break, so every field sits on its own line, as in a
                 ' saved file.
                 IO.File.WriteAllText(MemoryFile, content.Replace("|", vbCrLf))
                 AnswerMessage()
                 Answer(Of Form4)(Sub(f) f.btnButton1.PerformClick())
                 Program.Form1.Show()

                 ' The error is the first message shown, before any game question.
                 Assert.Contains(message, Said(0))
                 Assert.Equal({0, 0}, {game_count, mem_count})
                 ' After a failed load, saving must still write a file that starts with the proper
                 ' header.
                 save_mem_file()
                 Assert.Equal("memory file for TLWIN3", IO.File.ReadLines(MemoryFile).First())
             End Sub)
    End Sub

    <Fact>
    Public Sub EraseAfterLoadingClearsTheLearnedData()
        OnUi(Sub()
                 initialize()
                 game_count = 2
                 mem_count = 1
                 mem_pattern(0) = 256
                 save_mem_file()

                 Dim confirmFocus As Control = Nothing
                 ' Erase asks for confirmation through Form4; the control focused at that moment
                 ' must be the "いいえ" button.
                 Answer(Of Form5)(Sub(f) f.btnErase.PerformClick())
                 Answer(Of Form4)(Sub(f)
                                      confirmFocus = f.ActiveControl
                                      f.btnButton1.PerformClick()
                                  End Sub)
                 ' After the erase, form8's start button and the start question are answered, so
                 ' the game opens with zeroed counters.
                 Answer(Of form8)(Sub(f) f.btnStart.PerformClick())
                 Answer(Of Form4)(Sub(f) f.btnButton1.PerformClick())
                 Program.Form1.Show()

                 Assert.Equal("データを消去していいですか？", Said(1))
                 Assert.Equal("いいえ", confirmFocus.Text)
                 Assert.Equal({0, 0}, {game_count, mem_count})
             End Sub)
    End Sub
End Class
