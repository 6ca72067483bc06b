Namespace BlackJack
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.SubmitScore = New System.Windows.Forms.Button()
        Me.Dealer1 = New System.Windows.Forms.PictureBox()
        Me.You2 = New System.Windows.Forms.PictureBox()
        Me.You5 = New System.Windows.Forms.PictureBox()
        Me.You4 = New System.Windows.Forms.PictureBox()
        Me.You3 = New System.Windows.Forms.PictureBox()
        Me.Dealer2 = New System.Windows.Forms.PictureBox()
        Me.Dealer3 = New System.Windows.Forms.PictureBox()
        Me.Dealer4 = New System.Windows.Forms.PictureBox()
        Me.Dealer5 = New System.Windows.Forms.PictureBox()
        Me.You1 = New System.Windows.Forms.PictureBox()
        Me.totallbl = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bet20BTN = New System.Windows.Forms.Button()
        Me.Bet10BTN = New System.Windows.Forms.Button()
        Me.Bet5BTN = New System.Windows.Forms.Button()
        Me.NewRoundbtn = New System.Windows.Forms.Button()
        Me.DoubleBTN = New System.Windows.Forms.Button()
        Me.StandBTN = New System.Windows.Forms.Button()
        Me.Hit = New System.Windows.Forms.Button()
        Me.Dealbtn = New System.Windows.Forms.Button()
        Me.Msglbl = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.helpBtn = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.Dealer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.You2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.You5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.You4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.You3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dealer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dealer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dealer4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dealer5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.You1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SubmitScore
        '
        Me.SubmitScore.BackColor = System.Drawing.Color.YellowGreen
        Me.SubmitScore.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubmitScore.Location = New System.Drawing.Point(465, 354)
        Me.SubmitScore.Name = "SubmitScore"
        Me.SubmitScore.Size = New System.Drawing.Size(169, 40)
        Me.SubmitScore.TabIndex = 58
        Me.SubmitScore.Text = "Finish Game"
        Me.SubmitScore.UseVisualStyleBackColor = False
        '
        'Dealer1
        '
        Me.Dealer1.Location = New System.Drawing.Point(25, 50)
        Me.Dealer1.Name = "Dealer1"
        Me.Dealer1.Size = New System.Drawing.Size(72, 96)
        Me.Dealer1.TabIndex = 55
        Me.Dealer1.TabStop = False
        '
        'You2
        '
        Me.You2.Location = New System.Drawing.Point(148, 203)
        Me.You2.Name = "You2"
        Me.You2.Size = New System.Drawing.Size(72, 96)
        Me.You2.TabIndex = 54
        Me.You2.TabStop = False
        '
        'You5
        '
        Me.You5.Location = New System.Drawing.Point(520, 203)
        Me.You5.Name = "You5"
        Me.You5.Size = New System.Drawing.Size(72, 96)
        Me.You5.TabIndex = 53
        Me.You5.TabStop = False
        '
        'You4
        '
        Me.You4.Location = New System.Drawing.Point(397, 203)
        Me.You4.Name = "You4"
        Me.You4.Size = New System.Drawing.Size(72, 96)
        Me.You4.TabIndex = 52
        Me.You4.TabStop = False
        '
        'You3
        '
        Me.You3.Location = New System.Drawing.Point(272, 203)
        Me.You3.Name = "You3"
        Me.You3.Size = New System.Drawing.Size(72, 96)
        Me.You3.TabIndex = 51
        Me.You3.TabStop = False
        '
        'Dealer2
        '
        Me.Dealer2.Location = New System.Drawing.Point(148, 50)
        Me.Dealer2.Name = "Dealer2"
        Me.Dealer2.Size = New System.Drawing.Size(72, 96)
        Me.Dealer2.TabIndex = 50
        Me.Dealer2.TabStop = False
        '
        'Dealer3
        '
        Me.Dealer3.Location = New System.Drawing.Point(272, 50)
        Me.Dealer3.Name = "Dealer3"
        Me.Dealer3.Size = New System.Drawing.Size(72, 96)
        Me.Dealer3.TabIndex = 49
        Me.Dealer3.TabStop = False
        '
        'Dealer4
        '
        Me.Dealer4.Location = New System.Drawing.Point(397, 50)
        Me.Dealer4.Name = "Dealer4"
        Me.Dealer4.Size = New System.Drawing.Size(72, 96)
        Me.Dealer4.TabIndex = 48
        Me.Dealer4.TabStop = False
        '
        'Dealer5
        '
        Me.Dealer5.Location = New System.Drawing.Point(520, 50)
        Me.Dealer5.Name = "Dealer5"
        Me.Dealer5.Size = New System.Drawing.Size(72, 96)
        Me.Dealer5.TabIndex = 47
        Me.Dealer5.TabStop = False
        '
        'You1
        '
        Me.You1.Location = New System.Drawing.Point(25, 203)
        Me.You1.Name = "You1"
        Me.You1.Size = New System.Drawing.Size(72, 96)
        Me.You1.TabIndex = 46
        Me.You1.TabStop = False
        '
        'totallbl
        '
        Me.totallbl.AutoSize = True
        Me.totallbl.Font = New System.Drawing.Font("Lucida Fax", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totallbl.Location = New System.Drawing.Point(497, 7)
        Me.totallbl.Name = "totallbl"
        Me.totallbl.Size = New System.Drawing.Size(69, 32)
        Me.totallbl.TabIndex = 45
        Me.totallbl.Text = "100"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Lucida Fax", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(391, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 32)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Total:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Lucida Fax", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 309)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 32)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Bet"
        '
        'Bet20BTN
        '
        Me.Bet20BTN.BackColor = System.Drawing.Color.YellowGreen
        Me.Bet20BTN.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bet20BTN.Location = New System.Drawing.Point(303, 309)
        Me.Bet20BTN.Name = "Bet20BTN"
        Me.Bet20BTN.Size = New System.Drawing.Size(108, 40)
        Me.Bet20BTN.TabIndex = 42
        Me.Bet20BTN.Text = "20"
        Me.Bet20BTN.UseVisualStyleBackColor = False
        '
        'Bet10BTN
        '
        Me.Bet10BTN.BackColor = System.Drawing.Color.YellowGreen
        Me.Bet10BTN.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bet10BTN.Location = New System.Drawing.Point(189, 309)
        Me.Bet10BTN.Name = "Bet10BTN"
        Me.Bet10BTN.Size = New System.Drawing.Size(108, 40)
        Me.Bet10BTN.TabIndex = 41
        Me.Bet10BTN.Text = "10"
        Me.Bet10BTN.UseVisualStyleBackColor = False
        '
        'Bet5BTN
        '
        Me.Bet5BTN.BackColor = System.Drawing.Color.YellowGreen
        Me.Bet5BTN.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bet5BTN.Location = New System.Drawing.Point(75, 309)
        Me.Bet5BTN.Name = "Bet5BTN"
        Me.Bet5BTN.Size = New System.Drawing.Size(108, 40)
        Me.Bet5BTN.TabIndex = 40
        Me.Bet5BTN.Text = "5"
        Me.Bet5BTN.UseVisualStyleBackColor = False
        '
        'NewRoundbtn
        '
        Me.NewRoundbtn.BackColor = System.Drawing.Color.YellowGreen
        Me.NewRoundbtn.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewRoundbtn.Location = New System.Drawing.Point(417, 309)
        Me.NewRoundbtn.Name = "NewRoundbtn"
        Me.NewRoundbtn.Size = New System.Drawing.Size(217, 40)
        Me.NewRoundbtn.TabIndex = 39
        Me.NewRoundbtn.Text = "New Round"
        Me.NewRoundbtn.UseVisualStyleBackColor = False
        '
        'DoubleBTN
        '
        Me.DoubleBTN.BackColor = System.Drawing.Color.YellowGreen
        Me.DoubleBTN.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DoubleBTN.Location = New System.Drawing.Point(351, 354)
        Me.DoubleBTN.Name = "DoubleBTN"
        Me.DoubleBTN.Size = New System.Drawing.Size(108, 40)
        Me.DoubleBTN.TabIndex = 38
        Me.DoubleBTN.Text = "Double"
        Me.DoubleBTN.UseVisualStyleBackColor = False
        '
        'StandBTN
        '
        Me.StandBTN.BackColor = System.Drawing.Color.YellowGreen
        Me.StandBTN.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StandBTN.Location = New System.Drawing.Point(237, 354)
        Me.StandBTN.Name = "StandBTN"
        Me.StandBTN.Size = New System.Drawing.Size(108, 40)
        Me.StandBTN.TabIndex = 37
        Me.StandBTN.Text = "Stand"
        Me.StandBTN.UseVisualStyleBackColor = False
        '
        'Hit
        '
        Me.Hit.BackColor = System.Drawing.Color.YellowGreen
        Me.Hit.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hit.Location = New System.Drawing.Point(123, 354)
        Me.Hit.Name = "Hit"
        Me.Hit.Size = New System.Drawing.Size(108, 40)
        Me.Hit.TabIndex = 36
        Me.Hit.Text = "Hit"
        Me.Hit.UseVisualStyleBackColor = False
        '
        'Dealbtn
        '
        Me.Dealbtn.BackColor = System.Drawing.Color.YellowGreen
        Me.Dealbtn.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dealbtn.Location = New System.Drawing.Point(9, 354)
        Me.Dealbtn.Name = "Dealbtn"
        Me.Dealbtn.Size = New System.Drawing.Size(108, 40)
        Me.Dealbtn.TabIndex = 35
        Me.Dealbtn.Text = "Deal"
        Me.Dealbtn.UseVisualStyleBackColor = False
        '
        'Msglbl
        '
        Me.Msglbl.AutoSize = True
        Me.Msglbl.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Msglbl.Location = New System.Drawing.Point(157, 15)
        Me.Msglbl.Name = "Msglbl"
        Me.Msglbl.Size = New System.Drawing.Size(0, 24)
        Me.Msglbl.TabIndex = 34
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Lucida Fax", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 32)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "You"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Lucida Fax", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 32)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Dealer"
        '
        'helpBtn
        '
        Me.helpBtn.BackColor = System.Drawing.Color.YellowGreen
        Me.helpBtn.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.helpBtn.Location = New System.Drawing.Point(586, 4)
        Me.helpBtn.Name = "helpBtn"
        Me.helpBtn.Size = New System.Drawing.Size(48, 40)
        Me.helpBtn.TabIndex = 59
        Me.helpBtn.Text = "?"
        Me.helpBtn.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(166, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 24)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Your Card Total:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Lucida Fax", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(364, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 24)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "0"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(646, 400)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.helpBtn)
        Me.Controls.Add(Me.SubmitScore)
        Me.Controls.Add(Me.Dealer1)
        Me.Controls.Add(Me.You2)
        Me.Controls.Add(Me.You5)
        Me.Controls.Add(Me.You4)
        Me.Controls.Add(Me.You3)
        Me.Controls.Add(Me.Dealer2)
        Me.Controls.Add(Me.Dealer3)
        Me.Controls.Add(Me.Dealer4)
        Me.Controls.Add(Me.Dealer5)
        Me.Controls.Add(Me.You1)
        Me.Controls.Add(Me.totallbl)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bet20BTN)
        Me.Controls.Add(Me.Bet10BTN)
        Me.Controls.Add(Me.Bet5BTN)
        Me.Controls.Add(Me.NewRoundbtn)
        Me.Controls.Add(Me.DoubleBTN)
        Me.Controls.Add(Me.StandBTN)
        Me.Controls.Add(Me.Hit)
        Me.Controls.Add(Me.Dealbtn)
        Me.Controls.Add(Me.Msglbl)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(662, 438)
        Me.MinimumSize = New System.Drawing.Size(662, 438)
        Me.Name = "Form1"
        Me.Text = "BlackJack"
        CType(Me.Dealer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.You2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.You5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.You4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.You3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dealer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dealer3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dealer4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dealer5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.You1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SubmitScore As System.Windows.Forms.Button
    Friend WithEvents Dealer1 As System.Windows.Forms.PictureBox
    Friend WithEvents You2 As System.Windows.Forms.PictureBox
    Friend WithEvents You5 As System.Windows.Forms.PictureBox
    Friend WithEvents You4 As System.Windows.Forms.PictureBox
    Friend WithEvents You3 As System.Windows.Forms.PictureBox
    Friend WithEvents Dealer2 As System.Windows.Forms.PictureBox
    Friend WithEvents Dealer3 As System.Windows.Forms.PictureBox
    Friend WithEvents Dealer4 As System.Windows.Forms.PictureBox
    Friend WithEvents Dealer5 As System.Windows.Forms.PictureBox
    Friend WithEvents You1 As System.Windows.Forms.PictureBox
    Friend WithEvents totallbl As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bet20BTN As System.Windows.Forms.Button
    Friend WithEvents Bet10BTN As System.Windows.Forms.Button
    Friend WithEvents Bet5BTN As System.Windows.Forms.Button
    Friend WithEvents NewRoundbtn As System.Windows.Forms.Button
    Friend WithEvents DoubleBTN As System.Windows.Forms.Button
    Friend WithEvents StandBTN As System.Windows.Forms.Button
    Friend WithEvents Hit As System.Windows.Forms.Button
    Friend WithEvents Dealbtn As System.Windows.Forms.Button
    Friend WithEvents Msglbl As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents helpBtn As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
End Namespace
