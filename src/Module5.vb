''' <summary>
''' Chooses the computer's move by trying each empty square of bd. For each try it copies layer 0
''' into layer 1, places a 2 on the square, runs remove_human and scores the result with eval_comp.
''' ittegachi and nitemake fix max_depth at 1 and 2 for quick checks. full_search takes its depth
''' from max_depth_list, logs a symbol per square, fills inh_matrix and updates the memory records.
''' Results pass through the shared best_value, best_count, best_mm/best_nn and mm_pos/nn_pos, and
''' ties are appended in scan order.
''' </summary>
Module Module5_先読み処理
    ''' <summary>
    ''' Looks for an immediate win: each empty square is tried once, and only a positive best score
    ''' produces a move.
    ''' </summary>
    Sub ittegachi()
        max_depth = 1

        ' best_value starts at -1000, so the first square that scores above it resets the tie list
        ' to that square alone.
        best_count = 0
        best_value = -1000

        Dim m As Integer
        Dim n As Integer
        Dim A As Integer
        Dim B As Integer
        Dim eval As Integer

        For m = 1 To BOARD_SIZE
            For n = 1 To BOARD_SIZE
                If bd(m, n, 0) = 0 Then
                    For A = 1 To BOARD_SIZE
                        For B = 1 To BOARD_SIZE
                            ' Layer 1 is rebuilt from layer 0 before every candidate, so changes
                            ' made by remove_human for one square never carry into the next try or
                            ' into the real board.
                            bd(A, B, 1) = bd(A, B, 0)
                        Next B
                    Next A

                    bd(m, n, 1) = 2
                    remove_human(m, n, 1)

                    eval = eval_comp(m, n, 1)

                    ' A higher score restarts the tie list and an equal one appends; scores 0, 2,
                    ' 2 on the first three empty squares leave best_count 2 with the second and
                    ' third squares.
                    If eval > best_value Then
                        best_value = eval
                        best_count = 1
                        best_mm(0) = m
                        best_nn(0) = n
                    ElseIf eval = best_value Then
                        best_mm(best_count) = m
                        best_nn(best_count) = n
                        best_count = best_count + 1
                    End If
                End If
            Next n
        Next m

        ' On a win, the last of the tied best squares in scan order is played; otherwise mm_pos
        ' and nn_pos are set to 0.
        If best_value > 0 Then
            mm_pos = best_mm(best_count - 1)
            nn_pos = best_nn(best_count - 1)
        Else
            mm_pos = 0
            nn_pos = 0
        End If


    End Sub

    Sub nitemake()
        max_depth = 2

        best_count = 0
        best_value = -1000

        Dim m As Integer
        Dim n As Integer
        Dim A As Integer
        Dim B As Integer
        Dim eval As Integer
        Dim is_ko As Integer
        ' is_ko stays 1 only if no empty square scores zero or more, that is, every move loses.
        is_ko = 1

        For m = 1 To BOARD_SIZE
            For n = 1 To BOARD_SIZE
                If bd(m, n, 0) = 0 Then
                    For A = 1 To BOARD_SIZE
                        For B = 1 To BOARD_SIZE
                            bd(A, B, 1) = bd(A, B, 0)
                        Next B
                    Next A

                    bd(m, n, 1) = 2
                    remove_human(m, n, 1)

                    eval = eval_comp(m, n, 1)

                    If eval >= 0 Then
                        is_ko = 0
                    End If
                    If eval > best_value Then
                        best_value = eval
                        best_count = 1
                        best_mm(0) = m
                        best_nn(0) = n
                    ElseIf eval = best_value Then
                        best_mm(best_count) = m
                        best_nn(best_count) = n
                        best_count = best_count + 1
                    End If
                End If
            Next n
        Next m

        ' When every move loses, get_best_pos picks among the best losing moves. The loss is
        ' recorded only while win_flag is 0, and then win_flag blocks repeats before self_examine
        ' runs.
        If is_ko = 1 Then
            addLogData("")
            addLogData("どこに打っても負け")
            addLogData("少しでも先の長い手を打つ")
            get_best_pos()
            If win_flag = 0 Then
                set_mem_winhit_xx()
                win_flag = 1
            End If
            self_examine()

        Else
            ' A single best square is taken through get_best_pos; with several equal squares,
            ' nothing is decided here and 0,0 is returned.
            If best_count = 1 Then
                get_best_pos()
            Else
                mm_pos = 0
                nn_pos = 0
            End If
        End If
    End Sub

    Sub full_search()
        Dim m As Integer
        Dim n As Integer
        Dim A As Integer
        Dim B As Integer
        Dim eval As Integer
        Dim saved_coloring As Integer

        ' count_space runs first because the depth is looked up by zero_count, which is read right
        ' after it.
        count_space()
        max_depth = max_depth_list(zero_count)

        addLogData("深さ " & max_depth)

        best_count = 0
        best_value = -1000

        ' Both forms stay disabled during the search and are re-enabled on each exit: the break,
        ' an early win and the normal end.
        Form1.Enabled = False
        Form2.Enabled = False

        For m = 1 To BOARD_SIZE
            For n = 1 To BOARD_SIZE

                ' break_flag is checked before each square, so a stop request takes effect between
                ' evaluations.
                If break_flag <> 0 Then
                    coloringNum = 6
                    addLogData(" 中断")
                    coloringNum = 7

                    Form1.Enabled = True
                    Form2.Enabled = True

                    Exit Sub
                End If


                If bd(m, n, 0) = 0 Then
                    ' rev_pattern is indexed (n, m), transposed from bd; a flagged square is
                    ' scored 0 without being simulated.
                    If (rev_pattern(n, m) = 1) Then
                        eval = 0
                    Else
                        For A = 1 To BOARD_SIZE
                            For B = 1 To BOARD_SIZE
                                bd(A, B, 1) = bd(A, B, 0)
                            Next B
                        Next A

                        bd(m, n, 1) = 2
                        remove_human(m, n, 1)

                        eval = eval_comp(m, n, 1)
                    End If

                    ' Log symbols per square: x loses, ? scored 0 by search, @ scored 0 from
                    ' rev_pattern, ! wins, and - is occupied.
                    If eval < 0 Then
                        addLogData(" x;")
                    End If

                    If (eval = 0) And (rev_pattern(n, m) = 0) Then
                        addLogData(" ?;")
                    End If
                    If (eval = 0) And (rev_pattern(n, m) = 1) Then
                        addLogData(" @;")
                    End If
                    If (eval > 0) Then
                        addLogData(" !;")
                    End If
                    
                    ' The first winning square ends the search at once. The win is recorded, and
                    ' saved to disk outside auto play, only while win_flag is 0.
                    If eval > 0 Then
                        mm_pos = m
                        nn_pos = n
                        saved_coloring = coloringNum
                        coloringNum = 6
                        addLogData(" 必勝手発見")
                        coloringNum = saved_coloring
                        If win_flag = 0 Then
                            set_mem_winhit()
                            win_flag = 1

                            If auto_flag = 0 Then
                                save_mem_file()
                                write_request = 1
                            End If
                        End If

                        Form1.Enabled = True
                        Form2.Enabled = True
                        Exit Sub
                    ElseIf eval < 0 Then
                        ' inh_matrix gets 1 for losing squares and 0 for squares that scored zero.
                        inh_matrix(m, n) = 1
                    Else
                        inh_matrix(m, n) = 0
                    End If

                    If eval > best_value Then
                        best_value = eval
                        best_count = 1
                        best_mm(0) = m
                        best_nn(0) = n
                    ElseIf eval = best_value Then
                        best_mm(best_count) = m
                        best_nn(best_count) = n
                        best_count = best_count + 1
                    End If
                Else
                    If rev_pattern(n, m) = 1 Then
                        MsgBox("xxx error?")
                    End If
                    ' Occupied squares are logged with - and get 1 in inh_matrix, like a losing
                    ' move.
                    addLogData(" -;")
                    inh_matrix(m, n) = 1
                End If
            Next n

        Next m

        Form1.Enabled = True
        Form2.Enabled = True

        get_best_pos()

        If best_value > 0 Then
            saved_coloring = coloringNum
            coloringNum = 6
            addLogData(":必勝手発見")
            coloringNum = saved_coloring
            If win_flag = 0 Then
                set_mem_winhit()
                win_flag = 1
                If auto_flag = 0 Then
                    save_mem_file()
                    write_request = 1
                End If
            End If

        ElseIf best_value < 0 Then
            saved_coloring = coloringNum
            coloringNum = 6
            addLogData(" 必敗")
            coloringNum = saved_coloring
            If win_flag = 0 Then
                set_mem_winhit_xx()
                win_flag = 1
            End If
            self_examine()
        ElseIf best_value = 0 Then
            If best_count = 1 Then
                addLogData("")
                addLogData("ここ以外では負け")
            End If

            get_inhibit()

            mem_count = mem_count + 1
            If mem_count > MAXDATA Then
                MsgBox("これ以上データを追加できません.再起動後、記録データの整理を行ってください")
            End If
            ' mem_equal indexes the new record, which is the last slot after the count is raised.
            mem_equal = mem_count - 1
            mem_pattern(mem_equal) = pattern_num
            mem_inhibit(mem_equal) = inhibit_num
            mem_winhit(mem_equal) = 0
            added_ptn = added_ptn + 1
            add_hit_list()
            addLogData("")
            addLogData("新データ追加 ")
            ' The inhibit value is shown as nine binary digits padded on the left, so 5 becomes
            ' 000000101; the last entry of hit_inh_pos follows it.
            addLogData("新規番号= " & (mem_equal + 1).ToString & " " & Right("000000000" & Convert.ToString(mem_inhibit(mem_equal), 2), 9) & " " & hit_inh_pos(hit_count - 1))
        End If
    End Sub

End Module
