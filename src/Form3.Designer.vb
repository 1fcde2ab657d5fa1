<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form3
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form3))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbnShowLogNo = New System.Windows.Forms.RadioButton
        Me.rbnShowLogYes = New System.Windows.Forms.RadioButton
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbnDepth4 = New System.Windows.Forms.RadioButton
        Me.rbnDepth3 = New System.Windows.Forms.RadioButton
        Me.rbnDepth5 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbnAlwaysRandomTrue = New System.Windows.Forms.RadioButton
        Me.rbnAlwaysRandomFalse = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbnShowLogNo)
        Me.GroupBox1.Controls.Add(Me.rbnShowLogYes)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(243, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "思考記録の表示"
        '
        'rbnShowLogNo
        '
        Me.rbnShowLogNo.AutoSize = True
        Me.rbnShowLogNo.Location = New System.Drawing.Point(117, 18)
        Me.rbnShowLogNo.Name = "rbnShowLogNo"
        Me.rbnShowLogNo.Size = New System.Drawing.Size(76, 16)
        Me.rbnShowLogNo.TabIndex = 1
        Me.rbnShowLogNo.TabStop = True
        Me.rbnShowLogNo.Text = "表示しない"
        Me.rbnShowLogNo.UseVisualStyleBackColor = True
        '
        'rbnShowLogYes
        '
        Me.rbnShowLogYes.AutoSize = True
        Me.rbnShowLogYes.Location = New System.Drawing.Point(19, 18)
        Me.rbnShowLogYes.Name = "rbnShowLogYes"
        Me.rbnShowLogYes.Size = New System.Drawing.Size(66, 16)
        Me.rbnShowLogYes.TabIndex = 0
        Me.rbnShowLogYes.TabStop = True
        Me.rbnShowLogYes.Text = "表示する"
        Me.rbnShowLogYes.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(181, 176)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "閉じる"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbnDepth4)
        Me.GroupBox2.Controls.Add(Me.rbnDepth3)
        Me.GroupBox2.Controls.Add(Me.rbnDepth5)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 46)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "読みの深さ"
        '
        'rbnDepth4
        '
        Me.rbnDepth4.AutoSize = True
        Me.rbnDepth4.Location = New System.Drawing.Point(91, 18)
        Me.rbnDepth4.Name = "rbnDepth4"
        Me.rbnDepth4.Size = New System.Drawing.Size(66, 16)
        Me.rbnDepth4.TabIndex = 2
        Me.rbnDepth4.TabStop = True
        Me.rbnDepth4.Text = "４手読み"
        Me.rbnDepth4.UseVisualStyleBackColor = True
        '
        'rbnDepth3
        '
        Me.rbnDepth3.AutoSize = True
        Me.rbnDepth3.Location = New System.Drawing.Point(19, 18)
        Me.rbnDepth3.Name = "rbnDepth3"
        Me.rbnDepth3.Size = New System.Drawing.Size(66, 16)
        Me.rbnDepth3.TabIndex = 1
        Me.rbnDepth3.TabStop = True
        Me.rbnDepth3.Text = "３手読み"
        Me.rbnDepth3.UseVisualStyleBackColor = True
        '
        'rbnDepth5
        '
        Me.rbnDepth5.AutoSize = True
        Me.rbnDepth5.Location = New System.Drawing.Point(163, 18)
        Me.rbnDepth5.Name = "rbnDepth5"
        Me.rbnDepth5.Size = New System.Drawing.Size(66, 16)
        Me.rbnDepth5.TabIndex = 0
        Me.rbnDepth5.TabStop = True
        Me.rbnDepth5.Text = "５手読み"
        Me.rbnDepth5.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbnAlwaysRandomTrue)
        Me.GroupBox3.Controls.Add(Me.rbnAlwaysRandomFalse)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 124)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(243, 46)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "コンピュータ先手の第１手"
        '
        'rbnAlwaysRandomTrue
        '
        Me.rbnAlwaysRandomTrue.AutoSize = True
        Me.rbnAlwaysRandomTrue.Location = New System.Drawing.Point(117, 18)
        Me.rbnAlwaysRandomTrue.Name = "rbnAlwaysRandomTrue"
        Me.rbnAlwaysRandomTrue.Size = New System.Drawing.Size(110, 16)
        Me.rbnAlwaysRandomTrue.TabIndex = 1
        Me.rbnAlwaysRandomTrue.TabStop = True
        Me.rbnAlwaysRandomTrue.Text = "常にランダムに打つ"
        Me.rbnAlwaysRandomTrue.UseVisualStyleBackColor = True
        '
        'rbnAlwaysRandomFalse
        '
        Me.rbnAlwaysRandomFalse.AutoSize = True
        Me.rbnAlwaysRandomFalse.Location = New System.Drawing.Point(19, 18)
        Me.rbnAlwaysRandomFalse.Name = "rbnAlwaysRandomFalse"
        Me.rbnAlwaysRandomFalse.Size = New System.Drawing.Size(89, 16)
        Me.rbnAlwaysRandomFalse.TabIndex = 0
        Me.rbnAlwaysRandomFalse.TabStop = True
        Me.rbnAlwaysRandomFalse.Text = "最善手を打つ"
        Me.rbnAlwaysRandomFalse.UseVisualStyleBackColor = True
        '
        'form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(265, 208)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(271, 236)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(271, 236)
        Me.Name = "form3"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnShowLogNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbnShowLogYes As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnDepth4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDepth3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDepth5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnAlwaysRandomTrue As System.Windows.Forms.RadioButton
    Friend WithEvents rbnAlwaysRandomFalse As System.Windows.Forms.RadioButton
End Class
