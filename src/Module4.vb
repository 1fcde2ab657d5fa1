' Saves and restores the game's learned memory in a text file beside the executable, using the
' Default encoding. save_mem_file writes an identifier line, the counters and settings, two blank
' lines, one record per stored board pattern and a closing marker. load_mem_file reads that same
' order back into the shared globals. Both build the path the same way and leave it in
' mem_file_path. A missing, foreign or unreadable file leads to initialize(), and a good load ends
' with dialogs that can erase the data.
Option Strict Off
Option Explicit On
Module Module4_ファイル操作
    ''' <summary>
    ''' Uses the running assembly's folder rather than the current directory, so the memory file is
    ''' always found next to the program.
    ''' </summary>
    Public Function GetAppPath() As String
        Dim fi As New IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return fi.DirectoryName
    End Function

    Public Sub save_mem_file()
        Dim a As Integer
        Dim file_path As String

        file_path = GetAppPath()
        ' DirectoryName normally has no trailing backslash; adding one only when it is absent
        ' avoids a doubled or missing separator when FILENAME is appended.
        If Right(file_path, 1) <> "\" Then
            file_path = file_path & "\"
        End If

        mem_file_path = file_path & FILENAME

        Dim sw As IO.StreamWriter
        ' False overwrites any existing file, so each save rewrites the whole memory.
        sw = New IO.StreamWriter(mem_file_path, False, System.Text.Encoding.Default)

        Dim str1 As String
        Dim str2 As String

        coloringNum = 6


        addLogData("")
        addLogData("データ書き込み中")
        ' writing_flag stays 1 until the file is closed and the log is finished, marking a save in
        ' progress in the shared state.
        writing_flag = 1
        ' The order of these lines is the file format: load_mem_file reads the same fields in the
        ' same order, so adding or moving one here needs the matching change there.
        sw.WriteLine(ID_STRING)
        sw.WriteLine(game_count)
        sw.WriteLine(mem_count)
        sw.WriteLine(win_count_human)
        sw.WriteLine(win_count_comp)
        sw.WriteLine(renshou_count)
        sw.WriteLine(win_count_auto1)
        sw.WriteLine(win_count_auto2)
        sw.WriteLine(showLog)
        sw.WriteLine(searchDepth)
        sw.WriteLine(alwaysRandom)
        ' load_mem_file reads these two blank lines and discards them before reading the records.
        sw.WriteLine("")
        sw.WriteLine("")

        coloringNum = 7

        addLogData("　経験したゲーム数 " & game_count)
        addLogData("　人の勝ち数 " & win_count_human)
        addLogData("　コンピュータの勝ち数 " & win_count_comp)
        addLogData("　読みの深さ " & searchDepth)
        addLogData("　記録されている盤形の数 " & mem_count & ";")

        If mem_count > 0 Then
            For a = 0 To mem_count - 1
                str1 = Hex(mem_pattern(a))
                ' Hex of a negative value gives eight digits, e.g. -2 becomes FFFFFFFE; dropping
                ' the leading FFFF keeps FFFE, and the loader reads those four digits back as a
                ' positive Long.
                If (Len(str1) = 8) And (Left(str1, 4) = "FFFF") Then str1 = Right(str1, 4)
                str2 = Hex(mem_inhibit(a))
                If (Len(str2) = 8) And (Left(str2, 4) = "FFFF") Then str2 = Right(str2, 4)
                ' Each record is "pattern inhibit winhit"; Str puts a leading space before a
                ' nonnegative number, e.g. " 3", which Val ignores on loading.
                sw.WriteLine(str1 & " " & str2 & " " & Str(mem_winhit(a)))
            Next a
        End If
        ' The loader stops after mem_count records, so it never parses this marker.
        sw.WriteLine("end of list")

        sw.Close()
        
        addLogData("")
        writing_flag = 0
    End Sub

    Public Sub load_mem_file()
        Dim a As String
        Dim b As String
        Dim i As Integer
        Dim file_path As String
        Dim str1 As String
        Dim pos1, pos2 As Integer

        file_path = GetAppPath()
        If Right(file_path, 1) <> "\" Then
            file_path = file_path & "\"
        End If

        mem_file_path = file_path & FILENAME

        ' Dir returns an empty string when nothing matches the path, so this branch covers a first
        ' run with no memory file.
        If Dir(mem_file_path) = "" Then
            draw_message("", "")
            Dim frm As New form8
            frm.ShowDialog()

            ' The dialog sets returnYesNo; a 2 closes the main form, and otherwise play starts
            ' from freshly initialized data.
            If returnYesNo = 2 Then
                Form1.Close()
            End If

            initialize()
            Exit Sub
        End If

        Dim sr As IO.StreamReader = Nothing
        Try

            ' StreamReaderオブジェクトの作成
            sr = New IO.StreamReader(mem_file_path, System.Text.Encoding.Default)
            ' ファイルを1行ずつ読み込む
            ' (次の行がない時はNothingになる)
            a = sr.ReadLine.ToString
            ' The first line must equal ID_STRING; any other text means the file is not a memory
            ' file, and its contents are discarded.
            If a <> ID_STRING Then
                sr.Close()
                MessageBox.Show("3x3 TileGame のメモリーファイルではありません。設定を初期化します　　", "TileGame", MessageBoxButtons.OK, MessageBoxIcon.Information)
                initialize()
                Exit Sub
            End If

            ' Val returns 0 for blank or nonnumeric text, so a damaged counter reads as zero
            ' instead of raising an error.
            game_count = Val(sr.ReadLine.ToString)
            mem_count = Val(sr.ReadLine.ToString)
            win_count_human = Val(sr.ReadLine.ToString)
            win_count_comp = Val(sr.ReadLine.ToString)
            renshou_count = Val(sr.ReadLine.ToString)
            win_count_auto1 = Val(sr.ReadLine.ToString)
            win_count_auto2 = Val(sr.ReadLine.ToString)
            a = sr.ReadLine.ToString
            ' save_mem_file writes the Boolean as "True" or "False"; "1" is also accepted here.
            If (Trim(a) = "1") Or (Trim(a.ToLower) = "true") Then
                showLog = True
            Else
                showLog = False
            End If
            searchDepth = Val(sr.ReadLine.ToString)
            ' Val gives 0 for a blank line, so a missing depth falls back to 3.
            If searchDepth = 0 Then
                searchDepth = 3
            End If

            a = sr.ReadLine.ToString
            ' Only a blank line or "false" clears the flag; any other text, including "True", sets
            ' it.
            If (Trim(a) = "") Or (Trim(a.ToLower) = "false") Then
                alwaysRandom = False
            Else
                alwaysRandom = True
            End If

            ' Skips the two blank lines that save_mem_file writes after the settings.
            b = sr.ReadLine.ToString
            b = sr.ReadLine.ToString

            If mem_count > 0 Then
                For i = 0 To mem_count - 1
                    str1 = sr.ReadLine.ToString
                    ' For "ABCD 1F  5", pos1 is 5 and pos2 is 8, which gives pattern ABCD, inhibit
                    ' "1F " and winhit " 5"; Val ignores the stray spaces.
                    pos1 = InStr(str1, " ")
                    pos2 = InStr(pos1 + 1, str1, " ")
                    ' The & suffix reads the hex as Long: a pattern of four digits from 8000 up stays
                    ' positive instead of turning into a negative Short.
                    mem_pattern(i) = Val("&h" & Left(str1, pos1 - 1) & "&")
                    mem_inhibit(i) = Val("&h" & Mid(str1, pos1 + 1, pos2 - pos1))
                    mem_winhit(i) = Val(Mid(str1, pos2 + 1))
                Next i
            End If

            coloringNum = 6
            addLogData("データ読み込み中")
            coloringNum = 7
            addLogData("　経験したゲーム数 " & game_count)
            addLogData("　人の勝ち数 " & win_count_human)
            addLogData("　コンピュータの勝ち数 " & win_count_comp)
            addLogData("　読みの深さ " & searchDepth)
            addLogData("　記録されている盤形の数 " & mem_count)

            ' Indexes 1 through 9 all take the loaded depth; full_search picks its depth from this
            ' list by zero_count.
            max_depth_list(9) = searchDepth
            max_depth_list(8) = searchDepth
            max_depth_list(7) = searchDepth
            max_depth_list(6) = searchDepth
            max_depth_list(5) = searchDepth
            max_depth_list(4) = searchDepth
            max_depth_list(3) = searchDepth
            max_depth_list(2) = searchDepth
            max_depth_list(1) = searchDepth

            sr.Close() ' ファイルを閉じる

            draw_board_all()

            draw_message("", "")

        Catch
            ' Any exception lands here, including the NullReferenceException from calling ToString
            ' on the Nothing that ReadLine returns at end of file, so a truncated file is handled
            ' like a corrupt one.
            If sr IsNot Nothing Then sr.Close()
            MessageBox.Show("メモリーファイルに異常があります。設定を初期化します　　", "TileGame", MessageBoxButtons.OK, MessageBoxIcon.Information)
            initialize()
            Exit Sub
        End Try
        
        ' Reached only after a successful load; a 1 from this dialog leads to a confirmation
        ' before the data is erased.
        Dim frm5 As New Form5
        frm5.ShowDialog()

        If returnYesNo = 1 Then
            yesNoDialogueText = "データを消去していいですか？"
            yesNoButton1Text = "はい"
            yesNoButton2Text = "いいえ"
            ' Focus starts on the second button, so pressing Enter declines the erase.
            yesNoFocusButton = 2
            Dim frm4 As New Form4
            frm4.ShowDialog()
            If returnYesNo = 1 Then
                ' After the erase, the same dialog as for a missing file appears, and a 2 closes
                ' the main form.
                initialize()
                draw_message("", "")
                Dim frm As New form8
                frm.ShowDialog()

                If returnYesNo = 2 Then
                    Form1.Close()
                End If
            Else
                Exit Sub
            End If

        Else
            Exit Sub
        End If

    End Sub


End Module
