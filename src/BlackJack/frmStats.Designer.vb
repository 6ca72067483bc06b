Namespace BlackJack
Partial Class frmStats
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lblStats As System.Windows.Forms.Label
	Friend WithEvents picbox As System.Windows.Forms.PictureBox
    Friend WithEvents lblWins As System.Windows.Forms.Label
    Friend WithEvents lblLoss As System.Windows.Forms.Label
    Friend WithEvents lblGames As System.Windows.Forms.Label
    Friend WithEvents lblTie As System.Windows.Forms.Label
    Friend WithEvents lblRatio As System.Windows.Forms.Label
    Friend WithEvents lblMaxCash As System.Windows.Forms.Label
    Friend WithEvents txtWins As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxCash As System.Windows.Forms.TextBox
    Friend WithEvents txtRatio As System.Windows.Forms.TextBox
    Friend WithEvents txtGames As System.Windows.Forms.TextBox
    Friend WithEvents txtTie As System.Windows.Forms.TextBox
    Friend WithEvents lblBlackJacks As System.Windows.Forms.Label
    Friend WithEvents txtBlackJacks As System.Windows.Forms.TextBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtPlayed As System.Windows.Forms.TextBox
    Friend WithEvents lblPlayed As System.Windows.Forms.Label
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents txtScore As System.Windows.Forms.TextBox
    Friend WithEvents lblScore As System.Windows.Forms.Label
    Friend WithEvents txtLoss As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStats))
        Me.lblStats = New System.Windows.Forms.Label
        Me.picbox = New System.Windows.Forms.PictureBox
        Me.lblWins = New System.Windows.Forms.Label
        Me.lblLoss = New System.Windows.Forms.Label
        Me.lblGames = New System.Windows.Forms.Label
        Me.lblTie = New System.Windows.Forms.Label
        Me.lblRatio = New System.Windows.Forms.Label
        Me.lblMaxCash = New System.Windows.Forms.Label
        Me.txtWins = New System.Windows.Forms.TextBox
        Me.txtMaxCash = New System.Windows.Forms.TextBox
        Me.txtRatio = New System.Windows.Forms.TextBox
        Me.txtGames = New System.Windows.Forms.TextBox
        Me.txtTie = New System.Windows.Forms.TextBox
        Me.txtLoss = New System.Windows.Forms.TextBox
        Me.lblBlackJacks = New System.Windows.Forms.Label
        Me.txtBlackJacks = New System.Windows.Forms.TextBox
        Me.btnBack = New System.Windows.Forms.Button
        Me.txtPlayed = New System.Windows.Forms.TextBox
        Me.lblPlayed = New System.Windows.Forms.Label
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.txtScore = New System.Windows.Forms.TextBox
        Me.lblScore = New System.Windows.Forms.Label
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStats
        '
        Me.lblStats.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStats.ForeColor = System.Drawing.Color.Gold
        Me.lblStats.Location = New System.Drawing.Point(0, 0)
        Me.lblStats.Name = "lblStats"
        Me.lblStats.Size = New System.Drawing.Size(100, 23)
        Me.lblStats.TabIndex = 0
        Me.lblStats.Text = "Statistics"
        '
        'picbox
        '
        Me.picbox.Image = CType(resources.GetObject("picbox.Image"), System.Drawing.Image)
        Me.picbox.Location = New System.Drawing.Point(493, 272)
        Me.picbox.Name = "picbox"
        Me.picbox.Size = New System.Drawing.Size(144, 184)
        Me.picbox.TabIndex = 1
        Me.picbox.TabStop = False
        '
        'lblWins
        '
        Me.lblWins.ForeColor = System.Drawing.Color.White
        Me.lblWins.Location = New System.Drawing.Point(24, 64)
        Me.lblWins.Name = "lblWins"
        Me.lblWins.Size = New System.Drawing.Size(120, 23)
        Me.lblWins.TabIndex = 2
        Me.lblWins.Text = "Wins:"
        '
        'lblLoss
        '
        Me.lblLoss.ForeColor = System.Drawing.Color.White
        Me.lblLoss.Location = New System.Drawing.Point(24, 88)
        Me.lblLoss.Name = "lblLoss"
        Me.lblLoss.Size = New System.Drawing.Size(120, 23)
        Me.lblLoss.TabIndex = 3
        Me.lblLoss.Text = "Losses:"
        '
        'lblGames
        '
        Me.lblGames.ForeColor = System.Drawing.Color.White
        Me.lblGames.Location = New System.Drawing.Point(24, 136)
        Me.lblGames.Name = "lblGames"
        Me.lblGames.Size = New System.Drawing.Size(120, 23)
        Me.lblGames.TabIndex = 4
        Me.lblGames.Text = "Games Played:"
        '
        'lblTie
        '
        Me.lblTie.ForeColor = System.Drawing.Color.White
        Me.lblTie.Location = New System.Drawing.Point(24, 112)
        Me.lblTie.Name = "lblTie"
        Me.lblTie.Size = New System.Drawing.Size(120, 23)
        Me.lblTie.TabIndex = 5
        Me.lblTie.Text = "Draw Games:"
        '
        'lblRatio
        '
        Me.lblRatio.ForeColor = System.Drawing.Color.White
        Me.lblRatio.Location = New System.Drawing.Point(24, 160)
        Me.lblRatio.Name = "lblRatio"
        Me.lblRatio.Size = New System.Drawing.Size(120, 23)
        Me.lblRatio.TabIndex = 6
        Me.lblRatio.Text = "Win/Loss Ratio"
        '
        'lblMaxCash
        '
        Me.lblMaxCash.ForeColor = System.Drawing.Color.White
        Me.lblMaxCash.Location = New System.Drawing.Point(24, 184)
        Me.lblMaxCash.Name = "lblMaxCash"
        Me.lblMaxCash.Size = New System.Drawing.Size(120, 23)
        Me.lblMaxCash.TabIndex = 7
        Me.lblMaxCash.Text = "Highest Cash Amonut:"
        '
        'txtWins
        '
        Me.txtWins.BackColor = System.Drawing.Color.Black
        Me.txtWins.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWins.ForeColor = System.Drawing.Color.White
        Me.txtWins.Location = New System.Drawing.Point(152, 64)
        Me.txtWins.Name = "txtWins"
        Me.txtWins.ReadOnly = True
        Me.txtWins.Size = New System.Drawing.Size(100, 13)
        Me.txtWins.TabIndex = 8
        '
        'txtMaxCash
        '
        Me.txtMaxCash.BackColor = System.Drawing.Color.Black
        Me.txtMaxCash.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMaxCash.ForeColor = System.Drawing.Color.White
        Me.txtMaxCash.Location = New System.Drawing.Point(142, 184)
        Me.txtMaxCash.Name = "txtMaxCash"
        Me.txtMaxCash.ReadOnly = True
        Me.txtMaxCash.Size = New System.Drawing.Size(100, 13)
        Me.txtMaxCash.TabIndex = 9
        '
        'txtRatio
        '
        Me.txtRatio.BackColor = System.Drawing.Color.Black
        Me.txtRatio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRatio.ForeColor = System.Drawing.Color.White
        Me.txtRatio.Location = New System.Drawing.Point(152, 160)
        Me.txtRatio.MaxLength = 4
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.ReadOnly = True
        Me.txtRatio.Size = New System.Drawing.Size(39, 13)
        Me.txtRatio.TabIndex = 10
        '
        'txtGames
        '
        Me.txtGames.BackColor = System.Drawing.Color.Black
        Me.txtGames.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGames.ForeColor = System.Drawing.Color.White
        Me.txtGames.Location = New System.Drawing.Point(152, 136)
        Me.txtGames.Name = "txtGames"
        Me.txtGames.ReadOnly = True
        Me.txtGames.Size = New System.Drawing.Size(100, 13)
        Me.txtGames.TabIndex = 11
        '
        'txtTie
        '
        Me.txtTie.BackColor = System.Drawing.Color.Black
        Me.txtTie.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTie.ForeColor = System.Drawing.Color.White
        Me.txtTie.Location = New System.Drawing.Point(152, 112)
        Me.txtTie.Name = "txtTie"
        Me.txtTie.ReadOnly = True
        Me.txtTie.Size = New System.Drawing.Size(100, 13)
        Me.txtTie.TabIndex = 13
        '
        'txtLoss
        '
        Me.txtLoss.BackColor = System.Drawing.Color.Black
        Me.txtLoss.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLoss.ForeColor = System.Drawing.Color.White
        Me.txtLoss.Location = New System.Drawing.Point(152, 88)
        Me.txtLoss.Name = "txtLoss"
        Me.txtLoss.ReadOnly = True
        Me.txtLoss.Size = New System.Drawing.Size(100, 13)
        Me.txtLoss.TabIndex = 14
        '
        'lblBlackJacks
        '
        Me.lblBlackJacks.ForeColor = System.Drawing.Color.White
        Me.lblBlackJacks.Location = New System.Drawing.Point(24, 207)
        Me.lblBlackJacks.Name = "lblBlackJacks"
        Me.lblBlackJacks.Size = New System.Drawing.Size(120, 23)
        Me.lblBlackJacks.TabIndex = 15
        Me.lblBlackJacks.Text = "Blackjacks:"
        '
        'txtBlackJacks
        '
        Me.txtBlackJacks.BackColor = System.Drawing.Color.Black
        Me.txtBlackJacks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBlackJacks.ForeColor = System.Drawing.Color.White
        Me.txtBlackJacks.Location = New System.Drawing.Point(152, 207)
        Me.txtBlackJacks.Name = "txtBlackJacks"
        Me.txtBlackJacks.ReadOnly = True
        Me.txtBlackJacks.Size = New System.Drawing.Size(100, 13)
        Me.txtBlackJacks.TabIndex = 16
        '
        'btnBack
        '
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.Gold
        Me.btnBack.Location = New System.Drawing.Point(27, 396)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(190, 34)
        Me.btnBack.TabIndex = 17
        Me.btnBack.Text = "Back to Game"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'txtPlayed
        '
        Me.txtPlayed.BackColor = System.Drawing.Color.Black
        Me.txtPlayed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPlayed.ForeColor = System.Drawing.Color.White
        Me.txtPlayed.Location = New System.Drawing.Point(152, 230)
        Me.txtPlayed.Name = "txtPlayed"
        Me.txtPlayed.ReadOnly = True
        Me.txtPlayed.Size = New System.Drawing.Size(100, 13)
        Me.txtPlayed.TabIndex = 19
        '
        'lblPlayed
        '
        Me.lblPlayed.ForeColor = System.Drawing.Color.White
        Me.lblPlayed.Location = New System.Drawing.Point(24, 230)
        Me.lblPlayed.Name = "lblPlayed"
        Me.lblPlayed.Size = New System.Drawing.Size(120, 23)
        Me.lblPlayed.TabIndex = 18
        Me.lblPlayed.Text = "Time Played:"
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Interval = 1000
        '
        'txtScore
        '
        Me.txtScore.BackColor = System.Drawing.Color.Black
        Me.txtScore.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtScore.ForeColor = System.Drawing.Color.White
        Me.txtScore.Location = New System.Drawing.Point(152, 253)
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.Size = New System.Drawing.Size(100, 13)
        Me.txtScore.TabIndex = 21
        '
        'lblScore
        '
        Me.lblScore.ForeColor = System.Drawing.Color.White
        Me.lblScore.Location = New System.Drawing.Point(24, 253)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.Size = New System.Drawing.Size(120, 23)
        Me.lblScore.TabIndex = 20
        Me.lblScore.Text = "Score:"
        '
        'frmStats
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(634, 453)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtScore)
        Me.Controls.Add(Me.lblScore)
        Me.Controls.Add(Me.txtPlayed)
        Me.Controls.Add(Me.lblPlayed)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.txtBlackJacks)
        Me.Controls.Add(Me.lblBlackJacks)
        Me.Controls.Add(Me.txtLoss)
        Me.Controls.Add(Me.txtTie)
        Me.Controls.Add(Me.txtGames)
        Me.Controls.Add(Me.txtRatio)
        Me.Controls.Add(Me.txtMaxCash)
        Me.Controls.Add(Me.txtWins)
        Me.Controls.Add(Me.lblMaxCash)
        Me.Controls.Add(Me.lblRatio)
        Me.Controls.Add(Me.lblTie)
        Me.Controls.Add(Me.lblGames)
        Me.Controls.Add(Me.lblLoss)
        Me.Controls.Add(Me.lblWins)
        Me.Controls.Add(Me.picbox)
        Me.Controls.Add(Me.lblStats)
        Me.MaximumSize = New System.Drawing.Size(642, 480)
        Me.Name = "frmStats"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statistics"
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
End Namespace
