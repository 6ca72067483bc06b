Namespace BlackJack
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Betting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtn500 = New System.Windows.Forms.RadioButton()
        Me.rbtn200 = New System.Windows.Forms.RadioButton()
        Me.rbtn100 = New System.Windows.Forms.RadioButton()
        Me.rbtn50 = New System.Windows.Forms.RadioButton()
        Me.btnBet = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtn500)
        Me.GroupBox1.Controls.Add(Me.rbtn200)
        Me.GroupBox1.Controls.Add(Me.rbtn100)
        Me.GroupBox1.Controls.Add(Me.rbtn50)
        Me.GroupBox1.Location = New System.Drawing.Point(39, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "How much will you bet?"
        '
        'rbtn500
        '
        Me.rbtn500.AutoSize = True
        Me.rbtn500.Location = New System.Drawing.Point(20, 87)
        Me.rbtn500.Name = "rbtn500"
        Me.rbtn500.Size = New System.Drawing.Size(43, 17)
        Me.rbtn500.TabIndex = 3
        Me.rbtn500.TabStop = True
        Me.rbtn500.Text = "500"
        Me.rbtn500.UseVisualStyleBackColor = True
        '
        'rbtn200
        '
        Me.rbtn200.AutoSize = True
        Me.rbtn200.Location = New System.Drawing.Point(20, 65)
        Me.rbtn200.Name = "rbtn200"
        Me.rbtn200.Size = New System.Drawing.Size(43, 17)
        Me.rbtn200.TabIndex = 2
        Me.rbtn200.TabStop = True
        Me.rbtn200.Text = "200"
        Me.rbtn200.UseVisualStyleBackColor = True
        '
        'rbtn100
        '
        Me.rbtn100.AutoSize = True
        Me.rbtn100.Location = New System.Drawing.Point(20, 42)
        Me.rbtn100.Name = "rbtn100"
        Me.rbtn100.Size = New System.Drawing.Size(43, 17)
        Me.rbtn100.TabIndex = 1
        Me.rbtn100.TabStop = True
        Me.rbtn100.Text = "100"
        Me.rbtn100.UseVisualStyleBackColor = True
        '
        'rbtn50
        '
        Me.rbtn50.AutoSize = True
        Me.rbtn50.Location = New System.Drawing.Point(20, 19)
        Me.rbtn50.Name = "rbtn50"
        Me.rbtn50.Size = New System.Drawing.Size(37, 17)
        Me.rbtn50.TabIndex = 0
        Me.rbtn50.TabStop = True
        Me.rbtn50.Text = "50"
        Me.rbtn50.UseVisualStyleBackColor = True
        '
        'btnBet
        '
        Me.btnBet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBet.Location = New System.Drawing.Point(83, 192)
        Me.btnBet.Name = "btnBet"
        Me.btnBet.Size = New System.Drawing.Size(91, 37)
        Me.btnBet.TabIndex = 1
        Me.btnBet.Text = "Bet"
        Me.btnBet.UseVisualStyleBackColor = True
        '
        'Betting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 260)
        Me.Controls.Add(Me.btnBet)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Betting"
        Me.Text = "Betting"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbtn200 As RadioButton
    Friend WithEvents rbtn100 As RadioButton
    Friend WithEvents rbtn50 As RadioButton
    Friend WithEvents rbtn500 As RadioButton
    Friend WithEvents btnBet As Button
End Class
End Namespace
