' Holds the shared constants and global state for a 3-by-3 board game: board geometry, file names,
' screen layout sizes, search limits, and parallel arrays for stored patterns and per-turn hits.
' Procedures elsewhere read and write these module-level variables directly, so any value here is
' visible program-wide. initialize resets scores, counters and search depth, then calls init_board
' to zero the entire board history; clear_board wipes only the current position.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Module1_変数設定_初期化
    Public Const BOARD_SIZE As Integer = 3
    Public Const SIZE_SIZE As Integer = BOARD_SIZE * BOARD_SIZE
    Public Const SIZE_PLUS As Integer = BOARD_SIZE + 1
    ''' <summary>
    ''' 2 ^ 9 - 1 = 511, a value whose nine low bits are all set, one bit per square; ^ yields a
    ''' Double, which Option Strict Off lets convert to Integer.
    ''' </summary>
    Public Const ALL_INHIBIT As Integer = 2 ^ SIZE_SIZE - 1
    Public Const FILENAME As String = "tlwin3.tl3"
    Public Const GUESTNAME As String = "guest.tl3"
    Public Const BACKUPNAME As String = "tlwin3_backup.tl3"
    Public Const ID_STRING As String = "memory file for TLWIN3"
    Public Const TILE_SIZE As Integer = 56
    ''' <summary>
    ''' Each tile occupies 56 pixels plus a 6-pixel gap, so successive tiles start 62 pixels apart.
    ''' </summary>
    Public Const TILE_STEP As Integer = TILE_SIZE + 6
    Public Const LEFT_MERGIN As Integer = 12
    Public Const TOP_MERGIN As Integer = 12
    Public Const BD_SPACE As Integer = TILE_STEP
    Public Const BD_MERGIN As Integer = LEFT_MERGIN
    Public Const DEPTH_LIMIT As Integer = 100
    Public Const MAXDATA As Integer = 1000000
    Public Const MAX_TURN As Integer = 100
    Public Const MAX_AUTO_GAME_COUNT As Integer = 100
    Public screenSizeX As Integer
    Public screenSizeY As Integer
    Public message_size As Integer = 100
    Public key_mm, key_nn, human_or_comp, win_flag As Integer
    Public starter_flag, mouse_enabled_flag, again_flag As Integer
    ''' <summary>
    ''' Indices 0 to BOARD_SIZE + 1 leave a one-cell border ring around the playable cells 1..3. The
    ''' third index holds a separate board for each turn, from 0 to MAX_TURN.
    ''' </summary>
    Public bd(BOARD_SIZE + 1, BOARD_SIZE + 1, MAX_TURN) As Short
    Public mm_pos, nn_pos, turn_count, game_count As Integer
    Public chg_counter As Integer
    Public judge1, judge9 As Integer
    Public buffer, mem_file_path, guest_file_path, backup_file_path As String
    Public max_depth As Integer
    Public hum_mm_pos, hum_nn_pos As Integer
    Public zero_count As Integer
    Public pattern_num As Long
    Public mem_equal As Integer
    Public mem_count As Integer
    Public ptn_type As Integer
    Public inhibit_num As Integer
    Public inh_count, ok_count As Integer
    Public best_value, best_count As Integer
    Public examine_flag, added_ptn, changed_ptn As Integer
    Public rev_pattern(BOARD_SIZE, BOARD_SIZE) As Integer
    Public dummy As Integer
    Public hit_count, hum_hit_count, tmp_hit_count As Integer
    Public comp1_or_comp2 As Integer
    Public win_count_human, win_count_comp As Integer
    Public win_count_auto1 As Integer
    Public win_count_auto2 As Integer
    Public renshou_count As Integer
    Public auto_flag As Integer
    Public message1, message2, message3, message4 As String
    Public disp_mode, hdc As Integer
    Public writing_flag, reading_flag, select_job_mode As Integer
    Public break_flag As Integer
    Public auto_type As Integer
    Public tmp_auto_type As Integer
    Public auto_game_count As Integer
    Public this_game_win_count_auto1 As Integer
    Public this_game_win_count_auto2 As Integer
    Public write_request As Integer
    Public hBtn As Integer
    Public point_shift As Integer
    Public logData As String
    Public showLog As Boolean
    Public yesNoDialogueText As String
    Public returnYesNo As Integer
    Public searchDepth As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so arrays sized SIZE_SIZE have ten slots, 0..9, and loops
    ''' here use 1..9.
    ''' </summary>
    Public chgmm(SIZE_SIZE) As Integer
    Public chgnn(SIZE_SIZE) As Integer
    Public max_depth_list(SIZE_SIZE) As Integer
    Public ok_mm(SIZE_SIZE) As Integer
    Public ok_nn(SIZE_SIZE) As Integer
    Public best_mm(SIZE_SIZE) As Integer
    Public best_nn(SIZE_SIZE) As Integer
    Public old_renshou_count As Integer
    Public inh_matrix(BOARD_SIZE, BOARD_SIZE) As Integer
    ''' <summary>
    ''' These three arrays run in parallel: index k in each describes the same stored entry, with
    ''' room for MAXDATA + 1 entries.
    ''' </summary>
    Public mem_pattern(MAXDATA) As Integer
    Public mem_inhibit(MAXDATA) As Integer
    Public mem_winhit(MAXDATA) As Integer
    Public hit_mem_num(MAX_TURN) As Integer
    Public hit_inh_pos(MAX_TURN) As Integer
    Public hum_hit_mem_num(MAX_TURN) As Integer
    Public hum_hit_inh_pos(MAX_TURN) As Integer
    Public tmp_hit_mem_num(MAX_TURN) As Integer
    Public tmp_hit_inh_pos(MAX_TURN) As Integer
    ''' <summary>
    ''' Index 0 shows an empty cell; indices 1 and 2 both draw the same filled square.
    ''' </summary>
    Public mark() As String = {"・", "■", "■"}
    Public allLogData As String = ""
    Public yesNoButton1Text As String = "はい"
    Public yesNoButton2Text As String = "いいえ"
    Public yesNoFocusButton As Integer = 1
    Public helpName As String
    Public coloringNum As Integer
    Public g As System.Drawing.Graphics
    Public alwaysRandom As Boolean = False
    
    ''' <summary>
    ''' Call this before play begins; it resets scores, streak and automatic-game counters, and sets
    ''' mem_count to zero without clearing the memory arrays themselves.
    ''' </summary>
    Sub initialize()
        alwaysRandom = False
        logData = ""
        game_count = 0
        mem_count = 0
        win_count_human = 0
        win_count_comp = 0
        renshou_count = 0
        win_count_auto1 = 0
        win_count_auto2 = 0
        showLog = True
        break_flag = 0
        searchDepth = 3
        Dim i As Integer
        ' Every square 1..9 receives the same search depth of 3; slot 0 is left unchanged.
        For i = 1 To SIZE_SIZE
            max_depth_list(i) = searchDepth
        Next
        init_board()
    End Sub
    
    ''' <summary>
    ''' Zeroes every cell of bd, including the border ring and all MAX_TURN + 1 turn layers, which
    ''' is 5 × 5 × 101 = 2525 cells.
    ''' </summary>
    Sub init_board()
        Dim xx, yy, zz As Integer
        
        For xx = 0 To BOARD_SIZE + 1
            For yy = 0 To BOARD_SIZE + 1
                For zz = 0 To MAX_TURN
                    bd(xx, yy, zz) = 0
                Next
            Next
        Next
    End Sub
    
    ''' <summary>
    ''' Only the nine playable cells of turn 0 are cleared. The border and the later turn layers
    ''' keep their values.
    ''' </summary>
    Sub clear_board()
        Dim xx, yy As Integer
        
        For xx = 1 To BOARD_SIZE
            For yy = 1 To BOARD_SIZE
                bd(xx, yy, 0) = 0
            Next
        Next
    End Sub
End Module
