''' <summary>The rules that the jobs rest on: winning chains, captures, positions in memory, search.</summary>
Public Class RuleTests

    <Fact>
    Public Sub OnlyAChainAcrossItsOwnEdgesWinsAndTheBoardIsKept()
        OnUi(Sub()
                 Place("WW.", ".WW", "B..")
                 ' White wins only by a chain that joins column 1 to column 3 through tiles
                 ' touching side by side. Here (1,1),(1,2),(2,2),(2,3) do so and give 1, and
                 ' Board() shows that judging leaves the cells as placed.
                 Assert.Equal(1, judge_human(2, 2, 0))
                 Assert.Equal("WW.|.WW|B..", Board())
                 ' Here (1,2) and (2,3) touch only at a corner, so white's tiles join no edges and
                 ' judge_human gives 0.
                 Place("WW.", "..W", "...")
                 Assert.Equal(0, judge_human(2, 3, 0))
                 Assert.Equal("WW.|..W|...", Board())

                 ' Blue's edges are the top and bottom rows: (1,2),(2,2),(2,3),(3,3) join them and
                 ' give 1. The plain diagonal that follows spans both rows too, but only corner to
                 ' corner, so it gives 0.
                 Place(".B.", ".BB", "..B")
                 Assert.Equal(1, judge_comp(2, 2, 0))
                 Assert.Equal(".B.|.BB|..B", Board())
                 Place("B..", ".B.", "..B")
                 Assert.Equal(0, judge_comp(2, 2, 0))
                 Assert.Equal("B..|.B.|..B", Board())
             End Sub)
    End Sub

    <Fact>
    Public Sub NewTileAndOwnDiagonalTileRemoveTheTwoBetween()
        OnUi(Sub()
                 ' The tile at (2,2) and the same-colour tile at (1,1) are opposite corners of a
                 ' 2x2 square. The other two corners, both held by the other colour, are emptied,
                 ' while the blue at (3,3), diagonal to (2,2) but not of its colour, stays.
                 Place("WB.", "BW.", "..B")
                 remove_comp(2, 2, 0)
                 Assert.Equal("W..|.W.|..B", Board())

                 ' With only one of the two corners between them filled, nothing is removed.
                 Place("WB.", ".W.", "...")
                 remove_comp(2, 2, 0)
                 Assert.Equal("WB.|.W.|...", Board())

                 ' For blue, (2,2) and (3,3) empty (2,3) and (3,2), while the white at (3,1),
                 ' outside that square, stays.
                 Place("...", ".BW", "WWB")
                 remove_human(2, 2, 0)
                 Assert.Equal("...|.B.|W.B", Board())
             End Sub)
    End Sub

    <Fact>
    Public Sub PositionsAreKeptInTheirSmallestMirrorAndMovesMapBack()
        OnUi(Sub()
                 Place("B..", "...", "...")
                 regulation()
                 Dim mirrored = pattern_num
                 Place("..B", "...", "...")
                 regulation()
                 Assert.Equal(mirrored, pattern_num)
                 ' Rows reversed give the smallest number: blue in the last cell, worth 2.
                 Assert.Equal({2, 2}, {CInt(pattern_num), ptn_type})

                 ' Cell (1,1) is cell 7 of the stored position, and a win stored there maps back.
                 hit_count = 0
                 mm_pos = 1
                 nn_pos = 1
                 add_hit_list()
                 Assert.Equal(7, hit_inh_pos(0))
                 ' mem_equal points at memory entry 0, whose win cell is set to 7, and inhibit_num
                 ' 0 forbids no cell. get_ok_count runs first, then get_ok_pos maps the stored
                 ' cell back through the mirror that regulation found.
                 mem_equal = 0
                 mem_winhit(0) = 7
                 inhibit_num = 0
                 get_ok_count()
                 get_ok_pos()
                 Assert.Equal({1, 1}, {mm_pos, nn_pos})
             End Sub)
    End Sub

    <Fact>
    Public Sub AllowedPointsAreTheCellsWithoutAForbiddenBit()
        OnUi(Sub()
                 ' 257 sets the bits worth 1 and 256, which forbid (1,1) and (3,3), leaving 9 - 2
                 ' = 7 points listed row by row. The first is (1,2) and the last is (3,2).
                 inhibit_num = 256 + 1
                 get_ok_count()
                 Assert.Equal(7, ok_count)
                 Assert.Equal({1, 2}, {ok_mm(0), ok_nn(0)})
                 Assert.Equal({3, 2}, {ok_mm(6), ok_nn(6)})
             End Sub)
    End Sub

    <Fact>
    Public Sub OneMoveWinIsFound()
        OnUi(Sub()
                 ' Blue holds (1,2) and (2,2), so playing (3,2) joins the top row to the bottom,
                 ' and ittegachi leaves that point in mm_pos, nn_pos.
                 Place(".B.", "WBW", "...")
                 ittegachi()
                 Assert.Equal({3, 2}, {mm_pos, nn_pos})
             End Sub)
    End Sub

    <Fact>
    Public Sub TwoMoveLossIsBlocked()
        OnUi(Sub()
                 ' White holds (1,1) and (1,2) and would join its left and right edges at (1,3),
                 ' so nitemake must take that point; win_flag starts at 0 for the search.
                 Place("WW.", "...", "B..")
                 win_flag = 0
                 nitemake()
                 Assert.Equal({1, 3}, {mm_pos, nn_pos})
             End Sub)
    End Sub

    <Fact>
    Public Sub ReverseSearchFindsTheMoveIntoAStoredLostPosition()
        OnUi(Sub()
                 ' Seen from white, with the colours exchanged and the board transposed, blue's
                 ' move to (1,3) leaves a position where every move is forbidden.
                 Place("B..", ".W.", "W..")
                 regulation()
                 ' One memory entry holds this position's number with ALL_INHIBIT as its forbidden
                 ' cells.
                 mem_count = 1
                 mem_pattern(0) = pattern_num
                 mem_inhibit(0) = ALL_INHIBIT

                 Place("W..", ".B.", "...")
                 ' After trying blue's moves, reverse_search must report (1,3) and put the board
                 ' back exactly as placed.
                 reverse_search()
                 Assert.Equal({1, 3}, {mm_pos, nn_pos})
                 Assert.Equal("W..|.B.|...", Board())
             End Sub)
    End Sub
End Class
