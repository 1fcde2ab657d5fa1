' Draws a tile-based game board and its side panels on a Windows Forms UI, and writes a coloured
' text log. draw_board_all paints the border rows and columns, draw_board paints the playing cells
' from layer 0 of the shared array bd, and blinkAll and blinkTile animate tiles by alternating two
' tile styles. Every board routine draws through the shared Graphics object g and places a cell at
' column j and row i at x = BD_SPACE*j + BD_MERGIN and y = BD_SPACE*i + BD_MERGIN. addLogData,
' setCharacterColor and disp_board append to Form2.RichTextBox1 and keep the shared string
' allLogData in step, so a blank line is not doubled.
Option Strict Off
Option Explicit On

Module Module3

    ''' <summary>
    ''' Refreshes the status labels on Form1 from the two message strings and the shared counters
    ''' win_count_human, win_count_comp, mem_count and searchDepth. Each label is then repainted at
    ''' once.
    ''' </summary>
    Public Sub draw_message(ByVal str1 As String, ByVal str2 As String)

        ' Both message lines get a run of full-width spaces appended after the caller's text.
        Form1.lblMessage1.Text = str1 & "　　　　　　　　　　　　　　"
        Form1.lblMessage2.Text = str2 & "　　　　　　　　　　　　　　"
        Form1.lblHumanWin.Text = "あなた　" & win_count_human.ToString & " 勝　　"
        Form1.lblCompWin.Text = "わたし　" & win_count_comp.ToString & " 勝　　"
        Form1.lblMemoryCount.Text = mem_count.ToString & " の盤形を記録"
        Try
            ' Mid picks one full-width digit from a three-character string: searchDepth 3 gives
            ' start 1 and the digit 3, and 5 gives start 3 and the digit 5. With searchDepth 6 or
            ' more, the start is past the end, so Mid returns an empty string and the label shows
            ' no digit.
            Form1.lblSearchDepth.Text = Mid("３４５", searchDepth - 2, 1) & "手先読みを行います"
        Catch
            ' Reached when searchDepth is 2 or less, because Mid rejects a start position below 1.
            ' The label is then blanked with ordinary spaces instead of raising the error.
            Form1.lblSearchDepth.Text = "                                   "
        End Try

        ' Update paints each label synchronously. This matters because callers such as the blink
        ' routines block the UI thread with Thread.Sleep, and without Update the new text would
        ' not appear until the message loop ran again.
        Form1.lblMessage1.Update()
        Form1.lblMessage2.Update()
        Form1.lblMemoryCount.Update()
        Form1.lblSearchDepth.Update()
        Form1.lblHumanWin.Update()
        Form1.lblCompWin.Update()

    End Sub

    ''' <summary>
    ''' Paints the frame around the board. The columns left and right of the playing area get the
    ''' light tile style that draw_board uses for value 1, and the rows above and below get the blue
    ''' style used for value 2. The four corner cells are not drawn by either loop.
    ''' </summary>
    Public Sub draw_board_all()
        Dim bgColor As New SolidBrush(Color.FromArgb(216, 208, 200))
        Dim whiteColor As New SolidBrush(Color.White)
        Dim bginColor As New SolidBrush(Color.FromArgb(250, 249, 249))
        Dim oldTileColor As New SolidBrush(Color.FromArgb(23, 46, 192))
        Dim oldTileinColor As New SolidBrush(Color.FromArgb(17, 39, 176))

        Dim tileColor As New SolidBrush(Color.FromArgb(124, 128, 157))
        Dim tileinColor As New SolidBrush(Color.FromArgb(210, 201, 192))

        Dim lineColor As Pen
        Dim i, j As Integer

        ' Step SIZE_PLUS makes the inner loop visit only j = 0 and j = SIZE_PLUS. For each board
        ' row 1..BOARD_SIZE, this draws one tile at the left edge and one at the right edge.
        For i = 1 To BOARD_SIZE
            For j = 0 To SIZE_PLUS Step SIZE_PLUS
                ' Each tile is stacked from back to front. First a shadow square at the cell
                ' origin, then the face shifted 6 px up and left, then an inner square TILE_SIZE-6
                ' wide. The inner square shares the face's bottom-right corner, so only a 6 px rim
                ' shows on the top and left.
                g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                g.FillRectangle(whiteColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                g.FillRectangle(bginColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                lineColor = New Pen(Color.FromArgb(221, 219, 219))
                ' The first pen draws two 1 px vertical lines on the face's right edge, and the
                ' second pen draws two horizontal lines on its bottom edge. Each second line is
                ' shifted one pixel right and down, which gives the bevelled lower-right corner.
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                lineColor = New Pen(Color.FromArgb(162, 162, 162))
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)
            Next j
        Next i

        ' Same tile drawing with the row and column roles swapped. i takes only 0 and SIZE_PLUS,
        ' so the top and bottom border rows across columns 1..BOARD_SIZE get the blue style.
        For j = 1 To BOARD_SIZE
            For i = 0 To SIZE_PLUS Step SIZE_PLUS
                g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                g.FillRectangle(oldTileColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                g.FillRectangle(oldTileinColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                lineColor = New Pen(Color.FromArgb(16, 36, 166))
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                lineColor = New Pen(Color.FromArgb(13, 29, 139))
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)
            Next i
        Next j

    End Sub

    ''' <summary>
    ''' Repaints every playing cell from layer 0 of bd. 0 is drawn as an empty slot, 1 as a light
    ''' raised tile, and 2 as a blue raised tile. Any other value leaves the cell's pixels as they
    ''' were.
    ''' </summary>
    Public Sub draw_board()

        Dim bgColor As New SolidBrush(Color.FromArgb(237, 228, 218))
        Dim whiteColor As New SolidBrush(Color.White)
        Dim bginColor As New SolidBrush(Color.FromArgb(250, 249, 249))
        Dim oldTileColor As New SolidBrush(Color.FromArgb(23, 46, 192))
        Dim oldTileinColor As New SolidBrush(Color.FromArgb(17, 39, 176))

        Dim tileColor As New SolidBrush(Color.FromArgb(124, 128, 157))
        Dim tileinColor As New SolidBrush(Color.FromArgb(230, 220, 209))

        Dim lineColor As Pen
        Dim i, j As Integer

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE
                ' The third index of bd selects a board layer, and drawing always reads layer 0.
                Select Case bd(i, j, 0)
                Case 0
                    ' An empty cell first clears the whole BD_SPACE square from the face origin
                    ' with the background colour. This erases a previously drawn tile, rim and
                    ' bevel, and then a flat TILE_SIZE slot is drawn on top.
                    g.FillRectangle(bgColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, BD_SPACE, BD_SPACE)
                    g.FillRectangle(tileinColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                Case 1
                    ' Light tile: the same shadow, face, inset and bevel sequence as the side
                    ' borders in draw_board_all.
                    g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                    g.FillRectangle(whiteColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                    g.FillRectangle(bginColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                    lineColor = New Pen(Color.FromArgb(221, 219, 219))
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                    lineColor = New Pen(Color.FromArgb(162, 162, 162))
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)


                Case 2
                    ' Blue tile: the same geometry as the top and bottom borders, with the darker
                    ' blue pens for the bevel.
                    g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                    g.FillRectangle(oldTileColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                    g.FillRectangle(oldTileinColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                    lineColor = New Pen(Color.FromArgb(16, 36, 166))
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                    lineColor = New Pen(Color.FromArgb(13, 29, 139))
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                    g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)

                End Select
            Next j
        Next i

        bgColor.Dispose()
        whiteColor.Dispose()
        oldTileColor.Dispose()


        ' Disabling and re-enabling PictureBox1 leaves it enabled in the end. Unlike blinkAll and
        ' blinkTile, this routine does not call Refresh after drawing.
        Form1.PictureBox1.Enabled = False
        Form1.PictureBox1.Enabled = True

    End Sub

    ''' <summary>
    ''' Flashes every tile of one side plus that side's border five times, then rebuilds the whole
    ''' board. humanOrComp = 1 flashes the cells holding 1 together with the left and right border
    ''' columns. Any other value flashes cells equal to humanOrComp together with the top and bottom
    ''' border rows.
    ''' </summary>
    Public Sub blinkAll(ByVal humanOrComp As Integer)
        Dim bgColor As New SolidBrush(Color.FromArgb(216, 208, 200))
        Dim whiteColor As New SolidBrush(Color.White)
        Dim bginColor As New SolidBrush(Color.FromArgb(250, 249, 249))
        Dim oldTileColor As New SolidBrush(Color.FromArgb(23, 46, 192))
        Dim oldTileinColor As New SolidBrush(Color.FromArgb(17, 39, 176))

        Dim tileColor As New SolidBrush(Color.FromArgb(124, 128, 157))
        Dim tileinColor As New SolidBrush(Color.FromArgb(210, 201, 192))

        Dim lineColor As Pen
        ' i, j and k are declared without a type, so under Option Strict Off they are Object. The
        ' loops and the bd indexing then work through late binding.
        Dim i, j, k

        If humanOrComp = 1 Then
            ' Each of the five cycles draws two frames, each followed by a Refresh and a 100 ms
            ' sleep, so side 1 blocks the UI thread for about one second.
            For k = 1 To 5
                For i = 0 To SIZE_PLUS
                    For j = 0 To SIZE_PLUS
                        ' The scan covers indices 0..SIZE_PLUS, so bd must be sized to include the
                        ' border. A border cell is picked either because it lies on this side's
                        ' edge rows or columns, or because bd itself holds humanOrComp there.
                        If bd(i, j, 0) = humanOrComp Or (i >= 1 And i <= BOARD_SIZE And j = 0) Or (i >= 1 And i <= BOARD_SIZE And j = SIZE_PLUS) Then
                            ' First frame: the matching tiles are drawn in the light style.
                            g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                            g.FillRectangle(whiteColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                            g.FillRectangle(bginColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                            lineColor = New Pen(Color.FromArgb(221, 219, 219))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                            lineColor = New Pen(Color.FromArgb(162, 162, 162))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)

                        End If

                    Next j

                Next i
                ' Refresh pushes the drawing on g to the screen immediately, and Sleep holds the
                ' frame visible. Events are not processed during the sleep.
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)
                ' Second frame: the same cells are redrawn in the blue style, so each cycle
                ' alternates light and blue.
                For i = 0 To SIZE_PLUS
                    For j = 0 To SIZE_PLUS
                        If bd(i, j, 0) = humanOrComp Or (i >= 1 And i <= BOARD_SIZE And j = 0) Or (i >= 1 And i <= BOARD_SIZE And j = SIZE_PLUS) Then
                            g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                            g.FillRectangle(oldTileColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                            g.FillRectangle(oldTileinColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                            lineColor = New Pen(Color.FromArgb(16, 36, 166))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                            lineColor = New Pen(Color.FromArgb(13, 29, 139))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)


                        End If
                    Next j

                Next i
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)

            Next k
        Else
            ' The other side runs the same five cycles but begins with the blue frame and ends
            ' each cycle on the light frame.
            For k = 1 To 5
                For i = 0 To SIZE_PLUS
                    For j = 0 To SIZE_PLUS
                        ' Here the border rows 0 and SIZE_PLUS, for columns 1..BOARD_SIZE, are
                        ' included instead of the border columns.
                        If bd(i, j, 0) = humanOrComp Or (j >= 1 And j <= BOARD_SIZE And i = 0) Or (j >= 1 And j <= BOARD_SIZE And i = SIZE_PLUS) Then
                            g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                            g.FillRectangle(oldTileColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                            g.FillRectangle(oldTileinColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                            lineColor = New Pen(Color.FromArgb(16, 36, 166))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                            lineColor = New Pen(Color.FromArgb(13, 29, 139))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)


                        End If

                    Next j

                Next i
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)
                For i = 0 To SIZE_PLUS
                    For j = 0 To SIZE_PLUS
                        If bd(i, j, 0) = humanOrComp Or (j >= 1 And j <= BOARD_SIZE And i = 0) Or (j >= 1 And j <= BOARD_SIZE And i = SIZE_PLUS) Then
                            g.FillRectangle(tileColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                            g.FillRectangle(whiteColor, BD_SPACE * j + BD_MERGIN - 6, BD_SPACE * i + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                            g.FillRectangle(bginColor, BD_SPACE * j + BD_MERGIN, BD_SPACE * i + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)

                            lineColor = New Pen(Color.FromArgb(221, 219, 219))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + 2, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                            lineColor = New Pen(Color.FromArgb(162, 162, 162))
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE)
                            g.DrawLine(lineColor, BD_SPACE * j + BD_MERGIN - 6 + 2, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * j + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * i + BD_MERGIN - 6 + TILE_SIZE + 1)

                        End If
                    Next j

                Next i
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)

            Next k
        End If

        ' The blink leaves tiles in whichever style was drawn last. Repainting the border and then
        ' the cells from bd restores the real colours of every tile.
        draw_board_all()
        draw_board()

    End Sub


    ''' <summary>
    ''' Flashes the single cell at row ii and column jj by alternating the light and blue tile
    ''' styles. Each frame is shown with Refresh and a 100 ms sleep. Unlike blinkAll, nothing is
    ''' redrawn from bd afterwards, so the cell keeps the last frame until something repaints it.
    ''' </summary>
    Public Sub blinkTile(ByVal ii As Integer, ByVal jj As Integer, ByVal humanOrComp As Integer)
        Dim bgColor As New SolidBrush(Color.FromArgb(216, 208, 200))
        Dim whiteColor As New SolidBrush(Color.White)
        Dim bginColor As New SolidBrush(Color.FromArgb(250, 249, 249))
        Dim oldTileColor As New SolidBrush(Color.FromArgb(23, 46, 192))
        Dim oldTileinColor As New SolidBrush(Color.FromArgb(17, 39, 176))

        Dim tileColor As New SolidBrush(Color.FromArgb(124, 128, 157))
        Dim tileinColor As New SolidBrush(Color.FromArgb(230, 220, 209))

        Dim lineColor As Pen
        Dim k As Integer

        If humanOrComp = 1 Then
            ' Side 1 runs three cycles of light then blue (about 600 ms) and finishes on the blue
            ' frame.
            For k = 1 To 3
                g.FillRectangle(tileColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                g.FillRectangle(whiteColor, BD_SPACE * jj + BD_MERGIN - 6, BD_SPACE * ii + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                g.FillRectangle(bginColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)
                lineColor = New Pen(Color.FromArgb(221, 219, 219))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + 2, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                lineColor = New Pen(Color.FromArgb(162, 162, 162))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 2, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1)

                ' This is the first Refresh and 100 ms pause of the cycle; the second follows the
                ' blue frame.
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)
                g.FillRectangle(tileColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                g.FillRectangle(oldTileColor, BD_SPACE * jj + BD_MERGIN - 6, BD_SPACE * ii + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                g.FillRectangle(oldTileinColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)
                lineColor = New Pen(Color.FromArgb(16, 36, 166))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + 2, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                lineColor = New Pen(Color.FromArgb(13, 29, 139))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 2, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1)

                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)

            Next k
        Else
            ' Any other humanOrComp runs four cycles of blue then light (about 800 ms) and
            ' finishes on the light frame.
            For k = 1 To 4
                g.FillRectangle(tileColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                g.FillRectangle(oldTileColor, BD_SPACE * jj + BD_MERGIN - 6, BD_SPACE * ii + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                g.FillRectangle(oldTileinColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)
                ' The bevel pens in this branch use slightly different blues from draw_board and
                ' blinkAll.
                lineColor = New Pen(Color.FromArgb(17, 37, 167))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + 2, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                lineColor = New Pen(Color.FromArgb(15, 31, 141))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 2, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1)
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)

                g.FillRectangle(tileColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE, TILE_SIZE)

                g.FillRectangle(whiteColor, BD_SPACE * jj + BD_MERGIN - 6, BD_SPACE * ii + BD_MERGIN - 6, TILE_SIZE, TILE_SIZE)
                g.FillRectangle(bginColor, BD_SPACE * jj + BD_MERGIN, BD_SPACE * ii + BD_MERGIN, TILE_SIZE - 6, TILE_SIZE - 6)
                lineColor = New Pen(Color.FromArgb(221, 219, 219))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1 - 1)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + 2, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 2 - 1)
                lineColor = New Pen(Color.FromArgb(162, 162, 162))
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 1 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE)
                g.DrawLine(lineColor, BD_SPACE * jj + BD_MERGIN - 6 + 2, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1, BD_SPACE * jj + BD_MERGIN - 6 + TILE_SIZE + 2 - 1, BD_SPACE * ii + BD_MERGIN - 6 + TILE_SIZE + 1)
                Form1.PictureBox1.Refresh()
                Threading.Thread.Sleep(100)


            Next k
        End If

    End Sub

    ''' <summary>
    ''' Appends one log entry to allLogData and to Form2's rich text box, in the colour chosen by
    ''' coloringNum. A trailing ";" keeps the box on the same line: addLogData("abc;") followed by
    ''' addLogData("def") shows "abcdef" and then a line break. allLogData, by contrast, receives
    ''' "abc;def" with no line break at all.
    ''' </summary>
    Public Sub addLogData(ByVal str As String)

        ' The raw string goes into allLogData before any handling, so it keeps any trailing ";"
        ' and never receives the CRLF that the box gets.
        allLogData = allLogData & str

        If str = "" Then
            ' An empty entry means "blank line". It is skipped when allLogData already ends in two
            ' CRLFs, which disp_board appends. This way, an empty entry right after a printed
            ' board does not add a second blank line.
            If Right(allLogData, 4) & "" = vbCrLf & vbCrLf Then
            Else
                ' str is empty here, so only a line break is added to the box.
                logData = str & vbCrLf
                ' The colour is set at the insertion point just before AppendText, so the appended
                ' text takes coloringNum's colour.
                setCharacterColor()
                Form2.RichTextBox1.AppendText(logData)
                ' Moving the caret to the end and scrolling keeps the newest text in view. It also
                ' leaves the selection empty at the end, so the next SelectionColor applies to new
                ' text rather than a selected range.
                Form2.RichTextBox1.SelectionStart = Form2.RichTextBox1.TextLength
                Form2.RichTextBox1.ScrollToCaret()
            End If

        ElseIf Right(str, 1) = ";" Then
            ' Drop the ";" marker and add no line break, so the next entry continues on this line
            ' of the box.
            logData = Left(str, Len(str) - 1)
            setCharacterColor()
            Form2.RichTextBox1.AppendText(logData)
            Form2.RichTextBox1.SelectionStart = Form2.RichTextBox1.TextLength
            Form2.RichTextBox1.ScrollToCaret()
        Else
            ' Ordinary entry: the text plus a line break.
            logData = str & vbCrLf
            setCharacterColor()
            Form2.RichTextBox1.AppendText(logData)
            Form2.RichTextBox1.SelectionStart = Form2.RichTextBox1.TextLength
            Form2.RichTextBox1.ScrollToCaret()

        End If


    End Sub

    ''' <summary>
    ''' Maps the shared coloringNum to a text colour for the next append: 0 black, 1 blue, 2 red, 4
    ''' green, 5 cyan, 6 yellow.
    ''' </summary>
    Public Sub setCharacterColor()

        Select Case coloringNum
            Case 0
                Form2.RichTextBox1.SelectionColor = Color.Black
            Case 1
                Form2.RichTextBox1.SelectionColor = Color.Blue
            Case 2
                Form2.RichTextBox1.SelectionColor = Color.Red
            Case 4
                Form2.RichTextBox1.SelectionColor = Color.Green
            Case 5
                Form2.RichTextBox1.SelectionColor = Color.Cyan
            Case 6
                Form2.RichTextBox1.SelectionColor = Color.Yellow
            Case Else
                ' Every other value gets white, including 3 and any negative number.
                Form2.RichTextBox1.SelectionColor = Color.White
        End Select


    End Sub

    ''' <summary>
    ''' Prints layer depth of bd to the log box as a BOARD_SIZE by BOARD_SIZE grid, one text row per
    ''' board row, showing only the playing cells and no border. The grid text goes to the box only;
    ''' allLogData just records a blank line.
    ''' </summary>
    Public Sub disp_board(ByVal depth As Integer)
        Dim i, j As Integer

        ' Leading line break in white, so the grid starts on its own line whatever colour the log
        ' used last.
        Form2.RichTextBox1.SelectionColor = Color.White
        Form2.RichTextBox1.AppendText(vbCrLf)

        For i = 1 To BOARD_SIZE
            For j = 1 To BOARD_SIZE

                ' Cells holding 2 are printed in blue, and every other value in white.
                If bd(i, j, depth) = 2 Then
                    Form2.RichTextBox1.SelectionColor = Color.Blue
                Else
                    Form2.RichTextBox1.SelectionColor = Color.White
                End If

                ' Each cell's text comes from mark, indexed by the cell value, so every value that
                ' can appear in bd must be a valid index of mark.
                Form2.RichTextBox1.AppendText(mark(bd(i, j, depth)))
            Next j
            ' End of one board row.
            Form2.RichTextBox1.AppendText(vbCrLf)
        Next i

        ' Two CRLFs are recorded in place of the grid text. This is what makes addLogData ignore
        ' an empty entry that immediately follows.
        allLogData = allLogData & vbCrLf & vbCrLf

        ' Trailing line break, written in the colour of the last cell, then scroll to the end as
        ' addLogData does.
        Form2.RichTextBox1.AppendText(vbCrLf)
        Form2.RichTextBox1.SelectionStart = Form2.RichTextBox1.TextLength
        Form2.RichTextBox1.ScrollToCaret()
    End Sub

End Module
