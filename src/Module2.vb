' Searches moves for a two-player connection game on a bordered grid, where human stones are 1,
' computer stones are 2 and empty cells are 0, and picks the computer's move. N_tegachi tries each
' empty cell of layer 0. eval_comp and eval_human then call each other to alternate human and
' computer moves, and each ply works on its own copy bd(.,.,depth) of the layer before it. After
' each placement, a remove routine clears enemy stones pinched between the mover's diagonal
' stones. A judge routine then flood-fills the mover's group to test whether it spans its two goal
' edges. The search shares mm_pos, nn_pos, max_depth, the best_ lists and the flood-fill scratch
' arrays as global state.
Option Explicit On
Imports System.Math
Module Module2

    'グローバルスコープの値を操作し、
    '評価値を算出、再帰的に実行する

    'N手探索で、コンピュータから何手先を読むかを示す深さからの変換関数
    '(コンピュータがpass手を指した場合)すなわち、これは、人間の手番から
    'スタートした場合の探索を示す

    Function eval_comp(ByVal mm As Integer, ByVal nn As Integer, ByVal depth As Integer) As Integer

        Dim i%, j%, k%, m%, n%
        Dim wmm%

        ' Scores the human's replies to the computer's move at (mm,nn) and keeps the lowest value.
        ' A computer win here gives 100 - depth, so a win found at depth 1 scores 99 and beats one
        ' found at depth 3, which scores 97.
        If judge_comp(mm, nn, depth) = 1 Then
            Return 100 - depth 'コンピュータが取ったので大きな値を返す、深い手を勝つと嫌う
        ElseIf depth >= max_depth Then
            Return 0
        End If

        ' Human moves go on the next layer, so layer depth-1 stays intact for later candidates.
        depth = depth + 1

        ' The minimum starts above any real score, which stays within about -100..100. On a full
        ' board no cell is tried and 1000 is returned.
        wmm = 1000    'この大きな値は必ず書き込み発生

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                ' Each candidate gets a fresh copy because the placement and remove_comp change
                ' stones on this layer.
                If bd(i, j, depth - 1) = 0 Then
                    'boardの復元
                    For k = 1 To BOARD_SIZE
                        For m = 1 To BOARD_SIZE
                            bd(k, m, depth) = bd(k, m, depth - 1)   '1手前の状態を記録する
                        Next m
                    Next k
                    bd(i, j, depth) = 1     '人間が一手指して
                    remove_comp(i, j, depth)
                    '相手が右のように一手指して相手が値1を取る
                    n = eval_human(i, j, depth)
                    ' A negative value means the human can force a win, so no other branch can
                    ' help the computer and the scan stops, leaving this cell in mm_pos/nn_pos.
                    If n < 0 Then   '必ず負け、即座に返す
                        mm_pos = i
                        nn_pos = j
                        Return n
                    End If
                    If n < wmm Then wmm = n
                End If
            Next j
        Next i
        Return wmm

    End Function

    '(人間が一手指した場合)すなわち、これは、コンピュータの手番から
    'スタートした場合の探索を示す
    Function eval_human(ByVal mm As Integer, ByVal nn As Integer, ByVal depth As Integer) As Integer

        Dim i%, j%, k%, m%, n%
        Dim wmm%

        ' Mirrors eval_comp for the computer's turn. A human win through the stone at (mm,nn)
        ' scores -100 + depth, so a loss found deeper is less bad: -98 at depth 2 against -99 at
        ' depth 1.
        If judge_human(mm, nn, depth) = 1 Then
            Return -100 + depth  '相手が必ず勝つ
        ElseIf depth >= max_depth Then
            Return 0
        End If

        depth = depth + 1

        ' The maximum starts below any real score, so -1000 comes back only when no empty cell
        ' exists.
        wmm = -1000

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                If bd(i, j, depth - 1) = 0 Then 'まだ誰の石もいないならば
                    For k = 1 To BOARD_SIZE
                        For m = 1 To BOARD_SIZE
                            bd(k, m, depth) = bd(k, m, depth - 1)   '1手前の状態を記録する
                        Next m
                    Next k

                    bd(i, j, depth) = 2     'boardの一手前の複製とコンピュータが一手指して
                    remove_human(i, j, depth)
                    n = eval_comp(i, j, depth) '探索する
                    ' Any positive value is a forced computer win, so the first one found ends the
                    ' scan.
                    If n > 0 Then   '必ず勝つので即座に返す
                        mm_pos = i
                        nn_pos = j
                        Return n
                    End If

                    If n > wmm Then wmm = n
                End If
            Next j
        Next i

        Return wmm
    End Function

    '<<最適解を生成する関数群>>
    '評価関数は１手先で見たら必勝の手だったら目的関数の値を一番高くする
    '前のN手の探索で決まってくる候補手から、ランダムに選ぶ。
    Sub get_best_pos()
        Dim i As Integer

        ' Rnd is in [0,1), so i runs over 0..best_count-1 and each tied best move is equally
        ' likely.
        i = Int(Rnd() * best_count)
        mm_pos = best_mm(i)
        nn_pos = best_nn(i)

    End Sub

    Sub get_random_pos()

        ' Redraws until the cell is empty on layer 0; with no empty cell the loop never ends.
        Do
            mm_pos = Int(Rnd() * BOARD_SIZE) + 1
            nn_pos = Int(Rnd() * BOARD_SIZE) + 1
        Loop Until bd(mm_pos, nn_pos, 0) = 0

    End Sub

    Sub clear_board()
        Dim i, j As Integer

        ' Empties only cells 1..BOARD_SIZE of layer 0; border cells and deeper layers keep their
        ' values.
        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                bd(i, j, 0) = 0
            Next j
        Next i

    End Sub

    ''' <summary>
    ''' Tests whether the human group containing (mm,nn) on layer depth touches both column 1 and
    ''' column BOARD_SIZE. The flood fill marks visited cells 3, so the loop resets them to 1 and
    ''' the board ends as it was.
    ''' </summary>
    Function judge_human(ByVal mm As Integer, ByVal nn As Integer, ByVal depth As Integer) As Integer
        Dim i As Integer

        ' The edge flags and the visited list must start empty for each test, since the recursive
        ' part only adds to them.
        judge1 = 0
        judge9 = 0
        chg_counter = 0

        judge_human = judge_human_sub(mm, nn, depth)
        For i = 0 To chg_counter - 1
            bd(chgmm(i), chgnn(i), depth) = 1
        Next

    End Function
    'これは関数の中でも特別
    'depthは先読みの深さ judge_sub　数列の評価をする関数
    Function judge_human_sub(ByVal mm As Integer, ByVal nn As Integer,
                            ByVal depth As Integer)

        ' Edge flags are set on entering a cell, so the test succeeds as soon as the second edge
        ' is reached. That cell is returned before being marked or recorded, so it needs no reset.
        If nn = 1 Then
            judge1 = 1
            If judge9 = 1 Then Return 1
        End If

        If nn = BOARD_SIZE Then
            judge9 = 1
            If judge1 = 1 Then Return 1
        End If

        'まず計算の準備
        'グローバル変数の更新もあります chgmm chgnnの初期化と同時に
        chgmm(chg_counter) = mm
        chgnn(chg_counter) = nn
        chg_counter = chg_counter + 1
        ' Marking 3 stops the fill from revisiting this cell. Neighbour reads reach index 0 and
        ' BOARD_SIZE+1, so every layer needs that margin.
        bd(mm, nn, depth) = 3
        If (bd(mm - 1, nn, depth) = 1) Then
            ' A 1 from any branch unwinds straight up; the recursion can go as deep as the group
            ' is large.
            If judge_human_sub(mm - 1, nn, depth) Then Return 1
        End If
        If (bd(mm + 1, nn, depth) = 1) Then
            If judge_human_sub(mm + 1, nn, depth) Then Return 1
        End If
        If (bd(mm, nn + 1, depth) = 1) Then
            If judge_human_sub(mm, nn + 1, depth) Then Return 1
        End If
        If (bd(mm, nn - 1, depth) = 1) Then
            If judge_human_sub(mm, nn - 1, depth) Then Return 1
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Runs the same flood fill over computer stones (2), but the goal edges are rows 1 and
    ''' BOARD_SIZE, tested on mm.
    ''' </summary>
    Function judge_comp(ByVal mm As Integer, ByVal nn As Integer,
                            ByVal depth As Integer) As Integer

        Dim i As Integer

        judge1 = 0
        judge9 = 0
        chg_counter = 0

        judge_comp = judge_comp_sub(mm, nn, depth)
        For i = 0 To chg_counter - 1
            bd(chgmm(i), chgnn(i), depth) = 2
        Next i

    End Function
    'boardの状態から相手が置いてかつ、周りの点で検証　再帰的な呼び出しが起こる
    'mm nn これはすなわち 相　手　が　一　手　指　し　た　状　態
    'judgeのみ、そのまま残った場合の値を返す
    Function judge_comp_sub(ByVal mm As Integer, ByVal nn As Integer,
                            ByVal depth As Integer)

        If mm = 1 Then
            judge1 = 1
            If judge9 = 1 Then Return 1
        End If

        If mm = BOARD_SIZE Then
            judge9 = 1
            If judge1 = 1 Then Return 1
        End If

        'まず計算の準備
        'グローバル変数の更新もあります chgmm chgnnの初期化と同時に
        chgmm(chg_counter) = mm
        chgnn(chg_counter) = nn
        chg_counter = chg_counter + 1
        bd(mm, nn, depth) = 3

        If (bd(mm - 1, nn, depth) = 2) Then
            If judge_comp_sub(mm - 1, nn, depth) Then Return 1
        End If
        If (bd(mm + 1, nn, depth) = 2) Then
            If judge_comp_sub(mm + 1, nn, depth) Then Return 1
        End If
        If (bd(mm, nn + 1, depth) = 2) Then
            If judge_comp_sub(mm, nn + 1, depth) Then Return 1
        End If
        If (bd(mm, nn - 1, depth) = 2) Then
            If judge_comp_sub(mm, nn - 1, depth) Then Return 1
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Runs after a human stone lands at (mm,nn). For each diagonal neighbour that is also human,
    ''' the two cells it shares with (mm,nn) are emptied if both hold computer stones.
    ''' </summary>
    Sub remove_comp(ByVal mm As Integer, ByVal nn As Integer, ByVal depth As Integer)

        Dim c1%, c2%, c3%, c4%
        Dim s1%, s2%, t1%, t2%
        Dim w1%, w2%, w3%, w4%

        'まず変数設定　関数の処理入り口
        c1 = 0
        c2 = 0
        c3 = 0
        c4 = 0
        s1 = mm + 1
        t1 = mm - 1
        s2 = nn + 1
        t2 = nn - 1
        'この関数はcompを残して、judgeで得られたcompの石を解除するため
        'judge_compを前もって実行してあります
        w1 = bd(t1, nn, depth)
        w2 = bd(s1, nn, depth)

        w3 = bd(mm, t2, depth)
        w4 = bd(mm, s2, depth)

        'もっとわかりやすく
        If bd(t1, t2, depth) = 1 And w1 = 2 And w3 = 2 Then c1 = 1
        If bd(t1, s2, depth) = 1 And w1 = 2 And w4 = 2 Then c2 = 1
        If bd(s1, t2, depth) = 1 And w2 = 2 And w3 = 2 Then c3 = 1
        If bd(s1, s2, depth) = 1 And w2 = 2 And w4 = 2 Then c4 = 1

        If c1 = 1 Then
            bd(t1, nn, depth) = 0
            bd(mm, t2, depth) = 0
        End If
        If c2 = 1 Then
            bd(t1, nn, depth) = 0
            bd(mm, s2, depth) = 0
        End If
        If c3 = 1 Then
            bd(s1, nn, depth) = 0
            bd(mm, t2, depth) = 0
        End If
        If c4 = 1 Then
            bd(s1, nn, depth) = 0
            bd(mm, s2, depth) = 0
        End If

    End Sub
    'この関数は人間を残してcompを解除するため、事前に前もって実行する

    Sub remove_human(ByVal mm As Integer, ByVal nn As Integer, ByVal depth As Integer)
        ' Mirrors remove_comp after a computer stone: human pairs pinched between computer stones
        ' on a diagonal are emptied.
        Dim c1%, c2%, c3%, c4%
        Dim s1%, s2%, t1%, t2%
        Dim w1%, w2%, w3%, w4%

        c1 = 0
        c2 = 0
        c3 = 0
        c4 = 0
        s1 = mm + 1
        t1 = mm - 1
        s2 = nn + 1
        t2 = nn - 1
        'この関数はcompを残して、judgeで得られたcompの石を解除するため
        'judge_compを前もって実行してあります
        w1 = bd(t1, nn, depth)
        w2 = bd(s1, nn, depth)

        w3 = bd(mm, t2, depth)
        w4 = bd(mm, s2, depth)

        'もっとわかりやすく
        If bd(t1, t2, depth) = 2 And w1 = 1 And w3 = 1 Then c1 = 1
        If bd(t1, s2, depth) = 2 And w1 = 1 And w4 = 1 Then c2 = 1
        If bd(s1, t2, depth) = 2 And w2 = 1 And w3 = 1 Then c3 = 1
        If bd(s1, s2, depth) = 2 And w2 = 1 And w4 = 1 Then c4 = 1

        If c1 = 1 Then
            bd(t1, nn, depth) = 0
            bd(mm, t2, depth) = 0
        End If
        If c2 = 1 Then
            bd(t1, nn, depth) = 0
            bd(mm, s2, depth) = 0
        End If
        If c3 = 1 Then
            bd(s1, nn, depth) = 0
            bd(mm, t2, depth) = 0
        End If
        If c4 = 1 Then
            bd(s1, nn, depth) = 0
            bd(mm, s2, depth) = 0
        End If

    End Sub

    '空きマスの数を数えて、設定前に手が続けられなくなることを防ぐ
    Sub count_space()
        Dim i%, j%

        ' Counts only the empty cells of layer 0, the real board.
        zero_count = 0
        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                If bd(i, j, 0) = 0 Then zero_count = zero_count + 1
            Next j
        Next i

    End Sub


    'mm_pos nn_posは返り値の最好手の座標
    Sub N_tegachi(ByVal xx As Integer)
        Dim mm%, nn%, i%, j%
        Dim temp%

        ' With xx = 2, the computer move sits on layer 1, eval_comp adds a human reply on layer 2,
        ' and eval_human then stops at max_depth, so only one reply is read.
        max_depth = xx       '深さからの変換関数
        best_count = 0   'best_countは最好手の数を数える。
        ' This starts below any score eval_comp returns, so the first candidate always sets
        ' best_value.
        best_value = -1000  '最好値を初期化

        For mm = 1 To BOARD_SIZE
            For nn = 1 To BOARD_SIZE
                If bd(mm, nn, 0) = 0 Then
                    'コンピュータの手を boardのコピーへ
                    For i = 1 To BOARD_SIZE
                        For j = 1 To BOARD_SIZE
                            ' Layer 1 is rebuilt from layer 0 for each candidate, so layer 0 is
                            ' never changed by the search.
                            bd(i, j, 1) = bd(i, j, 0)       'コピーを作る
                        Next j
                    Next i
                    'コンピュータが右のように一手指した
                    bd(mm, nn, 1) = 2 : remove_human(mm, nn, 1)
                    'この手の後に人間が指す手のことを考え無駄な筋を排除
                    'その手によって得られた値を tempに格納
                    'remove_compはcompをも残したいので、次の手から解除する。
                    temp = eval_comp(mm, nn, 1)
                    If temp > best_value Then   '最好値が現れたら
                        best_value = temp
                        best_count = 1          '最好手の発生数は１
                        best_mm(0) = mm         'その座標は
                        best_nn(0) = nn
                    ElseIf temp = best_value Then   '最好値と同じ値がでた
                        ' Ties are appended, so best_mm/best_nn need room for as many entries as
                        ' there are empty cells.
                        best_mm(best_count) = mm
                        best_nn(best_count) = nn
                        best_count = best_count + 1
                    End If
                End If
            Next nn
        Next mm

        ' Only a value above 0, a forced win, yields a move, namely the last tie found; zero or
        ' negative gives (0,0).
        If best_value > 0 Then
            mm_pos = best_mm(best_count - 1)    '最後に見つけた座標を返す
            nn_pos = best_nn(best_count - 1)
        Else
            mm_pos = 0    '失敗したか, 投優勢勝ちとして使うかは外部次第
            nn_pos = 0
        End If

    End Sub

End Module
