Namespace Blackjack
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPlayerTotal As System.Windows.Forms.Label
    Friend WithEvents lblPlayerCard2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPlayerCard1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Player As System.Windows.Forms.GroupBox
    Friend WithEvents lblComputerCard1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdHit As System.Windows.Forms.Button
    Friend WithEvents cmdStand As System.Windows.Forms.Button
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents lblComputerCard2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblComputerTotal As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Player = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPlayerCard1 = New System.Windows.Forms.Label
        Me.cmdStand = New System.Windows.Forms.Button
        Me.cmdHit = New System.Windows.Forms.Button
        Me.lblPlayerCard2 = New System.Windows.Forms.Label
        Me.lblPlayerTotal = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblComputerCard1 = New System.Windows.Forms.Label
        Me.lblComputerCard2 = New System.Windows.Forms.Label
        Me.lblComputerTotal = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Player.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Player
        '
        Me.Player.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.lblPlayerCard1, Me.cmdStand, Me.cmdHit, Me.lblPlayerCard2, Me.lblPlayerTotal, Me.Label5})
        Me.Player.Location = New System.Drawing.Point(8, 112)
        Me.Player.Name = "Player"
        Me.Player.Size = New System.Drawing.Size(280, 152)
        Me.Player.TabIndex = 0
        Me.Player.TabStop = False
        Me.Player.Text = "Player"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(80, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "+"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlayerCard1
        '
        Me.lblPlayerCard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayerCard1.Location = New System.Drawing.Point(24, 40)
        Me.lblPlayerCard1.Name = "lblPlayerCard1"
        Me.lblPlayerCard1.Size = New System.Drawing.Size(56, 48)
        Me.lblPlayerCard1.TabIndex = 2
        Me.lblPlayerCard1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdStand
        '
        Me.cmdStand.Enabled = False
        Me.cmdStand.Location = New System.Drawing.Point(160, 120)
        Me.cmdStand.Name = "cmdStand"
        Me.cmdStand.Size = New System.Drawing.Size(88, 24)
        Me.cmdStand.TabIndex = 1
        Me.cmdStand.Text = "Stand"
        '
        'cmdHit
        '
        Me.cmdHit.Enabled = False
        Me.cmdHit.Location = New System.Drawing.Point(32, 120)
        Me.cmdHit.Name = "cmdHit"
        Me.cmdHit.Size = New System.Drawing.Size(80, 24)
        Me.cmdHit.TabIndex = 0
        Me.cmdHit.Text = "Hit"
        '
        'lblPlayerCard2
        '
        Me.lblPlayerCard2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayerCard2.Location = New System.Drawing.Point(112, 40)
        Me.lblPlayerCard2.Name = "lblPlayerCard2"
        Me.lblPlayerCard2.Size = New System.Drawing.Size(56, 48)
        Me.lblPlayerCard2.TabIndex = 2
        Me.lblPlayerCard2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlayerTotal
        '
        Me.lblPlayerTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayerTotal.Location = New System.Drawing.Point(200, 40)
        Me.lblPlayerTotal.Name = "lblPlayerTotal"
        Me.lblPlayerTotal.Size = New System.Drawing.Size(56, 48)
        Me.lblPlayerTotal.TabIndex = 2
        Me.lblPlayerTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(168, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 32)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "="
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.lblComputerCard1, Me.lblComputerCard2, Me.lblComputerTotal, Me.Label7})
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 88)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Computer"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem3, Me.MenuItem4})
        Me.MenuItem1.Text = "File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "New"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "Exit"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(80, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 32)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "+"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComputerCard1
        '
        Me.lblComputerCard1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerCard1.Location = New System.Drawing.Point(24, 20)
        Me.lblComputerCard1.Name = "lblComputerCard1"
        Me.lblComputerCard1.Size = New System.Drawing.Size(56, 48)
        Me.lblComputerCard1.TabIndex = 6
        Me.lblComputerCard1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComputerCard2
        '
        Me.lblComputerCard2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerCard2.Location = New System.Drawing.Point(112, 20)
        Me.lblComputerCard2.Name = "lblComputerCard2"
        Me.lblComputerCard2.Size = New System.Drawing.Size(56, 48)
        Me.lblComputerCard2.TabIndex = 4
        Me.lblComputerCard2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComputerTotal
        '
        Me.lblComputerTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerTotal.Location = New System.Drawing.Point(200, 20)
        Me.lblComputerTotal.Name = "lblComputerTotal"
        Me.lblComputerTotal.Size = New System.Drawing.Size(56, 48)
        Me.lblComputerTotal.TabIndex = 5
        Me.lblComputerTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(168, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 32)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "="
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2, Me.Player})
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "BlackJack"
        Me.Player.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
