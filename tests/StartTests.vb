''' <summary>
''' Runs Main without a memory file, quits at the form8 notice, then checks that answer was used and
''' no file was written.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub QuitAtFirstRunNoticeEndsTheProgram()
        OnUi(Sub()
                 IO.File.Delete(MemoryFile)
                 Answer(Of form8)(Sub(f) f.btnQuit.PerformClick())
                 TileGame.My.MyApplication.Main(New String() {})
                 Assert.Equal(0, Unanswered)
                 Assert.False(IO.File.Exists(MemoryFile))
             End Sub)
    End Sub
End Class
