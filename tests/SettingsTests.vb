''' <summary>The settings dialog (form3): the log window, the search depth and the random first move.</summary>
Public Class SettingsTests

    <Fact>
    Public Sub SettingsTakeEffectAndAreSaved()
        OnUi(Sub()
                 StartGame(True)
                 ' Answers are queued before the click, because btnOption opens form3 modally and
                 ' only Player's timer can press its OK.
                 Answer(Of form3)(Sub(f)
                                      f.rbnShowLogNo.Checked = True
                                      f.rbnDepth5.Checked = True
                                      f.rbnAlwaysRandomTrue.Checked = True
                                      f.btnOk.PerformClick()
                                  End Sub)
                 Program.Form1.btnOption.PerformClick()

                 ' With the log window off, Form2 is hidden. Yet each depth after the first
                 ' becomes 5, and a move still writes "深さ 5" into its log.
                 Assert.False(Program.Form2.Visible)
                 Assert.All(max_depth_list.Skip(1), Sub(d) Assert.Equal(5, d))
                 Assert.StartsWith("５手先読みを行います", Program.Form1.lblSearchDepth.Text)
                 ClickCell(2, 2)
                 Assert.Contains("深さ 5", Program.Form2.RichTextBox1.Text)

                 Answer(Of form3)(Sub(f)
                                      f.rbnShowLogYes.Checked = True
                                      f.btnOk.PerformClick()
                                  End Sub)
                 Program.Form1.btnOption.PerformClick()
                 Assert.True(Program.Form2.Visible)

                 ' A win saves the settings; the next game opens with the computer's random move.
                 Place("B..", "WW.", "B..")
                 Answer(Of Form4)(Sub(f) f.btnButton1.PerformClick())
                 ClickCell(2, 3)
                 ' After the memory file's first eight lines come the three settings in order: log
                 ' shown, depth, always random.
                 Assert.Equal({"True", "5", "True"}, IO.File.ReadAllLines(MemoryFile).Skip(8).Take(3))
                 Assert.Contains("[設定] により、ランダムに打つ", Program.Form2.RichTextBox1.Text)
             End Sub)
    End Sub
End Class
