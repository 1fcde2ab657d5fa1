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

    ''' <summary>The texts of the message boxes answered, oldest first.</summary>
    Friend ReadOnly Said As New List(Of String)

    ''' <summary>Queues the press of a button of the next dialog of type T.</summary>
    Friend Sub Answer(Of T As Form)(ByVal press As Action(Of T))
        answers.Enqueue(Function(f)
                            If Not TypeOf f Is T Then Return False
                            press(CType(f, T))
                            Return True
                        End Function)
    End Sub

    ''' <summary>Queues the press of OK on the next message box, keeping its text in Said.</summary>
    Friend Sub AnswerMessage()
        answers.Enqueue(Function(f)
                            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                            If text Is Nothing Then Return False
                            Said.Add(CStr(text.GetValue(f)))
                            f.Close()
                            Return True
                        End Function)
    End Sub

    Friend ReadOnly Property Unanswered As Integer
        Get
            Return answers.Count
        End Get
    End Property

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        If answers.Count = 0 Then Exit Sub
        For Each f In Application.OpenForms.Cast(Of Form).ToArray()
            If f.Visible AndAlso answers.Peek()(f) Then
                answers.Dequeue()
                Exit Sub
            End If
        Next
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
                             done.Set()
                         End Try
                     End Sub)
            Assert.True(done.Wait(TimeSpan.FromMinutes(2)), "the program waits for an answer")
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>The memory file beside the program, where the program keeps it.</summary>
    Friend ReadOnly Property MemoryFile As String
        Get
            Return IO.Path.Combine(GetAppPath(), FILENAME)
        End Get
    End Property
End Module
