''' <summary>
''' Runs a 3x3 tile game between the player and the computer on a bitmap drawn in PictureBox1.
''' Form1_Load stops if another copy is running, creates the drawing surface, loads the saved
''' memory, can place the log window Form2 beside this form, and then calls new_game. new_game uses
''' the Form4 dialog to ask who starts, and then either waits for a click or calls
''' PictureBox1_MouseDown directly so that the computer opens. Each accepted click plays one player
''' move and then one computer reply, chosen by auto_comp. These routines share module-level state
''' such as bd, mm_pos/nn_pos, turn_count, starter_flag and renshou_count, and mouse_enabled_flag
''' gates clicks while moves and dialogs run.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '既に起動していればメッセージを表示して終了する
        Dim myName As String = System.Diagnostics.Process.GetCurrentProcess().ProcessName
        ' GetProcessesByName includes this process, so a count above one means an earlier copy
        ' with the same process name is still running; End then terminates at once, before any
        ' memory file is loaded.
        If System.Diagnostics.Process.GetProcessesByName(myName).Length > 1 Then
            MessageBox.Show("tlwin3 はすでに起動しています　", "3x3 TileGame", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        'Graphicsオブジェクトを作成する
        With PictureBox1
            ' The board is drawn into this bitmap through g, so drawing persists in
            ' PictureBox1.Image rather than being lost on repaint.
            .Image = New Bitmap(.Width, .Height)
            g = Graphics.FromImage(.Image)
        End With

        'PictureBox1に描く
        Me.Show()

        ' The form is shown and an empty board drawn before the memory file loads, so the window
        ' is visible during loading.
        draw_board_all()
        draw_message("", "")

        btnOption.Focus()

        ' Seeds VB's Rnd so that random choices differ from run to run.
        Randomize()

        initialize()

        load_mem_file()
        ' Loading can end with the form closed; the rest of setup would then work on a disposed
        ' form, so it stops here.
        If Me.IsDisposed Then Exit Sub
        Me.TopMost = True
        If showLog = True Then
            Form2.Show()

            Dim H As Integer, W As Integer
            ' Only the working area is used, so the windows avoid the taskbar.
            Dim workingArea As Rectangle = Screen.GetWorkingArea(Me)
            H = workingArea.Height
            W = workingArea.Right

            Form2.Left = Me.Left + Me.Width

            ' If Form2 would pass the right edge, it is pulled back and Form1 is moved to sit just
            ' left of it. Example: right edge 1920, Form1 at 1200 and 400 wide, Form2 500 wide:
            ' Form2.Left becomes 1600, 2100 > 1920, so Form2.Left = 1420 and Me.Left = 1020.
            If Form2.Left + Form2.Width > W Then
                Form2.Left = W - Form2.Width
                Me.Left = Form2.Left - Me.Width
                If Me.Left < 0 Then Me.Left = 0
            End If

            ' Form2 spans the full height of the working area.
            Form2.Top = workingArea.Top
            Form2.Height = H

            Form2.Show()
            Form2.RichTextBox1.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        End If
        Me.TopMost = False
        ' game_count comes from the loaded memory, so zero means no game has been finished yet.
        If game_count = 0 Then
            draw_message("　　　　　初めてです", "　　　よろしくお願いします")

        Else
            draw_message("　　　　始めましょう！", "")

        End If

        ' Clicks stay ignored during board setup and are re-enabled at the end of new_game.
        mouse_enabled_flag = 0
        init_board()
        again_flag = 1

        'ボードを描く
        Me.Show()
        draw_board_all()
        auto_flag = 0

        new_game()

    End Sub

    ''' <summary>
    ''' Form4 reads the four shared yesNo fields when shown and leaves the choice in returnYesNo, so
    ''' those fields must be set before ShowDialog.
    ''' </summary>
    Sub new_game()

        yesNoDialogueText = "あなたから始めますか？"
        yesNoButton1Text = "はい"
        yesNoButton2Text = "いいえ"
        yesNoFocusButton = 1

        Dim yesNoForm As New Form4
        yesNoForm.ShowDialog()

        draw_message("", "")

        ' Both branches reset the same per-game counters; they differ only in who starts (1 is the
        ' player, 2 is the computer).
        If returnYesNo = 1 Then
            starter_flag = 1 '１．プレイヤー　２．CPU
            human_or_comp = 1 '１．プレイヤー　２．CPU
            turn_count = 0
            hit_count = 0
            hum_hit_count = 0
            examine_flag = 0
            win_flag = 0
            added_ptn = 0
            changed_ptn = 0
            mm_pos = 0
            nn_pos = 0
            disp_board(0)
            draw_board()
            draw_message("　　　　あなたの番です", "")

        Else
            starter_flag = 2  '１．プレイヤー　２．CPU
            human_or_comp = 2 '１．プレイヤー　２．CPU
            turn_count = 0
            hit_count = 0
            hum_hit_count = 0
            examine_flag = 0
            win_flag = 0
            added_ptn = 0
            changed_ptn = 0
            mm_pos = 0
            nn_pos = 0

            disp_board(0)
            draw_board()

            ' The handler takes the click point from Cursor.Position and never reads sender or e, so
            ' Nothing is accepted here.
            PictureBox1_MouseDown(Nothing, Nothing)
        End If
        ' Reached after the computer's opening move in the second branch, so the player's reply is
        ' accepted.
        mouse_enabled_flag = 1
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown

        Dim x As Integer
        Dim y As Integer
        Dim temp As Integer

        ' Used when the computer opens. It skips the enabled check and click decoding and goes
        ' straight to the computer's move.
        If turn_count = 0 And starter_flag = 2 Then GoTo GoToCompPrivate2

        draw_message("　　　　あなたの番です", "")

        ' Clicks made while a move or dialog is in progress are dropped here.
        If mouse_enabled_flag = 0 Then
            Exit Sub
        End If

        x = PictureBox1.PointToClient(Cursor.Position).X
        y = PictureBox1.PointToClient(Cursor.Position).Y

        key_mm = 0
        key_nn = 0

        If x >= 74 And x <= 130 Then key_nn = 1
        If x >= 136 And x <= 192 Then key_nn = 2
        If x >= 198 And x <= 254 Then key_nn = 3

        If y >= 74 And y <= 130 Then key_mm = 1
        If y >= 136 And y <= 192 Then key_mm = 2
        If y >= 198 And y <= 254 Then key_mm = 3

        ' Only an empty cell (value 0 in layer 0 of bd) is accepted.
        If key_mm <> 0 And key_nn <> 0 And bd(key_mm, key_nn, 0) = 0 Then

            ' Disabled first so that clicks during blinking, the computer's reply or the dialogs
            ' are ignored.
            mouse_enabled_flag = 0

            'マウスの位置を記憶しておく
            mm_pos = key_mm
            nn_pos = key_nn

            '人間が盤形を記憶

            Dim backup_mm As Integer
            Dim backup_nn As Integer

            backup_mm = mm_pos
            backup_nn = nn_pos

            ' Row and column are exchanged only for the super_human call; the backups restore the
            ' real click position right after it.
            temp = mm_pos
            mm_pos = nn_pos
            nn_pos = temp

            comp1_or_comp2 = 1
            super_human()

            mm_pos = backup_mm
            nn_pos = backup_nn

            blinkTile(mm_pos, nn_pos, 1)
            ' The cell is marked 1 for the player, while the computer's cells are marked 2.
            bd(mm_pos, nn_pos, 0) = 1
            remove_comp(mm_pos, nn_pos, 0)

            turn_count = turn_count + 1
            draw_board()

            coloringNum = 7
            addLogData("")
            addLogData("■HUMAN " + CStr(mm_pos) + " , " + CStr(nn_pos))

            disp_board(0)

            ' A nonzero result from judge_human means this move won the game.
            If judge_human(mm_pos, nn_pos, 0) <> 0 Then
                draw_board()
                win_flag = 1
                game_count = game_count + 1
                mouse_enabled_flag = 0

                manual_end_message()

                win_count_human = win_count_human + 1
                ' renshou_count holds the streak: positive counts player wins, worded as losses
                ' from the computer's side, and negative counts computer wins. A player win
                ' extends a positive streak or restarts at 1 (for example -3 becomes 1).
                If renshou_count >= 0 Then
                    old_renshou_count = renshou_count
                    renshou_count = renshou_count + 1
                Else
                    old_renshou_count = renshou_count
                    renshou_count = 1
                End If
                Dim streak_message As String
                ' A first win gets no second line; 2 to 9 have fixed texts and longer streaks show
                ' the number.
                Select Case renshou_count
                    Case 1
                        streak_message = ""
                    Case 2
                        streak_message = "　　　　　 連敗かあ"
                    Case 3
                        streak_message = "　　 ３連敗　勝てないなあ"
                    Case 4
                        streak_message = "　　　  ４連敗　あれぇ？"
                    Case 5
                        streak_message = "　　 ５連敗　全然勝てない"
                    Case 6
                        streak_message = "　　　　 ６連敗　うーん"
                    Case 7
                        streak_message = "　　７連敗　ええ！ どうして"
                    Case 8
                        streak_message = "　　　 ８連敗　ああ～～　"
                    Case 9
                        streak_message = " ９連敗　いやになってきたな…"
                    Case Else
                        streak_message = "    　" + renshou_count.ToString + " 連敗　…………"
                End Select

                draw_message("　　　　あなたの勝ちです", streak_message)
                blinkAll(1)

                coloringNum = 7
                addLogData("")
                addLogData("■HUMAN " + "<勝利>")

                ' Memory is saved after every finished game, before the replay question.
                save_mem_file()

                yesNoDialogueText = "あなたの勝ちです　もう一度やりますか？"
                yesNoButton1Text = "はい"
                yesNoButton2Text = "終了"
                yesNoFocusButton = 1

                Dim humanWinForm As New Form4
                humanWinForm.ShowDialog()

                ' Replay clears the log text and resets the board and counters the same way
                ' new_game does.
                If returnYesNo = 1 Then
                    allLogData = ""
                    addLogData("")
                    addLogData("--------------------------------------")
                    init_board()
                    draw_board()
                    disp_board(0)
                    turn_count = 0
                    hit_count = 0
                    hum_hit_count = 0
                    examine_flag = 0
                    win_flag = 0
                    added_ptn = 0
                    changed_ptn = 0
                    mm_pos = 0
                    nn_pos = 0

                    ' The starting player alternates each game. When the player is to start next,
                    ' the handler ends and waits for a click. When the computer is to start, flow
                    ' falls through to GoToCompPrivate2 below, and the computer moves.
                    If starter_flag = 2 Then
                        starter_flag = 1 '１．プレイヤー　２．CPU
                        human_or_comp = 1 '１．プレイヤー　２．CPU
                        mouse_enabled_flag = 1

                        draw_message("　　　　あなたの番です", "")
                        Exit Sub
                    Else
                        starter_flag = 2  '１．プレイヤー　２．CPU
                        human_or_comp = 2 '１．プレイヤー　２．CPU
                        mouse_enabled_flag = 1
                        'プレイヤーから
                    End If

                Else
                    ' On quitting, memory is saved again and both windows are closed.
                    save_mem_file()
                    Me.Close()
                    Form2.Close()
                    Exit Sub
                End If

            End If

GoToCompPrivate2:

            draw_board()
            draw_message("　　　　わたしの番です", "")

            turn_count = turn_count + 1


            comp1_or_comp2 = 2
            ' auto_comp leaves the chosen cell in mm_pos and nn_pos, which the following lines
            ' place.
            auto_comp(0)

            blinkTile(mm_pos, nn_pos, 2)
            bd(mm_pos, nn_pos, 0) = 2
            remove_human(mm_pos, nn_pos, 0)

            draw_board()
            addLogData("")
            coloringNum = 1
            addLogData("■;")
            coloringNum = 5
            addLogData("COMP " + CStr(mm_pos) + " , " + CStr(nn_pos))
            coloringNum = 7
            disp_board(0)

            If judge_comp(mm_pos, nn_pos, 0) <> 0 Then
                draw_board()
                win_flag = 2
                game_count = game_count + 1
                mouse_enabled_flag = 0

                manual_end_message()

                win_count_comp = win_count_comp + 1
                ' A computer win extends a streak that is zero or negative, or restarts it at -1.
                ' Example: a streak of 4 becomes -1 with old_renshou_count 4, so the case -1
                ' message fires because 4 >= 3.
                If renshou_count <= 0 Then
                    old_renshou_count = renshou_count
                    renshou_count = renshou_count - 1
                Else
                    old_renshou_count = renshou_count
                    renshou_count = -1
                End If
                Dim streak_message As String
                Select Case renshou_count
                    Case -1
                        If old_renshou_count >= 3 Then
                            streak_message = "　　　　ふう、やっと勝てた"
                        Else
                            streak_message = ""
                        End If
                    Case -2
                        streak_message = "　　　　  連勝ですね"
                    Case -3
                        streak_message = "　　　　　  ３連勝"
                    Case -4
                        streak_message = " ４連勝 ちょっと強くなったかな"
                    Case -5
                        streak_message = "　　　　　 ５連勝だ！"
                    Case -6
                        streak_message = "　　　　　 ６連勝！！"
                    Case -7
                        streak_message = " ７連勝　わたしすごいでしょう"
                    Case -8
                        streak_message = "　　　 ８連勝　いいのかな"
                    Case -9
                        streak_message = "　　 ９連勝　疲れてるの？"
                    Case Else
                        ' Negating gives the positive count: -12 shows as 12.
                        streak_message = "　　　" + (0 - renshou_count).ToString + " 連勝　…………"
                End Select

                draw_message("　　　　わたしの勝ちです", streak_message)
                blinkAll(2)

                coloringNum = 1
                addLogData("")
                addLogData("■;")
                coloringNum = 5
                addLogData("COMP " + "<勝利>")
                coloringNum = 7

                save_mem_file()

                yesNoDialogueText = "わたしの勝ちです　もう一度やりますか？"
                yesNoButton1Text = "はい"
                yesNoButton2Text = "終了"
                yesNoFocusButton = 1

                Dim compWinForm As New Form4
                compWinForm.ShowDialog()
                draw_message("", "")

                If returnYesNo = 1 Then
                    allLogData = ""
                    addLogData("")
                    addLogData("--------------------------------------")
                    init_board()
                    draw_board()
                    disp_board(0)
                    turn_count = 0
                    hit_count = 0
                    hum_hit_count = 0
                    examine_flag = 0
                    win_flag = 0
                    added_ptn = 0
                    changed_ptn = 0
                    mm_pos = 0
                    nn_pos = 0

                    ' The starting player alternates here as well. The player's game waits for a
                    ' click; the computer's jumps back and opens without one.
                    If starter_flag = 2 Then
                        starter_flag = 1 '１．プレイヤー　２．CPU
                        human_or_comp = 1 '１．プレイヤー　２．CPU
                        mouse_enabled_flag = 1
                        draw_message("　　　　あなたの番です", "")
                        Exit Sub
                    Else
                        starter_flag = 2  '１．プレイヤー　２．CPU
                        human_or_comp = 2 '１．プレイヤー　２．CPU
                        mouse_enabled_flag = 1
                        'プレイヤーから
                        GoTo GoToCompPrivate2
                    End If

                Else
                    save_mem_file()
                    Me.Close()
                    Form2.Close()
                    Exit Sub
                End If


            End If


            ' After a computer move that does not win, the board is redrawn and the player's click
            ' is accepted again.
            draw_board()
            draw_message("　　　　あなたの番です", "")
            mouse_enabled_flag = 1

            ' human_or_comp flips between 1 and 2 after each full exchange.
            If human_or_comp = 1 Then
                human_or_comp = 2
            Else
                human_or_comp = 1
            End If

        End If
    End Sub


    ''' <summary>
    ''' The computer's move is chosen by trying stages in a fixed order: a random move on an empty
    ''' board when alwaysRandom is set, then a one-move win, a reverse search, a two-move-loss
    ''' check, a memory search and a full look-ahead. A stage succeeds when mm_pos and nn_pos are
    ''' both above zero; break_flag stops the chain with a log entry.
    ''' </summary>
    Sub auto_comp(ByVal depth As Integer)  '縮小版
        'コンピュータが手を選ぶ

        coloringNum = 5

        count_space()

        ' zero_count, set by count_space, equals SIZE_SIZE only when no cell is filled.
        If zero_count = SIZE_SIZE And alwaysRandom = True Then
            get_random_pos()
            addLogData("[設定] により、ランダムに打つ")
        ElseIf auto_flag = 1 And win_flag = 1 Then '自動盤形追加の階層ならば、その記憶によって勝てると分かれば
            '勝てると分かればその手を記録する
            addLogData("")
            If win_flag = 0 Then
                set_mem_winhit_xx()
                win_flag = 1
            End If
            self_examine()
        Else

            If break_flag Then
                coloringNum = 6
                addLogData(" 中断")
                coloringNum = 7
            Else
                addLogData("")
                addLogData(">１手勝ち;")
                ittegachi()
                ' The empty Then branch means a move was found, so no later stage runs.
                If mm_pos > 0 And nn_pos > 0 Then
                ElseIf break_flag Then
                    coloringNum = 6
                    addLogData(" 中断;")
                    coloringNum = 7
                Else
                    addLogData(" >逆探索;")
                    '******空白を数える

                    count_space()

                    ' Reverse search is skipped on an empty board.
                    If zero_count = SIZE_SIZE Then
                        '逆探索はしない
                    Else
                        reverse_search()
                        ' Leaves early on success so the later stages do not run.
                        If mm_pos > 0 And nn_pos > 0 Then
                            Exit Sub
                        End If
                    End If

                    If break_flag Then
                        coloringNum = 6
                        addLogData(" 中断")
                        coloringNum = 7
                    Else
                        addLogData(" >２手負け;")
                        nitemake()
                        If mm_pos > 0 And nn_pos > 0 Then
                        ElseIf break_flag Then
                            coloringNum = 6
                            addLogData(" 中断")
                            coloringNum = 7
                        Else
                            addLogData(" >記録探索")
                            memory_search()

                            If mm_pos > 0 And nn_pos > 0 Then
                            ElseIf break_flag Then
                                coloringNum = 6
                                addLogData(" 中断")
                                coloringNum = 7
                            Else
                                addLogData(">先読み ;")
                                full_search()
                                ' When interrupted during look-ahead, no log entry is written.
                                If break_flag Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub  '縮小版

    ''' <summary>
    ''' Logs how many board patterns were added, how many gained prohibited points, and the total
    ''' now stored in mem_count.
    ''' </summary>
    Sub manual_end_message()
        addLogData("")
        addLogData("新たに " + CStr(added_ptn) + _
                   " 個の盤形を追加しました")
        addLogData(CStr(changed_ptn) + _
                   " 個の盤形の禁止点を追加しました")
        addLogData("現在 " + CStr(mem_count) + _
                   " 個の盤形を記録しています")

    End Sub

    Sub memory_message()

    End Sub

    Private Sub btnOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOption.Click
        ' The options dialog is modal, so play waits until it closes.
        Dim optionForm As New form3
        optionForm.ShowDialog()
    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' Closes this form and the log window together.
        Me.Close()
        Form2.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Form6.Show()

    End Sub
End Class
