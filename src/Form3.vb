''' <summary>
''' Settings dialog for three shared settings: log display, search depth and always-random. On load
''' it copies the shared values into the radio buttons, and only btnOk_Click writes them back. The
''' OK click updates the shared values, places or hides Form2, copies the depth into max_depth_list,
''' calls draw_message with Form1's two label texts, then closes. Closing the dialog any other way
''' skips all of these writes.
''' </summary>
Public Class form3

    'ダイアログが起動する際、GUIの状態を、Radioボタンに反映して、GUIを操作できるようにする。
    'ダイアログの終了処理で、Radioボタンの状態を、GUIの変数に反映する。

    Private Sub form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'form1の左上に、ダイアログを移動する。
        Me.Left = Form1.Left
        Me.Top = Form1.Top

        '思考記録の表示=Radioボタンに情報を反映
        If showLog = True Then
            rbnShowLogYes.Checked = True
            rbnShowLogNo.Checked = False
        Else
            rbnShowLogYes.Checked = False
            rbnShowLogNo.Checked = True
        End If

        '読みの深さ=Radioボタンに情報を反映
        rbnDepth5.Checked = False
        rbnDepth3.Checked = False
        rbnDepth4.Checked = False
        If searchDepth = 3 Then
            rbnDepth3.Checked = True
        End If
        If searchDepth = 4 Then
            rbnDepth4.Checked = True
        End If
        If searchDepth = 5 Then
            rbnDepth5.Checked = True
        End If


        ' Exactly one of the two buttons ends up checked.
        rbnAlwaysRandomTrue.Checked = False
        rbnAlwaysRandomFalse.Checked = False
        If alwaysRandom = True Then
            rbnAlwaysRandomTrue.Checked = True
        Else
            rbnAlwaysRandomFalse.Checked = True
        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        'OKボタン処理では、Radioボタンの状態を、メイン画面（Form1）に反映する。

        '思考記録の表示=Radioボタンの状態をメイン画面に反映
        '   思考記録が表示されていたら、2nd画面を表示したままにする。
        If rbnShowLogYes.Checked = True Then

            showLog = True
            Dim h As Integer
            Dim w As Integer
            ' Working area of the screen holding this dialog, which excludes the taskbar.
            Dim mainMonitorRect As Rectangle = Screen.GetWorkingArea(Me)
            h = mainMonitorRect.Height
            ' Right edge rather than width, so the bound holds when the area does not start at x =
            ' 0.
            w = mainMonitorRect.Right


            Form2.Left = Form1.Left + Form1.Width

            ' Example: w = 1920, Form1 at 1200 with width 600, Form2 width 400 gives Form2.Left
            ' 1800, which overflows, so Form2.Left becomes 1520 and Form1.Left becomes 920.
            If Form2.Left + Form2.Width > w Then
                Form2.Left = w - Form2.Width
                Form1.Left = Form2.Left - Form1.Width
                ' When both windows together are wider than the area, Form1 is pinned at 0 and
                ' overlaps Form2.
                If Form1.Left < 0 Then
                    Form1.Left = 0
                End If
            End If
            ' The log window spans the full working-area height from its top edge.
            Form2.Top = mainMonitorRect.Top
            Form2.Height = h
            Form2.Show()

            Form2.RichTextBox1.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        Else
            showLog = False
            Form2.Hide()
        End If

        ' If no depth button is checked, searchDepth keeps its previous value.
        If rbnDepth3.Checked = True Then
            searchDepth = 3
        End If

        If rbnDepth4.Checked = True Then
            searchDepth = 4
        End If

        If rbnDepth5.Checked = True Then
            searchDepth = 5
        End If

        ' Entries 1 to 9 all get the same depth, and entry 0 is not written.
        max_depth_list(9) = searchDepth
        max_depth_list(8) = searchDepth
        max_depth_list(7) = searchDepth
        max_depth_list(6) = searchDepth
        max_depth_list(5) = searchDepth
        max_depth_list(4) = searchDepth
        max_depth_list(3) = searchDepth
        max_depth_list(2) = searchDepth
        max_depth_list(1) = searchDepth
        ' Runs after the new depth is stored, passing Form1's current message texts.
        draw_message(Form1.lblMessage1.Text, Form1.lblMessage2.Text)

        If rbnAlwaysRandomTrue.Checked = True Then
            alwaysRandom = True
        Else
            alwaysRandom = False
        End If

        Me.Close()

    End Sub
End Class
