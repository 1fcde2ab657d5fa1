Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Plays the program as a user would. Every test runs on one thread, the program's UI thread, and
''' a timer on it presses the buttons of the dialogs that the program opens, in the order queued.
''' </summary>
Friend Module Player
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of Func(Of Form, Boolean))
    Private uiThread As Thread
    Private ReadOnly faults As New List(Of Exception)

    ''' <summary>The texts of the dialogs answered, oldest first.</summary>
    Friend ReadOnly Said As New List(Of String)

    ''' <summary>Queues the press of a button of the next dialog of type T.</summary>
    Friend Sub Answer(Of T As Form)(ByVal press As Action(Of T))
        answers.Enqueue(Function(f)
                            If Not TypeOf f Is T Then Return False
                            press(CType(f, T))
                            Return True
                        End Function)
    End Sub

    ''' <summary>Queues the press of OK on the next message box.</summary>
    Friend Sub AnswerMessage()
        answers.Enqueue(Function(f)
                            If f.GetType().Name <> "MessageBoxForm" Then Return False
                            f.Close()
                            Return True
                        End Function)
    End Sub

    ''' <summary>
    ''' A dialog's message: a message box's text (Mono keeps it in a field of its form), the
    ''' program's label lblMessage, else the title.
    ''' </summary>
    Private Function TextOf(ByVal f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(f))
        Dim label = f.Controls.Find("lblMessage", False)
        Return If(label.Length = 0, f.Text, label(0).Text)
    End Function

    Friend ReadOnly Property Unanswered As Integer
        Get
            Return answers.Count
        End Get
    End Property

    ''' <summary>Answers the open dialog; one that is not the next expected fails the test.</summary>
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If dialog Is Nothing Then Exit Sub
        Dim text = TextOf(dialog)
        If answers.Count > 0 AndAlso answers.Peek()(dialog) Then
            answers.Dequeue()
            Said.Add(text)
        Else
            faults.Add(New InvalidOperationException("unexpected dialog: " & text))
            dialog.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs a test on the UI thread with a fresh answer queue, and closes what it left open.
    ''' </summary>
    Friend Sub OnUi(ByVal test As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                      AddHandler timer.Tick, AddressOf Tick
                                      AddHandler Application.ThreadException, Sub(s, e) faults.Add(e.Exception)
                                      timer.Start()
                                      For Each job In work.GetConsumingEnumerable()
                                          job()
                                      Next
                                  End Sub)
            uiThread.IsBackground = True
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             answers.Clear()
                             Said.Clear()
                             faults.Clear()
                             test()
                             If faults.Count > 0 Then Throw faults(0)
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             For Each f In Application.OpenForms.Cast(Of Form).ToArray()
                                 f.Close()
                             Next
                             Program.Form1 = Nothing
                             Program.Form2 = Nothing
                             Program.Form6 = Nothing
                             Program.Form7 = Nothing
                             Application.DoEvents()
                             done.Set()
                         End Try
                     End Sub)
            Assert.True(done.Wait(TimeSpan.FromMinutes(2)), "the program waits for an answer")
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>The program's forms: the default instances that its code opens and writes to.</summary>
    Friend ReadOnly Property Program As TileGame.My.MyProject.MyForms
        Get
            Return TileGame.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Starts the program's board as its start does, with no learned data, and answers who begins.
    ''' </summary>
    Friend Sub StartGame(ByVal playerFirst As Boolean)
        IO.File.Delete(MemoryFile)
        Answer(Of form8)(Sub(f) f.btnStart.PerformClick())
        Answer(Of Form4)(Sub(f) If playerFirst Then f.btnButton1.PerformClick() Else f.btnButton2.PerformClick())
        Program.Form1.Show()
        Assert.Equal(0, Unanswered)
    End Sub

    ''' <summary>Clicks the board at a point of its picture, as the mouse would.</summary>
    Friend Sub ClickAt(ByVal x As Integer, ByVal y As Integer)
        Dim box = Program.Form1.PictureBox1
        Cursor.Position = box.PointToScreen(New Point(x, y))
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>Clicks the middle of the cell at row mm, column nn.</summary>
    Friend Sub ClickCell(ByVal mm As Integer, ByVal nn As Integer)
        ClickAt(BD_SPACE * nn + BD_MERGIN + TILE_SIZE \ 2, BD_SPACE * mm + BD_MERGIN + TILE_SIZE \ 2)
    End Sub

    ''' <summary>Sets the live board from three rows: "." empty, "W" white (1), "B" blue (2).</summary>
    Friend Sub Place(ByVal ParamArray rows() As String)
        init_board()
        For i = 1 To 3
            For j = 1 To 3
                bd(i, j, 0) = CShort(".WB".IndexOf(rows(i - 1)(j - 1)))
            Next
        Next
    End Sub

    ''' <summary>The live board as rows, written as Place takes them.</summary>
    Friend Function Board() As String
        Dim rows As New List(Of String)
        For i = 1 To 3
            Dim row = ""
            For j = 1 To 3
                row &= ".WB"(bd(i, j, 0))
            Next
            rows.Add(row)
        Next
        Return String.Join("|", rows)
    End Function

    ''' <summary>The memory file beside the program, where the program keeps it.</summary>
    Friend ReadOnly Property MemoryFile As String
        Get
            Return IO.Path.Combine(GetAppPath(), FILENAME)
        End Get
    End Property
End Module
