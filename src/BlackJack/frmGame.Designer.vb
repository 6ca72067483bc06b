Namespace BlackJack
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGame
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
        Me.lblD1 = New System.Windows.Forms.Label()
        Me.lblD2 = New System.Windows.Forms.Label()
        Me.lblD3 = New System.Windows.Forms.Label()
        Me.lblD4 = New System.Windows.Forms.Label()
        Me.lblD5 = New System.Windows.Forms.Label()
        Me.lblDealer = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblTxtTotal = New System.Windows.Forms.Label()
        Me.btnPlay = New System.Windows.Forms.Button()
        Me.picHide1 = New System.Windows.Forms.PictureBox()
        Me.btnHit = New System.Windows.Forms.Button()
        Me.btnStand = New System.Windows.Forms.Button()
        Me.btnDouble = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picHide2 = New System.Windows.Forms.PictureBox()
        Me.btnRestart = New System.Windows.Forms.Button()
        Me.lblDTotal = New System.Windows.Forms.Label()
        Me.picHide3 = New System.Windows.Forms.PictureBox()
        Me.lblDe3 = New System.Windows.Forms.Label()
        Me.lblDe2 = New System.Windows.Forms.Label()
        Me.lblDe1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblChips = New System.Windows.Forms.Label()
        Me.lblOut = New System.Windows.Forms.Label()
        CType(Me.picHide1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHide2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHide3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblD1
        '
        Me.lblD1.AutoSize = True
        Me.lblD1.BackColor = System.Drawing.Color.White
        Me.lblD1.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD1.Location = New System.Drawing.Point(130, 273)
        Me.lblD1.Name = "lblD1"
        Me.lblD1.Size = New System.Drawing.Size(38, 48)
        Me.lblD1.TabIndex = 0
        Me.lblD1.Text = "-"
        Me.lblD1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD2
        '
        Me.lblD2.AutoSize = True
        Me.lblD2.BackColor = System.Drawing.Color.White
        Me.lblD2.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD2.Location = New System.Drawing.Point(210, 273)
        Me.lblD2.Name = "lblD2"
        Me.lblD2.Size = New System.Drawing.Size(38, 48)
        Me.lblD2.TabIndex = 1
        Me.lblD2.Text = "-"
        Me.lblD2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD3
        '
        Me.lblD3.AutoSize = True
        Me.lblD3.BackColor = System.Drawing.Color.White
        Me.lblD3.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD3.Location = New System.Drawing.Point(292, 273)
        Me.lblD3.Name = "lblD3"
        Me.lblD3.Size = New System.Drawing.Size(38, 48)
        Me.lblD3.TabIndex = 2
        Me.lblD3.Text = "-"
        Me.lblD3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD4
        '
        Me.lblD4.AutoSize = True
        Me.lblD4.BackColor = System.Drawing.Color.White
        Me.lblD4.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD4.Location = New System.Drawing.Point(372, 273)
        Me.lblD4.Name = "lblD4"
        Me.lblD4.Size = New System.Drawing.Size(38, 48)
        Me.lblD4.TabIndex = 3
        Me.lblD4.Text = "-"
        Me.lblD4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD5
        '
        Me.lblD5.AutoSize = True
        Me.lblD5.BackColor = System.Drawing.Color.White
        Me.lblD5.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD5.Location = New System.Drawing.Point(452, 273)
        Me.lblD5.Name = "lblD5"
        Me.lblD5.Size = New System.Drawing.Size(38, 48)
        Me.lblD5.TabIndex = 4
        Me.lblD5.Text = "-"
        Me.lblD5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDealer
        '
        Me.lblDealer.AutoSize = True
        Me.lblDealer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDealer.Location = New System.Drawing.Point(21, 54)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.Size = New System.Drawing.Size(131, 24)
        Me.lblDealer.TabIndex = 5
        Me.lblDealer.Text = "Dealer's hand:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser.Location = New System.Drawing.Point(21, 233)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(103, 24)
        Me.lblUser.TabIndex = 6
        Me.lblUser.Text = "Your hand:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(569, 273)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(46, 48)
        Me.lblTotal.TabIndex = 7
        Me.lblTotal.Text = "0"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTxtTotal
        '
        Me.lblTxtTotal.AutoSize = True
        Me.lblTxtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTxtTotal.Location = New System.Drawing.Point(553, 334)
        Me.lblTxtTotal.Name = "lblTxtTotal"
        Me.lblTxtTotal.Size = New System.Drawing.Size(88, 24)
        Me.lblTxtTotal.TabIndex = 8
        Me.lblTxtTotal.Text = "Your total"
        '
        'btnPlay
        '
        Me.btnPlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlay.Location = New System.Drawing.Point(267, 157)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(96, 41)
        Me.btnPlay.TabIndex = 9
        Me.btnPlay.Text = "Play"
        Me.btnPlay.UseVisualStyleBackColor = True
        '
        'picHide1
        '
        Me.picHide1.Location = New System.Drawing.Point(25, 54)
        Me.picHide1.Name = "picHide1"
        Me.picHide1.Size = New System.Drawing.Size(628, 176)
        Me.picHide1.TabIndex = 10
        Me.picHide1.TabStop = False
        '
        'btnHit
        '
        Me.btnHit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHit.Location = New System.Drawing.Point(145, 374)
        Me.btnHit.Name = "btnHit"
        Me.btnHit.Size = New System.Drawing.Size(96, 26)
        Me.btnHit.TabIndex = 11
        Me.btnHit.Text = "Hit"
        Me.btnHit.UseVisualStyleBackColor = True
        '
        'btnStand
        '
        Me.btnStand.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStand.Location = New System.Drawing.Point(256, 374)
        Me.btnStand.Name = "btnStand"
        Me.btnStand.Size = New System.Drawing.Size(96, 26)
        Me.btnStand.TabIndex = 12
        Me.btnStand.Text = "Stand"
        Me.btnStand.UseVisualStyleBackColor = True
        '
        'btnDouble
        '
        Me.btnDouble.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDouble.Location = New System.Drawing.Point(368, 374)
        Me.btnDouble.Name = "btnDouble"
        Me.btnDouble.Size = New System.Drawing.Size(96, 26)
        Me.btnDouble.TabIndex = 13
        Me.btnDouble.Text = "Double"
        Me.btnDouble.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(233, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(177, 42)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Blackjack"
        '
        'picHide2
        '
        Me.picHide2.Location = New System.Drawing.Point(25, 236)
        Me.picHide2.Name = "picHide2"
        Me.picHide2.Size = New System.Drawing.Size(640, 164)
        Me.picHide2.TabIndex = 15
        Me.picHide2.TabStop = False
        '
        'btnRestart
        '
        Me.btnRestart.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestart.Location = New System.Drawing.Point(267, 77)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(96, 41)
        Me.btnRestart.TabIndex = 16
        Me.btnRestart.Text = "Restart"
        Me.btnRestart.UseVisualStyleBackColor = True
        '
        'lblDTotal
        '
        Me.lblDTotal.AutoSize = True
        Me.lblDTotal.BackColor = System.Drawing.Color.White
        Me.lblDTotal.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDTotal.Location = New System.Drawing.Point(569, 103)
        Me.lblDTotal.Name = "lblDTotal"
        Me.lblDTotal.Size = New System.Drawing.Size(46, 48)
        Me.lblDTotal.TabIndex = 17
        Me.lblDTotal.Text = "0"
        Me.lblDTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picHide3
        '
        Me.picHide3.Location = New System.Drawing.Point(129, 362)
        Me.picHide3.Name = "picHide3"
        Me.picHide3.Size = New System.Drawing.Size(361, 47)
        Me.picHide3.TabIndex = 18
        Me.picHide3.TabStop = False
        '
        'lblDe3
        '
        Me.lblDe3.AutoSize = True
        Me.lblDe3.BackColor = System.Drawing.Color.White
        Me.lblDe3.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDe3.Location = New System.Drawing.Point(372, 121)
        Me.lblDe3.Name = "lblDe3"
        Me.lblDe3.Size = New System.Drawing.Size(38, 48)
        Me.lblDe3.TabIndex = 21
        Me.lblDe3.Text = "-"
        Me.lblDe3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDe2
        '
        Me.lblDe2.AutoSize = True
        Me.lblDe2.BackColor = System.Drawing.Color.White
        Me.lblDe2.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDe2.Location = New System.Drawing.Point(292, 121)
        Me.lblDe2.Name = "lblDe2"
        Me.lblDe2.Size = New System.Drawing.Size(38, 48)
        Me.lblDe2.TabIndex = 20
        Me.lblDe2.Text = "-"
        Me.lblDe2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDe1
        '
        Me.lblDe1.AutoSize = True
        Me.lblDe1.BackColor = System.Drawing.Color.White
        Me.lblDe1.Font = New System.Drawing.Font("Ravie", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDe1.Location = New System.Drawing.Point(210, 121)
        Me.lblDe1.Name = "lblDe1"
        Me.lblDe1.Size = New System.Drawing.Size(38, 48)
        Me.lblDe1.TabIndex = 19
        Me.lblDe1.Text = "-"
        Me.lblDe1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(537, 174)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 24)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Dealer's total"
        '
        'lblChips
        '
        Me.lblChips.AutoSize = True
        Me.lblChips.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChips.Location = New System.Drawing.Point(536, 20)
        Me.lblChips.Name = "lblChips"
        Me.lblChips.Size = New System.Drawing.Size(93, 20)
        Me.lblChips.TabIndex = 23
        Me.lblChips.Text = "Chips: 2000"
        '
        'lblOut
        '
        Me.lblOut.AutoSize = True
        Me.lblOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOut.Location = New System.Drawing.Point(210, 186)
        Me.lblOut.Name = "lblOut"
        Me.lblOut.Size = New System.Drawing.Size(235, 42)
        Me.lblOut.TabIndex = 24
        Me.lblOut.Text = "Out of Chips!"
        '
        'frmGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(653, 412)
        Me.Controls.Add(Me.lblChips)
        Me.Controls.Add(Me.picHide2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnDouble)
        Me.Controls.Add(Me.btnStand)
        Me.Controls.Add(Me.btnHit)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.lblTxtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblD5)
        Me.Controls.Add(Me.lblD4)
        Me.Controls.Add(Me.lblD3)
        Me.Controls.Add(Me.lblD2)
        Me.Controls.Add(Me.lblD1)
        Me.Controls.Add(Me.picHide1)
        Me.Controls.Add(Me.lblDealer)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.lblDTotal)
        Me.Controls.Add(Me.picHide3)
        Me.Controls.Add(Me.lblDe3)
        Me.Controls.Add(Me.lblDe2)
        Me.Controls.Add(Me.lblDe1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblOut)
        Me.Name = "frmGame"
        Me.Text = "Blackjack"
        CType(Me.picHide1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHide2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHide3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblD1 As Label
    Friend WithEvents lblD2 As Label
    Friend WithEvents lblD3 As Label
    Friend WithEvents lblD4 As Label
    Friend WithEvents lblD5 As Label
    Friend WithEvents lblDealer As Label
    Friend WithEvents lblUser As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblTxtTotal As Label
    Friend WithEvents btnPlay As Button
    Friend WithEvents picHide1 As PictureBox
    Friend WithEvents btnHit As Button
    Friend WithEvents btnStand As Button
    Friend WithEvents btnDouble As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents picHide2 As PictureBox
    Friend WithEvents btnRestart As Button
    Friend WithEvents lblDTotal As Label
    Friend WithEvents picHide3 As PictureBox
    Friend WithEvents lblDe3 As Label
    Friend WithEvents lblDe2 As Label
    Friend WithEvents lblDe1 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblChips As Label
    Friend WithEvents lblOut As Label
End Class
End Namespace
