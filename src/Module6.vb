''' <summary>
''' Keeps a learned memory of board positions and uses it to choose moves and to forbid moves that
''' lost. A board is reduced by regulation to the smallest base-4 number among its four mirror
''' images, and ptn_type records which mirror was used. Every lookup compares that number with
''' mem_pattern, and move cells are turned into the stored frame before being recorded and back into
''' the real frame before being played. Each stored position carries a bitmask of forbidden cells
''' (mem_inhibit) and a signed cell from a past win or loss (mem_winhit). During play, matches and
''' chosen cells are appended to the hit lists; after a game, set_mem_winhit or set_mem_winhit_xx
''' turns them into records, and self_examine forbids the last move in the list. super_human and
''' reverse_search transpose the board and swap colours so the same memory can be read from the
''' other side.
''' </summary>
Module Module6_記憶処理

    ''' <summary>
    ''' Looks up the canonical board and either reports an unknown position with the move (0, 0) or
    ''' picks a move from the stored record. On a match the stored mask becomes inhibit_num, which
    ''' get_ok_count and get_ok_pos then read. mem_equal is not set when the position is unknown and
    ''' keeps its previous value.
    ''' </summary>
    Public Sub memory_search()
        regulation()

        Dim n As Integer

        ' With an empty memory the loop is skipped and the position counts as unknown.
        If mem_count <> 0 Then
            For n = 0 To mem_count - 1
                If pattern_num = mem_pattern(n) Then
                    mem_equal = n
                    GoTo set_point
                End If
            Next n
        End If
        addLogData("知らない盤形")
        ' Zero is outside the 1-based row and column range, so (0, 0) signals that no move was
        ' chosen.
        mm_pos = 0
        nn_pos = 0
        Exit Sub

set_point:
        inhibit_num = mem_inhibit(mem_equal)
        ' The mask is printed in binary, padded with zeros and cut to its last nine digits; the
        ' highest bits belong to the lowest cell numbers.
        addLogData("既知番号= " & (mem_equal + 1).ToString & " " & Right("000000000" & Convert.ToString(mem_inhibit(mem_equal), 2), 9) & " " & mem_winhit(mem_equal))
        get_ok_count()
        ' No cell is free, so the stored position is treated as lost.
        If ok_count = 0 Then       ' すべて禁止点
            coloringNum = 6
            addLogData("すべて禁止状態－必敗")
            If auto_flag = 0 Or comp1_or_comp2 = 2 Then
                coloringNum = 5
            Else
                coloringNum = 7
            End If
            addLogData("空所にランダムに打つ")
            ' nとmはランダムに決められる
            get_random_pos()
            ' win_flag makes the records get written only the first time this branch runs while
            ' the flag is 0.
            If win_flag = 0 Then
                Call set_mem_winhit_xx()
                win_flag = 1
            End If
            ' The loss is then examined, which forbids the move or moves that led here.
            self_examine()
        Else
            ' ok_count is at least 1 here, which get_ok_pos relies on when it draws a random
            ' index.
            get_ok_pos()
            ' hit_count,hit_inh_pos(hit_count)をセット
            Call add_hit_list()
        End If
    End Sub

    ''' <summary>
    ''' Searches for a move that hands the opponent a stored position in which every cell is
    ''' forbidden. The board is transposed and its colours swapped, each empty cell is tried with a
    ''' 1 placed there, and the result is canonicalised and matched; rev_pattern marks cells whose
    ''' resulting position is known. On success mm_pos/nn_pos hold the cell in real-board
    ''' coordinates, otherwise (0, 0).
    ''' </summary>
    Public Sub reverse_search()
        Dim m As Integer
        Dim n As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim bd_real(,) As Integer = New Integer(BOARD_SIZE, BOARD_SIZE) {}
        Dim bd_tmp(,) As Integer = New Integer(BOARD_SIZE, BOARD_SIZE) {}
        Dim d As Integer

        ' With no memory nothing can match, so the search is skipped and bd is never touched.
        If mem_count = 0 Then
            mm_pos = 0
            nn_pos = 0
            Exit Sub
        End If

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                bd_real(i, j) = bd(i, j, 0)
            Next j
        Next i

        ' bd_tmp(i, j) takes the swapped colour of bd_real(j, i): the board is mirrored across its
        ' main diagonal and 1 and 2 change places, while empty cells stay 0.
        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                If bd_real(j, i) = 1 Then bd_tmp(i, j) = 2
                If bd_real(j, i) = 2 Then bd_tmp(i, j) = 1
                If bd_real(j, i) = 0 Then bd_tmp(i, j) = 0
            Next j
        Next i


        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                rev_pattern(i, j) = 0
                ' bd is reset from bd_tmp before every candidate, so the 1 placed for the previous
                ' cell, and whatever remove_comp changed, do not carry over.
                For m = 1 To BOARD_SIZE
                    For n = 1 To BOARD_SIZE
                        bd(m, n, 0) = bd_tmp(m, n)
                    Next n
                Next m
                mm_pos = i
                nn_pos = j
                ' Occupied cells are skipped and keep rev_pattern 0.
                If bd(i, j, 0) = 0 Then
                    bd(mm_pos, nn_pos, 0) = 1
                    Call remove_comp(mm_pos, nn_pos, 0)
                    ' regulation overwrites pattern_num and ptn_type, so afterwards they describe
                    ' the trial board, not the real one.
                    regulation()
                    For k = 0 To mem_count - 1
                        If pattern_num = mem_pattern(k) Then
                            rev_pattern(i, j) = 1
                            ' ALL_INHIBIT means every move in that stored position is forbidden.
                            If mem_inhibit(k) = ALL_INHIBIT Then
                                'HUMの必勝盤形を見つけた
                                d = mm_pos
                                ' Exchanging row and column undoes the transpose, so the cell
                                ' found at (i, j) on bd_tmp is reported as (j, i) on the real
                                ' board.
                                mm_pos = nn_pos
                                nn_pos = d
                                addLogData(":")
                                coloringNum = 6
                                addLogData("必勝の盤形発見 番号= " & (k + 1).ToString)
                                If auto_flag = 0 Or comp1_or_comp2 = 1 Then
                                    coloringNum = 7
                                Else
                                    coloringNum = 5
                                End If
                                ' Jumping past the reset keeps the found cell; rev_pattern entries
                                ' for cells after it keep whatever they held before this call.
                                GoTo set_point2
                            End If
                        End If
                    Next k
                End If
            Next j
        Next i
        ' Reached only when no candidate led to an all-forbidden stored position.
        mm_pos = 0
        nn_pos = 0
set_point2:
        ' Runs on both exits, so the caller sees the original board again.
        For m = 1 To BOARD_SIZE
            For n = 1 To BOARD_SIZE
                bd(m, n, 0) = bd_real(m, n)
            Next n
        Next m
    End Sub


    ''' <summary>
    ''' Appends the current match to the hit list: the memory index and the chosen cell number in
    ''' the stored frame. Each flip is its own inverse, so the mapping get_ok_pos uses to go from
    ''' stored to real also goes back. Example with BOARD_SIZE 3 and ptn_type 1: a move at row 1,
    ''' column 1 becomes column 3, giving cell 3 * (1 - 1) + 3 = 3.
    ''' </summary>
    Public Sub add_hit_list()        ' hit_mem_num,hit_inh_pos(), hit_countをセット
        Dim j As Integer
        Dim n As Integer

        j = mm_pos
        n = nn_pos
        ' 同じパターンがヒット
        hit_mem_num(hit_count) = mem_equal

        If ptn_type = 1 Then
            n = BOARD_SIZE - n + 1
        ElseIf ptn_type = 2 Then
            j = BOARD_SIZE - j + 1
        ElseIf ptn_type = 3 Then
            j = BOARD_SIZE - j + 1
            n = BOARD_SIZE - n + 1
        Else
            ' ptn_type=0のとき
        End If

        ' Cells are numbered row by row from 1, matching the mask bit 2^(SIZE_SIZE - cell).
        hit_inh_pos(hit_count) = BOARD_SIZE * (j - 1) + n
        hit_count = hit_count + 1
    End Sub

    ''' <summary>
    ''' Turns the move lists of a finished game into per-position records: the winner's entries
    ''' store the cell as a positive number and the loser's as a negative one, so get_ok_pos can
    ''' replay or avoid it. When a position appears more than once, the later entry overwrites the
    ''' earlier. Loss entries are written after win entries, so a loss wins any clash between the
    ''' two lists.
    ''' </summary>
    Public Sub set_mem_winhit()
        ' LPが勝った手順を記録する
        Dim i As Integer
        Dim m As Integer
        Dim n As Integer
        Dim o As Integer

        ' With automatic player 1, hit_* is the winner's list and tmp_* (parked by super_human)
        ' the loser's; otherwise the loser's moves come from hum_*.
        If comp1_or_comp2 = 1 Then                  ' LPがオート1
            If hit_count > 0 Then
                coloringNum = 7
                addLogData("")
                addLogData("勝った手順を記録")
                For m = 0 To hit_count - 1
                    mem_winhit(hit_mem_num(m)) = hit_inh_pos(m)
                    addLogData("  番号= " & (hit_mem_num(m) + 1).ToString & vbTab & hit_inh_pos(m).ToString)
                Next m
            End If
            ' In this branch the loser's list is written only when it holds two or more entries;
            ' the other list tests need one.
            If tmp_hit_count > 1 Then
                coloringNum = 5
                addLogData("負けた手順を記録")
                For n = 0 To tmp_hit_count - 1
                    ' 0 - x gives the negative cell number, so cell 5 is stored as -5.
                    mem_winhit(tmp_hit_mem_num(n)) = 0 - tmp_hit_inh_pos(n)
                    addLogData("  番号= " & (tmp_hit_mem_num(n) + 1).ToString & vbTab & -tmp_hit_inh_pos(n).ToString)
                Next n
            End If
            coloringNum = 7
        Else                                   ' LPがオート2
            If hit_count > 0 Then                        ' LPが勝者した手順を記録
                coloringNum = 5
                addLogData("")
                addLogData("勝った手順を記録")
                For i = 0 To hit_count - 1
                    mem_winhit(hit_mem_num(i)) = hit_inh_pos(i)
                    addLogData("  番号= " & (hit_mem_num(i) + 1).ToString & vbTab & hit_inh_pos(i).ToString)
                Next i
            End If
            If hum_hit_count > 0 Then                        ' LPが敗者した手順を記録
                coloringNum = 7
                addLogData("負けた手順を記録")
                For o = 0 To hum_hit_count - 1
                    mem_winhit(hum_hit_mem_num(o)) = 0 - hum_hit_inh_pos(o)
                    addLogData("  番号= " & (hum_hit_mem_num(o) + 1).ToString & vbTab & (0 - hum_hit_inh_pos(o)).ToString)
                Next o
            End If
            coloringNum = 5
        End If
    End Sub

    ''' <summary>
    ''' Same recording as set_mem_winhit for a game lost with every cell forbidden, so the roles are
    ''' reversed: hit_* counts as the loser's list and is stored negative, while tmp_* or hum_*
    ''' supply the winner's positive entries.
    ''' </summary>
    Public Sub set_mem_winhit_xx()       'すべて禁止状態で敗れたときに反省後の残った手順の記録
        ' LPが勝った手順を記録する
        Dim i As Integer
        Dim m As Integer
        Dim n As Integer
        Dim o As Integer

        If comp1_or_comp2 = 1 Then                  ' LPがオート1
            If tmp_hit_count > 0 Then                        ' LPが勝者した手順を記録
                coloringNum = 5
                addLogData("")
                addLogData("勝った手順を記録")
                For m = 0 To tmp_hit_count - 1
                    mem_winhit(tmp_hit_mem_num(m)) = tmp_hit_inh_pos(m)
                    addLogData("  番号= " & (tmp_hit_mem_num(m) + 1).ToString & vbTab & tmp_hit_inh_pos(m).ToString)
                Next m
            End If
            ' As in set_mem_winhit, the negative list needs two or more entries in this branch.
            If hit_count > 1 Then
                coloringNum = 7
                addLogData("負けた手順を記録")
                For n = 0 To hit_count - 1
                    mem_winhit(hit_mem_num(n)) = 0 - hit_inh_pos(n)
                    addLogData("  番号= " & (hit_mem_num(n) + 1).ToString & vbTab & (0 - hit_inh_pos(n)).ToString)
                Next n
            End If
        Else                                   ' LPがオート2
            If hum_hit_count > 0 Then                        ' LPが勝者した手順を記録
                coloringNum = 7
                addLogData("")
                addLogData("勝った手順を記録")
                For i = 0 To hum_hit_count - 1
                    mem_winhit(hum_hit_mem_num(i)) = hum_hit_inh_pos(i)
                    addLogData("  番号= " & (hum_hit_mem_num(i) + 1).ToString & vbTab & hum_hit_inh_pos(i))
                Next i
            End If
            If hit_count > 0 Then                        ' LPが敗者した手順を記録
                coloringNum = 5
                addLogData("負けた手順を記録")
                For o = 0 To hit_count - 1
                    mem_winhit(hit_mem_num(o)) = 0 - hit_inh_pos(o)
                    addLogData("  番号= " & (hit_mem_num(o) + 1).ToString & vbTab & (0 - hit_inh_pos(o)).ToString)
                Next o
            End If
        End If
    End Sub

    ''' <summary>
    ''' Learns from a loss by forbidding the last recorded move in its stored position, together
    ''' with the cells that mirror it when the stored board is symmetric. If that leaves every cell
    ''' forbidden and earlier moves remain, the position itself is lost and the loop repeats on the
    ''' previous move. Afterwards examine_flag blocks a second run and super_human, the automatic
    ''' win counters are updated and the memory is saved.
    ''' </summary>
    Public Sub self_examine()
        Dim m As Integer
        Dim n As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim symmetric_lr As Integer
        Dim cc As Integer
        Dim pos_num_string As String
        Dim pos_prv_num As Integer
        Dim mem_bd(,) As Integer = New Integer(BOARD_SIZE, BOARD_SIZE) {}
        Dim inh_mm(4) As Integer
        Dim inh_nn(4) As Integer
        Dim symmetric_ud As Integer
        Dim saved_coloring As Integer

        If examine_flag = 1 Then
            addLogData("反省済み")
            Exit Sub
        End If

        ' Without recorded moves there is nothing to forbid, and examine_flag stays 0.
        If hit_count < 1 Then Exit Sub
        ' The heading is logged in colour 6 and the caller's colour is put back for the lines that
        ' follow.
        saved_coloring = coloringNum
        coloringNum = 6
        addLogData("反省")
        coloringNum = saved_coloring
        Do
            ' The newest entry is taken first; hit_count drops at the end of each pass, so each
            ' pass moves one step back through the game.
            i = hit_mem_num(hit_count - 1)
            addLogData("　元 番号= " & (i + 1).ToString & " " & Right("000000000" & Convert.ToString(mem_inhibit(i), 2), 9))
            m = 0
            n = mem_pattern(i)
            For j = 1 To BOARD_SIZE
                For k = 1 To BOARD_SIZE
                    ' Digits come out least significant first, so mem_bd is the stored board
                    ' turned 180 degrees; that does not change which mirror symmetries it has.
                    m = n Mod 4
                    n = n \ 4
                    mem_bd(j, k) = m
                Next k
            Next j

            ' Unused slots must stay 0: they produce a negative cell number below and are skipped.
            For k = 0 To 3
                inh_mm(k) = 0
                inh_nn(k) = 0
            Next k


            ' Turns the cell number back into row and column; with BOARD_SIZE 3, cell 4 gives row
            ' Int(3 / 3) + 1 = 2 and column 3 Mod 3 + 1 = 1.
            inh_mm(0) = Int((hit_inh_pos(hit_count - 1) - 1) / BOARD_SIZE) + 1
            inh_nn(0) = (hit_inh_pos(hit_count - 1) - 1) Mod BOARD_SIZE + 1
            symmetric_lr = 0
            ' Left-right test: the inner loop runs only for k = 1, since Int(1.5) is 1, comparing
            ' the first column with the last, which covers every mirrored pair on a board three
            ' wide.
            For j = 1 To BOARD_SIZE
                For k = 1 To Int(1 + 0.5)
                    If mem_bd(j, k) <> mem_bd(j, BOARD_SIZE - k + 1) Then
                        GoTo not_symmetric_lr
                    End If
                Next k
            Next j
            symmetric_lr = 1
            ' Mirror cell in the same row; in the example above, row 2 column 1 adds row 2 column
            ' 3, cell 6.
            inh_mm(1) = inh_mm(0)
            inh_nn(1) = BOARD_SIZE - inh_nn(0) + 1
not_symmetric_lr:
            symmetric_ud = 0
            ' Up-down test, comparing the first row with the last in the same way.
            For k = 1 To BOARD_SIZE
                For j = 1 To Int(1 + 0.5)
                    If mem_bd(j, k) <> mem_bd(BOARD_SIZE - j + 1, k) Then
                        GoTo not_symmetric_ud
                    End If
                Next j
            Next k
            symmetric_ud = 1
            inh_mm(2) = BOARD_SIZE - inh_mm(0) + 1
            inh_nn(2) = inh_nn(0)
not_symmetric_ud:
            ' Only a board symmetric both ways also gets the 180-degree image of the cell.
            If symmetric_lr = 1 And symmetric_ud = 1 Then
                inh_mm(3) = BOARD_SIZE - inh_mm(0) + 1
                inh_nn(3) = BOARD_SIZE - inh_nn(0) + 1
            End If

            ' pos_prv_num only hides a repeat of the cell just listed, such as a middle-column
            ' move whose mirror is itself; the bit is set again anyway, and Or leaves it
            ' unchanged.
            pos_num_string = ""
            pos_prv_num = 0
            For k = 0 To 3
                cc = (inh_mm(k) - 1) * BOARD_SIZE + inh_nn(k)
                ' Empty slots give (0 - 1) * BOARD_SIZE + 0, a negative number, and are skipped by
                ' this test.
                If cc > 0 Then
                    If cc <> pos_prv_num Then
                        pos_num_string = pos_num_string & cc.ToString & " "
                        pos_prv_num = cc
                    End If
                    ' Same bit layout as get_ok_count and add_inhibit_point, so the cell is
                    ' forbidden the next time this stored position is matched.
                    mem_inhibit(i) = mem_inhibit(i) Or (2 ^ (SIZE_SIZE - cc))
                End If
            Next k
            addLogData("　追加禁止点 " & pos_num_string)
            addLogData("　新 番号= " & (i + 1).ToString & " " & Right("000000000" & Convert.ToString(mem_inhibit(i), 2), 9))

            ' Dropping the entry means a repeated pass works on the move before it.
            hit_count = hit_count - 1
            changed_ptn = changed_ptn + 1
            '再びすべて禁止で負けたら
            If mem_inhibit(i) = ALL_INHIBIT And hit_count > 0 Then      '  Rev_Bd()を分析して必勝の盤形を発見した場合のみあり得る
                coloringNum = 6
                addLogData("この盤形は必敗　一つ手前の手を反省")
                coloringNum = saved_coloring
            Else
                Exit Do
            End If
        Loop

        examine_flag = 1

        ' The counters credit the other automatic player: when player 1 is the one examined,
        ' player 2 gets the win.
        If auto_flag = 1 Then
            If comp1_or_comp2 = 1 Then
                win_count_auto2 = win_count_auto2 + 1
                this_game_win_count_auto2 = this_game_win_count_auto2 + 1
            Else
                win_count_auto1 = win_count_auto1 + 1
                this_game_win_count_auto1 = this_game_win_count_auto1 + 1
            End If
        End If

        ' The memory is saved in both modes; only the non-automatic mode also raises
        ' write_request.
        If auto_flag = 0 Then
            save_mem_file()
            write_request = 1
        Else
            save_mem_file()
        End If

    End Sub

    ''' <summary>
    ''' Chooses a cell for the matched position from the free cells collected by get_ok_count,
    ''' guided by mem_winhit, and converts it to real-board coordinates. Every random pick is
    ''' Int(Rnd() * ok_count), which, with Rnd below 1, lands in 0 to ok_count - 1, so ok_count must
    ''' be at least 1.
    ''' </summary>
    Public Sub get_ok_pos()         ' 勝てそうな手を選んでmm_pos,nn_posに代入する
        Dim j As Integer
        Dim i As Integer
        Dim tmp_i As Integer

        Dim winhit As Integer
        ' auto2でないときは反省が求められている
        winhit = mem_winhit(mem_equal)
        ' A positive winhit is a recorded win; a recorded loss is also replayed when auto_type and
        ' tmp_auto_type are both 1, hence Math.Abs.
        If winhit > 0 Or (winhit <> 0 And auto_type = 1 And tmp_auto_type = 1) Then        ' LPが勝つ
            ' The recorded cell is played only while its mask bit is still clear; if it has been
            ' forbidden since, a random free cell is used.
            If (inhibit_num And (2 ^ (SIZE_SIZE - Math.Abs(winhit)))) = 0 Then        ' まだ禁止になっていない
                ' 勝つ手はまだ禁止になっていない
                ' 勝つ手を打つ
                mm_pos = Int((Math.Abs(winhit) - 1) / BOARD_SIZE) + 1
                nn_pos = (Math.Abs(winhit) - 1) Mod BOARD_SIZE + 1
                If winhit < 0 Then
                    addLogData("前回負けた手を打つ " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                Else
                    addLogData("前回勝った手を打つ " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                End If
            Else
                ' 勝つ手は禁止になっているので
                ' 非禁止点にランダムに打つ
                tmp_i = Int(Rnd() * ok_count)
                mm_pos = ok_mm(tmp_i)
                nn_pos = ok_nn(tmp_i)
                If winhit < 0 Then
                    addLogData("前回負けた手は禁止済み。非禁止点にランダムに打つ " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                Else
                    addLogData("前回勝った手は禁止済み。非禁止点にランダムに打つ " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                End If
            End If

        Else    'LPが負けるか（その手を避ける）、記録にない
            ' A negative record names a losing cell to avoid.
            If winhit < 0 Then        ' LPが負ける
                ' その手を避ける
                i = Int((Math.Abs(winhit) - 1) / BOARD_SIZE) + 1
                j = (Math.Abs(winhit) - 1) Mod BOARD_SIZE + 1
                ' The retry loop ends because the free cells are distinct, so with two or more at
                ' least one differs from the losing cell.
                If ok_count > 1 Then
                    Do
                        tmp_i = Int(Rnd() * ok_count)
                        mm_pos = ok_mm(tmp_i)
                        nn_pos = ok_nn(tmp_i)
                    Loop While (mm_pos = i And nn_pos = j)
                    addLogData("前回負けた手以外を打つ " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                Else
                    ' With a single free cell there is no choice; the log says whether it is the
                    ' losing cell.
                    tmp_i = Int(Rnd() * ok_count)
                    mm_pos = ok_mm(tmp_i)
                    nn_pos = ok_nn(tmp_i)
                    If mm_pos = i And nn_pos = j Then
                        addLogData("前回負けた手だが、他はすべて禁止状態 " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                    Else
                        addLogData("ここ以外はすべて禁止状態 " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
                    End If
                End If
            Else    ' 記録にない
                tmp_i = Int(Rnd() * ok_count)
                mm_pos = ok_mm(tmp_i)
                nn_pos = ok_nn(tmp_i)
                addLogData("勝敗情報なし。非禁止点にランダムに打つ " & (BOARD_SIZE * (mm_pos - 1) + nn_pos))
            End If
        End If

        ' ptn_type=0以外のとき、変換する
        If ptn_type = 1 Then
            ' The free cells and records are in the stored frame, so the mirror chosen by
            ' regulation is undone here; each flip is its own inverse.
            nn_pos = BOARD_SIZE - nn_pos + 1
        ElseIf ptn_type = 2 Then
            mm_pos = BOARD_SIZE - mm_pos + 1
        ElseIf ptn_type = 3 Then
            mm_pos = BOARD_SIZE - mm_pos + 1
            nn_pos = BOARD_SIZE - nn_pos + 1
        Else
            ' ptn_type=0のときは変換は不要
        End If
    End Sub


    ''' <summary>
    ''' Collects the row and column of every cell whose bit in inhibit_num is clear, in cell-number
    ''' order, into ok_mm/ok_nn and counts them in ok_count. The coordinates are in the stored frame
    ''' because the mask comes from the stored record.
    ''' </summary>
    Public Sub get_ok_count()      ' 現在の空所で禁止されていない酢はok_count　個ある
        Dim k As Integer
        ok_count = 0
        For k = 1 To SIZE_SIZE
            ' Cell k owns bit 2^(SIZE_SIZE - k), so cell 1 is the highest bit.
            If (inhibit_num And (2 ^ (SIZE_SIZE - k))) = 0 Then
                ok_mm(ok_count) = Int((k - 1) / BOARD_SIZE) + 1
                ok_nn(ok_count) = (k - 1) Mod BOARD_SIZE + 1
                ok_count = ok_count + 1
            End If
        Next k
    End Sub


    ''' <summary>
    ''' Rebuilds inhibit_num from inh_matrix, visiting cells in the order regulation used for the
    ''' current ptn_type, so the mask lines up with the stored pattern. The first cell visited gets
    ''' weight 2^8 and each later one a power less. A value other than 0 or 1 would spill into a
    ''' neighbouring bit; super_comp writes only 0 and 1.
    ''' </summary>
    Public Sub get_inhibit()    ' 今の盤面を反映して、inhibit_numの禁止点を設定する
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        inhibit_num = 0
        Select Case ptn_type
            Case 0
                ' 左上隅
                k = 8
                For i = 1 To BOARD_SIZE
                    For j = 1 To BOARD_SIZE
                        inhibit_num = inhibit_num + inh_matrix(i, j) * (2 ^ k)
                        k = k - 1
                    Next j
                Next i
            Case 1
                ' 右上隅
                k = 8
                For i = 1 To BOARD_SIZE
                    For j = BOARD_SIZE To 1 Step -1
                        inhibit_num = inhibit_num + inh_matrix(i, j) * (2 ^ k)
                        k = k - 1
                    Next j
                Next i
            Case 2
                ' 左下隅
                k = 8
                For i = BOARD_SIZE To 1 Step -1
                    For j = 1 To BOARD_SIZE
                        inhibit_num = inhibit_num + inh_matrix(i, j) * (2 ^ k)
                        k = k - 1
                    Next j
                Next i
            Case 3
                ' 右下隅
                k = 8
                For i = BOARD_SIZE To 1 Step -1
                    For j = BOARD_SIZE To 1 Step -1
                        inhibit_num = inhibit_num + inh_matrix(i, j) * (2 ^ k)
                        k = k - 1
                    Next j
                Next i
        End Select
    End Sub

    ''' <summary>
    ''' Forbids the cell at mm_pos/nn_pos in inhibit_num after mapping it into the stored frame. The
    ''' mapping changes mm_pos and nn_pos themselves, so callers see stored-frame coordinates
    ''' afterwards.
    ''' </summary>
    Public Sub add_inhibit_point()
        Select Case ptn_type
            Case 1
                ' 右上隅
                nn_pos = BOARD_SIZE - nn_pos + 1
            Case 2
                ' 左下隅
                mm_pos = BOARD_SIZE - mm_pos + 1
            Case 3
                ' 右下隅
                mm_pos = BOARD_SIZE - mm_pos + 1
                nn_pos = BOARD_SIZE - nn_pos + 1
        End Select
        Dim tmp_inh_pos As Integer
        tmp_inh_pos = BOARD_SIZE * (mm_pos - 1) + nn_pos
        inhibit_num = inhibit_num Or (2 ^ (SIZE_SIZE - tmp_inh_pos))
    End Sub

    ''' <summary>
    ''' Encodes the board four times as a base-4 number, reading rows and columns in a different
    ''' direction each time (as is, left-right flipped, up-down flipped, both), and keeps the
    ''' smallest as pattern_num with its index in ptn_type. Each cell value from 0 to 2 is one
    ''' digit, with the first cell read as the highest (4^8). Mirror-equal boards therefore share
    ''' one pattern_num.
    ''' </summary>
    Public Sub regulation()      ' patter_num,ptn_typeをセットする
        ' ↑ここでのみ記録済みの盤形と同値にしている
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim ptn(3) As Long
        ' 左上(ok)
        ' 右上(nok)
        ' 左下(ok)
        ' 右下(ok)
        ' 見やすいように書いておこう
        ptn(0) = 0
        k = 8
        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                ptn(0) = ptn(0) + bd(i, j, 0) * (4 ^ k)
                k = k - 1
            Next j
        Next i

        ptn(1) = 0
        k = 8
        For i = 1 To BOARD_SIZE
            For j = BOARD_SIZE To 1 Step -1
                ptn(1) = ptn(1) + bd(i, j, 0) * (4 ^ k)
                k = k - 1
            Next j
        Next i

        ptn(2) = 0
        k = 8
        For i = BOARD_SIZE To 1 Step -1
            For j = 1 To BOARD_SIZE
                ptn(2) = ptn(2) + bd(i, j, 0) * (4 ^ k)
                k = k - 1
            Next j
        Next i

        ptn(3) = 0
        k = 8
        For i = BOARD_SIZE To 1 Step -1
            For j = BOARD_SIZE To 1 Step -1
                ptn(3) = ptn(3) + bd(i, j, 0) * (4 ^ k)
                k = k - 1
            Next j
        Next i

        ptn_type = 0
        For k = 1 To 3
            ' The comparison is strict, so a tie keeps the lower index, for example ptn_type 0 for
            ' a board that is its own mirror.
            If ptn(k) < ptn(ptn_type) Then
                ptn_type = k
            End If
        Next k
        pattern_num = ptn(ptn_type)
    End Sub

    ''' <summary>
    ''' Runs the memory search from the opponent's side: the board is transposed with colours
    ''' swapped, and the hit lists are swapped so matches go into the hum_* list; afterwards the
    ''' board and lists are put back. tmp_hit_* holds this side's list during the call and keeps it
    ''' afterwards, which is the copy set_mem_winhit and set_mem_winhit_xx read.
    ''' </summary>
    Public Sub super_human()       ' rev_bd(i,j,k)をbd(i,j,k)に逆符号にして格納していく
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim rev_bd(,) As Integer = New Integer(BOARD_SIZE, BOARD_SIZE) {}
        Dim m As Integer
        Dim n As Integer

        If examine_flag = 1 Then
            ' すでに反省している人は検討しない
            Exit Sub
        End If

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                rev_bd(i, j) = bd(i, j, 0)
            Next j
        Next i

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                k = rev_bd(i, j)
                m = 0
                If k = 1 Then m = 2
                If k = 2 Then m = 1
                bd(j, i, 0) = m
            Next j
        Next i

        ' The hit, tmp_ and hum_ arrays all run to MAX_TURN.
        For i = 0 To MAX_TURN
            ' This side's list is parked in tmp_* and the hum_* list takes its place, so
            ' add_hit_list appends to it.
            tmp_hit_mem_num(i) = hit_mem_num(i)
            hit_mem_num(i) = hum_hit_mem_num(i)
            tmp_hit_inh_pos(i) = hit_inh_pos(i)
            hit_inh_pos(i) = hum_hit_inh_pos(i)
        Next i
        tmp_hit_count = hit_count
        hit_count = hum_hit_count

        super_comp(0)

        ' On a break the routine returns here, with bd still transposed and the lists still
        ' swapped.
        If break_flag Then Exit Sub     ' 中断されている
        ' Exchanging the coordinates matches the transpose applied to the board.
        n = mm_pos
        mm_pos = nn_pos
        nn_pos = n

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                bd(i, j, 0) = rev_bd(i, j)
            Next j
        Next i

        ' The grown list goes back to hum_* and this side's list is restored from tmp_*.
        For i = 0 To MAX_TURN
            hum_hit_mem_num(i) = hit_mem_num(i)
            hit_mem_num(i) = tmp_hit_mem_num(i)
            hum_hit_inh_pos(i) = hit_inh_pos(i)
            hit_inh_pos(i) = tmp_hit_inh_pos(i)
        Next i
        hum_hit_count = hit_count
        hit_count = tmp_hit_count
    End Sub

    ''' <summary>
    ''' Sets inh_matrix to 1 on every occupied cell and 0 on every empty one, then runs
    ''' super_memory_search on the current board. break_flag is checked before and after, so an
    ''' interruption is logged either way.
    ''' </summary>
    Public Sub super_comp(ByVal depth As Integer)    ' inhibit_matrix(i,j)をセットし、super_memory_searchを呼び出す
        Dim i As Integer
        Dim j As Integer


        If break_flag Then
            ' 呼び出し側は、break_flag=0
            coloringNum = 6
            addLogData(" 中断")
            coloringNum = 7
            Exit Sub
        End If
        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                ' Any nonzero value counts as occupied, whichever colour.
                If bd(i, j, 0) Then
                    inh_matrix(i, j) = 1
                Else
                    inh_matrix(i, j) = 0
                End If
            Next j
        Next i
        super_memory_search()

        If break_flag Then
            coloringNum = 6
            addLogData(" 中断")
            coloringNum = 7
        Else
            ' ここでは何もしない
        End If
    End Sub


    ''' <summary>
    ''' Like memory_search but without choosing a move: on a match it loads the stored mask and,
    ''' through add_hit_list, appends the memory index and the current mm_pos/nn_pos. An unknown
    ''' position or an empty memory leaves the lists unchanged.
    ''' </summary>
    Public Sub super_memory_search()

        regulation()

        Dim n As Integer
        ' mem_equal<-n


        If mem_count = 0 Then
            Exit Sub
        End If

        For n = 0 To mem_count - 1
            If pattern_num = mem_pattern(n) Then
                mem_equal = n
                GoTo set_point
            End If
        Next n
        Exit Sub

set_point:
        inhibit_num = mem_inhibit(mem_equal)
        add_hit_list()
        ' hit_inh_pos(hit_count - 1) is the entry add_hit_list just wrote, so the log shows the
        ' cell in the stored frame.
        addLogData("既知番号= " & (mem_equal + 1).ToString & " " & Right("000000000" & Convert.ToString(mem_inhibit(mem_equal), 2), 9) & " " & hit_inh_pos(hit_count - 1))

    End Sub


End Module
