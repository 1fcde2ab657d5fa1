<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblHumanWin = New System.Windows.Forms.Label
        Me.lblCompWin = New System.Windows.Forms.Label
        Me.lblMessage1 = New System.Windows.Forms.Label
        Me.lblMemoryCount = New System.Windows.Forms.Label
        Me.btnOption = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnEnd = New System.Windows.Forms.Button
        Me.lblMessage2 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblSearchDepth = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources._3x3board
        Me.PictureBox1.Location = New System.Drawing.Point(0, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(524, 322)
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'lblHumanWin
        '
        Me.lblHumanWin.AutoSize = True
        Me.lblHumanWin.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblHumanWin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHumanWin.ForeColor = System.Drawing.Color.DimGray
        Me.lblHumanWin.Location = New System.Drawing.Point(384, 94)
        Me.lblHumanWin.Name = "lblHumanWin"
        Me.lblHumanWin.Size = New System.Drawing.Size(48, 16)
        Me.lblHumanWin.TabIndex = 17
        Me.lblHumanWin.Text = "あなた"
        '
        'lblCompWin
        '
        Me.lblCompWin.AutoSize = True
        Me.lblCompWin.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblCompWin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCompWin.ForeColor = System.Drawing.Color.DimGray
        Me.lblCompWin.Location = New System.Drawing.Point(384, 126)
        Me.lblCompWin.Name = "lblCompWin"
        Me.lblCompWin.Size = New System.Drawing.Size(47, 16)
        Me.lblCompWin.TabIndex = 18
        Me.lblCompWin.Text = "わたし"
        '
        'lblMessage1
        '
        Me.lblMessage1.AutoSize = True
        Me.lblMessage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblMessage1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage1.ForeColor = System.Drawing.Color.DimGray
        Me.lblMessage1.Location = New System.Drawing.Point(320, 186)
        Me.lblMessage1.Name = "lblMessage1"
        Me.lblMessage1.Size = New System.Drawing.Size(48, 16)
        Me.lblMessage1.TabIndex = 19
        Me.lblMessage1.Text = "あなた"
        '
        'lblMemoryCount
        '
        Me.lblMemoryCount.AutoSize = True
        Me.lblMemoryCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblMemoryCount.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemoryCount.ForeColor = System.Drawing.Color.Gray
        Me.lblMemoryCount.Location = New System.Drawing.Point(364, 266)
        Me.lblMemoryCount.Name = "lblMemoryCount"
        Me.lblMemoryCount.Size = New System.Drawing.Size(37, 15)
        Me.lblMemoryCount.TabIndex = 20
        Me.lblMemoryCount.Text = "盤形"
        '
        'btnOption
        '
        Me.btnOption.Location = New System.Drawing.Point(258, 257)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(58, 58)
        Me.btnOption.TabIndex = 21
        Me.btnOption.Text = "設定"
        Me.btnOption.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(446, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 16)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "ver2.00"
        '
        'btnEnd
        '
        Me.btnEnd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEnd.Location = New System.Drawing.Point(8, 8)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(58, 58)
        Me.btnEnd.TabIndex = 23
        Me.btnEnd.Text = "中断"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'lblMessage2
        '
        Me.lblMessage2.AutoSize = True
        Me.lblMessage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblMessage2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage2.ForeColor = System.Drawing.Color.DimGray
        Me.lblMessage2.Location = New System.Drawing.Point(320, 213)
        Me.lblMessage2.Name = "lblMessage2"
        Me.lblMessage2.Size = New System.Drawing.Size(47, 16)
        Me.lblMessage2.TabIndex = 24
        Me.lblMessage2.Text = "わたし"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(8, 257)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(58, 58)
        Me.btnHelp.TabIndex = 25
        Me.btnHelp.Text = "ヘルプ"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'lblSearchDepth
        '
        Me.lblSearchDepth.AutoSize = True
        Me.lblSearchDepth.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblSearchDepth.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchDepth.ForeColor = System.Drawing.Color.Gray
        Me.lblSearchDepth.Location = New System.Drawing.Point(352, 284)
        Me.lblSearchDepth.Name = "lblSearchDepth"
        Me.lblSearchDepth.Size = New System.Drawing.Size(65, 15)
        Me.lblSearchDepth.TabIndex = 26
        Me.lblSearchDepth.Text = "手先読み"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(524, 322)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSearchDepth)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblMessage2)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.lblMemoryCount)
        Me.Controls.Add(Me.lblMessage1)
        Me.Controls.Add(Me.lblCompWin)
        Me.Controls.Add(Me.lblHumanWin)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " 3x3 TileGame"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHumanWin As System.Windows.Forms.Label
    Friend WithEvents lblCompWin As System.Windows.Forms.Label
    Friend WithEvents lblMessage1 As System.Windows.Forms.Label
    Friend WithEvents lblMemoryCount As System.Windows.Forms.Label
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents lblMessage2 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblSearchDepth As System.Windows.Forms.Label

End Class
