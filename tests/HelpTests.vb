''' <summary>
''' Checks the help menu in both directions. When a text file is found, the chosen button on Form6
''' opens Form7 with the file's text and the expected title. When the file is absent, a message is
''' shown and no Form7 becomes visible.
''' </summary>
Public Class HelpTests

    <Theory>
    <InlineData("btnTlwinHelp", "tlwin3_help.txt", "プログラムの説明")>
    <InlineData("btnAlgorithm", "algorithm.txt", "思考のアルゴリズム")>
    Public Sub HelpMenuShowsTheText(ByVal button As String, ByVal file As String, ByVal title As String)
        OnUi(Sub()
                 StartGame(True)
                 ' The expected text is read by a relative file name, so the current directory
                 ' must be the application folder.
                 Environment.CurrentDirectory = GetAppPath()
                 Program.Form1.btnHelp.PerformClick()
                 CType(Program.Form6.Controls.Find(button, True)(0), Button).PerformClick()

                 ' Lines are rejoined with CRLF plus a trailing CRLF, so the comparison does not
                 ' depend on the file's own line endings.
                 Dim text = String.Join(vbCrLf, IO.File.ReadAllLines(file)) & vbCrLf
                 Assert.Equal(title, Program.Form7.Text)
                 Assert.Equal(text, Program.Form7.txtHelp.Text)
                 Assert.True(Program.Form7.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub MissingHelpFileIsReported()
        OnUi(Sub()
                 StartGame(True)
                 ' An existing but empty directory makes the help file absent.
                 Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "tlwin3-empty")).FullName
                 ' The message handler is set up before the click, so the error box is dismissed.
                 AnswerMessage()
                 Program.Form1.btnHelp.PerformClick()
                 Program.Form6.btnTlwinHelp.PerformClick()

                 Assert.Equal("ヘルプファイル tlwin3_help.txt が見つかりません", Said.Last())
                 Assert.DoesNotContain(Application.OpenForms.OfType(Of Form7)(), Function(f) f.Visible)
             End Sub)
    End Sub
End Class
