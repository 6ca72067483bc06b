Namespace BlackJack
Partial Class form1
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

    Friend WithEvents tmrSeconds As System.Windows.Forms.Timer
    Friend WithEvents lblBlackjack As System.Windows.Forms.Label
    Friend WithEvents btnHit As System.Windows.Forms.Button
    Friend WithEvents btnStand As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lstDraw As System.Windows.Forms.ListBox
    Friend WithEvents picAce As System.Windows.Forms.PictureBox
    Friend WithEvents Pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents pic5 As System.Windows.Forms.PictureBox
    Friend WithEvents pic6 As System.Windows.Forms.PictureBox
    Friend WithEvents pic7 As System.Windows.Forms.PictureBox
    Friend WithEvents pic8 As System.Windows.Forms.PictureBox
    Friend WithEvents pic9 As System.Windows.Forms.PictureBox
    Friend WithEvents pic10 As System.Windows.Forms.PictureBox
    Friend WithEvents picJack As System.Windows.Forms.PictureBox
    Friend WithEvents PicQueen As System.Windows.Forms.PictureBox
    Friend WithEvents PicKing As System.Windows.Forms.PictureBox
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents lblDealer As System.Windows.Forms.Label
    Friend WithEvents lblHand As System.Windows.Forms.Label
    Friend WithEvents txtHand As System.Windows.Forms.TextBox
    Friend WithEvents txtLoseCount As System.Windows.Forms.TextBox
    Friend WithEvents txtWinCount As System.Windows.Forms.TextBox
    Friend WithEvents lblLose As System.Windows.Forms.Label
    Friend WithEvents lblWin As System.Windows.Forms.Label
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMatch5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMatch10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMatchInfinite As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMatchPoints As System.Windows.Forms.MenuItem
    Friend WithEvents txtDollars As System.Windows.Forms.TextBox
    Friend WithEvents lblDollarSign As System.Windows.Forms.Label
    Friend WithEvents txtMode As System.Windows.Forms.TextBox
    Friend WithEvents mnuStarting1000 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStarting500 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStarting100 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartingAmount As System.Windows.Forms.MenuItem
    Friend WithEvents lblBankrupt As System.Windows.Forms.Label
    Friend WithEvents lblWinner As System.Windows.Forms.Label
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents lblLoser As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents mnuAwards As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAwards1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAwards2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAwards3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAwards4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAwards5 As System.Windows.Forms.MenuItem
    Friend WithEvents lblGames As System.Windows.Forms.Label
    Friend WithEvents txtGames As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(form1))
        Me.lblBlackjack = New System.Windows.Forms.Label
        Me.btnHit = New System.Windows.Forms.Button
        Me.btnStand = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.lstDraw = New System.Windows.Forms.ListBox
        Me.picAce = New System.Windows.Forms.PictureBox
        Me.Pic2 = New System.Windows.Forms.PictureBox
        Me.pic3 = New System.Windows.Forms.PictureBox
        Me.pic4 = New System.Windows.Forms.PictureBox
        Me.pic5 = New System.Windows.Forms.PictureBox
        Me.pic6 = New System.Windows.Forms.PictureBox
        Me.pic7 = New System.Windows.Forms.PictureBox
        Me.pic8 = New System.Windows.Forms.PictureBox
        Me.pic9 = New System.Windows.Forms.PictureBox
        Me.pic10 = New System.Windows.Forms.PictureBox
        Me.picJack = New System.Windows.Forms.PictureBox
        Me.PicQueen = New System.Windows.Forms.PictureBox
        Me.PicKing = New System.Windows.Forms.PictureBox
        Me.txtDealer = New System.Windows.Forms.TextBox
        Me.lblDealer = New System.Windows.Forms.Label
        Me.lblHand = New System.Windows.Forms.Label
        Me.txtHand = New System.Windows.Forms.TextBox
        Me.txtLoseCount = New System.Windows.Forms.TextBox
        Me.txtWinCount = New System.Windows.Forms.TextBox
        Me.lblLose = New System.Windows.Forms.Label
        Me.lblWin = New System.Windows.Forms.Label
        Me.picTitle = New System.Windows.Forms.PictureBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.mnuMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.MnuFileNew = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuMatch = New System.Windows.Forms.MenuItem
        Me.mnuMatch5 = New System.Windows.Forms.MenuItem
        Me.mnuMatch10 = New System.Windows.Forms.MenuItem
        Me.mnuMatchInfinite = New System.Windows.Forms.MenuItem
        Me.mnuMatchPoints = New System.Windows.Forms.MenuItem
        Me.mnuStartingAmount = New System.Windows.Forms.MenuItem
        Me.mnuStarting1000 = New System.Windows.Forms.MenuItem
        Me.mnuStarting500 = New System.Windows.Forms.MenuItem
        Me.mnuStarting100 = New System.Windows.Forms.MenuItem
        Me.mnuAwards = New System.Windows.Forms.MenuItem
        Me.mnuAwards1 = New System.Windows.Forms.MenuItem
        Me.mnuAwards2 = New System.Windows.Forms.MenuItem
        Me.mnuAwards3 = New System.Windows.Forms.MenuItem
        Me.mnuAwards4 = New System.Windows.Forms.MenuItem
        Me.mnuAwards5 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.txtDollars = New System.Windows.Forms.TextBox
        Me.lblDollarSign = New System.Windows.Forms.Label
        Me.txtMode = New System.Windows.Forms.TextBox
        Me.lblBankrupt = New System.Windows.Forms.Label
        Me.lblWinner = New System.Windows.Forms.Label
        Me.lblLoser = New System.Windows.Forms.Label
        Me.btnNew = New System.Windows.Forms.Button
        Me.lblGames = New System.Windows.Forms.Label
        Me.txtGames = New System.Windows.Forms.TextBox
        Me.tmrSeconds = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picAce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picJack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicQueen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicKing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBlackjack
        '
        Me.lblBlackjack.BackColor = System.Drawing.Color.Transparent
        Me.lblBlackjack.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlackjack.ForeColor = System.Drawing.Color.Gold
        Me.lblBlackjack.Location = New System.Drawing.Point(8, 8)
        Me.lblBlackjack.Name = "lblBlackjack"
        Me.lblBlackjack.Size = New System.Drawing.Size(120, 64)
        Me.lblBlackjack.TabIndex = 0
        Me.lblBlackjack.Text = "Blackjack"
        '
        'btnHit
        '
        Me.btnHit.BackColor = System.Drawing.Color.Maroon
        Me.btnHit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHit.ForeColor = System.Drawing.Color.Gold
        Me.btnHit.Location = New System.Drawing.Point(40, 200)
        Me.btnHit.Name = "btnHit"
        Me.btnHit.Size = New System.Drawing.Size(88, 40)
        Me.btnHit.TabIndex = 1
        Me.btnHit.Text = "HIT!"
        Me.btnHit.UseVisualStyleBackColor = False
        '
        'btnStand
        '
        Me.btnStand.BackColor = System.Drawing.Color.Maroon
        Me.btnStand.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStand.ForeColor = System.Drawing.Color.Gold
        Me.btnStand.Location = New System.Drawing.Point(40, 256)
        Me.btnStand.Name = "btnStand"
        Me.btnStand.Size = New System.Drawing.Size(88, 40)
        Me.btnStand.TabIndex = 2
        Me.btnStand.Text = "Stand"
        Me.btnStand.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Maroon
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Gold
        Me.btnClear.Location = New System.Drawing.Point(40, 312)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(88, 40)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Again?"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'lstDraw
        '
        Me.lstDraw.BackColor = System.Drawing.Color.Firebrick
        Me.lstDraw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDraw.ForeColor = System.Drawing.Color.Gold
        Me.lstDraw.Location = New System.Drawing.Point(248, 176)
        Me.lstDraw.Name = "lstDraw"
        Me.lstDraw.Size = New System.Drawing.Size(200, 199)
        Me.lstDraw.TabIndex = 6
        Me.lstDraw.TabStop = False
        '
        'picAce
        '
        Me.picAce.Image = CType(resources.GetObject("picAce.Image"), System.Drawing.Image)
        Me.picAce.Location = New System.Drawing.Point(536, 176)
        Me.picAce.Name = "picAce"
        Me.picAce.Size = New System.Drawing.Size(56, 80)
        Me.picAce.TabIndex = 7
        Me.picAce.TabStop = False
        Me.picAce.Visible = False
        '
        'Pic2
        '
        Me.Pic2.Image = CType(resources.GetObject("Pic2.Image"), System.Drawing.Image)
        Me.Pic2.Location = New System.Drawing.Point(536, 176)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(56, 80)
        Me.Pic2.TabIndex = 8
        Me.Pic2.TabStop = False
        Me.Pic2.Visible = False
        '
        'pic3
        '
        Me.pic3.Image = CType(resources.GetObject("pic3.Image"), System.Drawing.Image)
        Me.pic3.Location = New System.Drawing.Point(536, 176)
        Me.pic3.Name = "pic3"
        Me.pic3.Size = New System.Drawing.Size(56, 80)
        Me.pic3.TabIndex = 9
        Me.pic3.TabStop = False
        Me.pic3.Visible = False
        '
        'pic4
        '
        Me.pic4.Image = CType(resources.GetObject("pic4.Image"), System.Drawing.Image)
        Me.pic4.Location = New System.Drawing.Point(536, 176)
        Me.pic4.Name = "pic4"
        Me.pic4.Size = New System.Drawing.Size(56, 80)
        Me.pic4.TabIndex = 10
        Me.pic4.TabStop = False
        Me.pic4.Visible = False
        '
        'pic5
        '
        Me.pic5.Image = CType(resources.GetObject("pic5.Image"), System.Drawing.Image)
        Me.pic5.Location = New System.Drawing.Point(536, 176)
        Me.pic5.Name = "pic5"
        Me.pic5.Size = New System.Drawing.Size(56, 80)
        Me.pic5.TabIndex = 11
        Me.pic5.TabStop = False
        Me.pic5.Visible = False
        '
        'pic6
        '
        Me.pic6.Image = CType(resources.GetObject("pic6.Image"), System.Drawing.Image)
        Me.pic6.Location = New System.Drawing.Point(536, 176)
        Me.pic6.Name = "pic6"
        Me.pic6.Size = New System.Drawing.Size(56, 80)
        Me.pic6.TabIndex = 12
        Me.pic6.TabStop = False
        Me.pic6.Visible = False
        '
        'pic7
        '
        Me.pic7.Image = CType(resources.GetObject("pic7.Image"), System.Drawing.Image)
        Me.pic7.Location = New System.Drawing.Point(536, 176)
        Me.pic7.Name = "pic7"
        Me.pic7.Size = New System.Drawing.Size(56, 80)
        Me.pic7.TabIndex = 13
        Me.pic7.TabStop = False
        Me.pic7.Visible = False
        '
        'pic8
        '
        Me.pic8.Image = CType(resources.GetObject("pic8.Image"), System.Drawing.Image)
        Me.pic8.Location = New System.Drawing.Point(536, 176)
        Me.pic8.Name = "pic8"
        Me.pic8.Size = New System.Drawing.Size(56, 80)
        Me.pic8.TabIndex = 14
        Me.pic8.TabStop = False
        Me.pic8.Visible = False
        '
        'pic9
        '
        Me.pic9.Image = CType(resources.GetObject("pic9.Image"), System.Drawing.Image)
        Me.pic9.Location = New System.Drawing.Point(536, 176)
        Me.pic9.Name = "pic9"
        Me.pic9.Size = New System.Drawing.Size(56, 80)
        Me.pic9.TabIndex = 15
        Me.pic9.TabStop = False
        Me.pic9.Visible = False
        '
        'pic10
        '
        Me.pic10.Image = CType(resources.GetObject("pic10.Image"), System.Drawing.Image)
        Me.pic10.Location = New System.Drawing.Point(536, 176)
        Me.pic10.Name = "pic10"
        Me.pic10.Size = New System.Drawing.Size(56, 80)
        Me.pic10.TabIndex = 16
        Me.pic10.TabStop = False
        Me.pic10.Visible = False
        '
        'picJack
        '
        Me.picJack.Image = CType(resources.GetObject("picJack.Image"), System.Drawing.Image)
        Me.picJack.Location = New System.Drawing.Point(536, 176)
        Me.picJack.Name = "picJack"
        Me.picJack.Size = New System.Drawing.Size(56, 80)
        Me.picJack.TabIndex = 17
        Me.picJack.TabStop = False
        Me.picJack.Visible = False
        '
        'PicQueen
        '
        Me.PicQueen.Image = CType(resources.GetObject("PicQueen.Image"), System.Drawing.Image)
        Me.PicQueen.Location = New System.Drawing.Point(536, 176)
        Me.PicQueen.Name = "PicQueen"
        Me.PicQueen.Size = New System.Drawing.Size(56, 80)
        Me.PicQueen.TabIndex = 18
        Me.PicQueen.TabStop = False
        Me.PicQueen.Visible = False
        '
        'PicKing
        '
        Me.PicKing.Image = CType(resources.GetObject("PicKing.Image"), System.Drawing.Image)
        Me.PicKing.Location = New System.Drawing.Point(536, 176)
        Me.PicKing.Name = "PicKing"
        Me.PicKing.Size = New System.Drawing.Size(56, 80)
        Me.PicKing.TabIndex = 19
        Me.PicKing.TabStop = False
        Me.PicKing.Visible = False
        '
        'txtDealer
        '
        Me.txtDealer.BackColor = System.Drawing.Color.Firebrick
        Me.txtDealer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealer.ForeColor = System.Drawing.Color.Gold
        Me.txtDealer.Location = New System.Drawing.Point(520, 368)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(100, 26)
        Me.txtDealer.TabIndex = 20
        Me.txtDealer.TabStop = False
        Me.txtDealer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDealer
        '
        Me.lblDealer.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDealer.Location = New System.Drawing.Point(520, 344)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.Size = New System.Drawing.Size(100, 23)
        Me.lblDealer.TabIndex = 21
        Me.lblDealer.Text = "Dealers Hand"
        '
        'lblHand
        '
        Me.lblHand.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblHand.Location = New System.Drawing.Point(520, 272)
        Me.lblHand.Name = "lblHand"
        Me.lblHand.Size = New System.Drawing.Size(100, 23)
        Me.lblHand.TabIndex = 22
        Me.lblHand.Text = "Your Hand"
        '
        'txtHand
        '
        Me.txtHand.BackColor = System.Drawing.Color.Firebrick
        Me.txtHand.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHand.ForeColor = System.Drawing.Color.Gold
        Me.txtHand.Location = New System.Drawing.Point(520, 296)
        Me.txtHand.Name = "txtHand"
        Me.txtHand.Size = New System.Drawing.Size(100, 26)
        Me.txtHand.TabIndex = 23
        Me.txtHand.TabStop = False
        Me.txtHand.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoseCount
        '
        Me.txtLoseCount.BackColor = System.Drawing.Color.Black
        Me.txtLoseCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLoseCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoseCount.ForeColor = System.Drawing.Color.Gold
        Me.txtLoseCount.Location = New System.Drawing.Point(168, 360)
        Me.txtLoseCount.Name = "txtLoseCount"
        Me.txtLoseCount.Size = New System.Drawing.Size(48, 16)
        Me.txtLoseCount.TabIndex = 24
        Me.txtLoseCount.TabStop = False
        Me.txtLoseCount.Text = "0"
        Me.txtLoseCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWinCount
        '
        Me.txtWinCount.BackColor = System.Drawing.Color.Black
        Me.txtWinCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWinCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWinCount.ForeColor = System.Drawing.Color.Gold
        Me.txtWinCount.Location = New System.Drawing.Point(168, 296)
        Me.txtWinCount.Name = "txtWinCount"
        Me.txtWinCount.Size = New System.Drawing.Size(48, 16)
        Me.txtWinCount.TabIndex = 25
        Me.txtWinCount.TabStop = False
        Me.txtWinCount.Text = "0"
        Me.txtWinCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLose
        '
        Me.lblLose.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblLose.Location = New System.Drawing.Point(168, 336)
        Me.lblLose.Name = "lblLose"
        Me.lblLose.Size = New System.Drawing.Size(48, 23)
        Me.lblLose.TabIndex = 26
        Me.lblLose.Text = "Losses"
        Me.lblLose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWin
        '
        Me.lblWin.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblWin.Location = New System.Drawing.Point(168, 272)
        Me.lblWin.Name = "lblWin"
        Me.lblWin.Size = New System.Drawing.Size(48, 23)
        Me.lblWin.TabIndex = 27
        Me.lblWin.Text = "Wins"
        Me.lblWin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picTitle
        '
        Me.picTitle.BackColor = System.Drawing.Color.DarkGreen
        Me.picTitle.Image = CType(resources.GetObject("picTitle.Image"), System.Drawing.Image)
        Me.picTitle.Location = New System.Drawing.Point(360, 16)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(264, 112)
        Me.picTitle.TabIndex = 1
        Me.picTitle.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.ForeColor = System.Drawing.Color.Gold
        Me.lblVersion.Location = New System.Drawing.Point(0, 416)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(24, 23)
        Me.lblVersion.TabIndex = 28
        Me.lblVersion.Text = "1.1"
        '
        'mnuMenu
        '
        Me.mnuMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuOptions, Me.mnuAwards, Me.MenuItem1, Me.mnuAbout})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuFileNew})
        Me.mnuFile.Text = "File"
        '
        'MnuFileNew
        '
        Me.MnuFileNew.Index = 0
        Me.MnuFileNew.Text = "New"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 1
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMatch, Me.mnuStartingAmount})
        Me.mnuOptions.Text = "Options"
        '
        'mnuMatch
        '
        Me.mnuMatch.Index = 0
        Me.mnuMatch.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMatch5, Me.mnuMatch10, Me.mnuMatchInfinite, Me.mnuMatchPoints})
        Me.mnuMatch.Text = "Game Type"
        '
        'mnuMatch5
        '
        Me.mnuMatch5.Index = 0
        Me.mnuMatch5.Text = "First to 5"
        '
        'mnuMatch10
        '
        Me.mnuMatch10.Index = 1
        Me.mnuMatch10.Text = "First to 10"
        '
        'mnuMatchInfinite
        '
        Me.mnuMatchInfinite.Index = 2
        Me.mnuMatchInfinite.Text = "Free Play"
        '
        'mnuMatchPoints
        '
        Me.mnuMatchPoints.Index = 3
        Me.mnuMatchPoints.Text = "Points Mode"
        '
        'mnuStartingAmount
        '
        Me.mnuStartingAmount.Index = 1
        Me.mnuStartingAmount.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuStarting1000, Me.mnuStarting500, Me.mnuStarting100})
        Me.mnuStartingAmount.Text = "Starting Amount (Points Mode)"
        '
        'mnuStarting1000
        '
        Me.mnuStarting1000.Index = 0
        Me.mnuStarting1000.Text = "$1000"
        '
        'mnuStarting500
        '
        Me.mnuStarting500.Index = 1
        Me.mnuStarting500.Text = "$500"
        '
        'mnuStarting100
        '
        Me.mnuStarting100.Index = 2
        Me.mnuStarting100.Text = "$100"
        '
        'mnuAwards
        '
        Me.mnuAwards.Index = 2
        Me.mnuAwards.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAwards1, Me.mnuAwards2, Me.mnuAwards3, Me.mnuAwards4, Me.mnuAwards5})
        Me.mnuAwards.Text = "Awards"
        '
        'mnuAwards1
        '
        Me.mnuAwards1.Index = 0
        Me.mnuAwards1.Text = "Endurance (50 Wins)"
        '
        'mnuAwards2
        '
        Me.mnuAwards2.Index = 1
        Me.mnuAwards2.Text = "Endurance (100 Games)"
        '
        'mnuAwards3
        '
        Me.mnuAwards3.Index = 2
        Me.mnuAwards3.Text = "Bank ($10000+)"
        '
        'mnuAwards4
        '
        Me.mnuAwards4.Index = 3
        Me.mnuAwards4.Text = "Luck (4:1 Win:Loss Ratio)"
        '
        'mnuAwards5
        '
        Me.mnuAwards5.Index = 4
        Me.mnuAwards5.Text = "BlackJack Master (All Awards)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "Statistics"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 4
        Me.mnuAbout.Text = "About"
        '
        'txtDollars
        '
        Me.txtDollars.BackColor = System.Drawing.Color.Black
        Me.txtDollars.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDollars.ForeColor = System.Drawing.Color.Gold
        Me.txtDollars.Location = New System.Drawing.Point(328, 392)
        Me.txtDollars.Name = "txtDollars"
        Me.txtDollars.Size = New System.Drawing.Size(100, 13)
        Me.txtDollars.TabIndex = 29
        '
        'lblDollarSign
        '
        Me.lblDollarSign.BackColor = System.Drawing.Color.Transparent
        Me.lblDollarSign.ForeColor = System.Drawing.Color.Gold
        Me.lblDollarSign.Location = New System.Drawing.Point(312, 392)
        Me.lblDollarSign.Name = "lblDollarSign"
        Me.lblDollarSign.Size = New System.Drawing.Size(16, 13)
        Me.lblDollarSign.TabIndex = 30
        Me.lblDollarSign.Text = "$"
        Me.lblDollarSign.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMode
        '
        Me.txtMode.BackColor = System.Drawing.Color.Black
        Me.txtMode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMode.ForeColor = System.Drawing.Color.Gold
        Me.txtMode.Location = New System.Drawing.Point(0, 8)
        Me.txtMode.Name = "txtMode"
        Me.txtMode.Size = New System.Drawing.Size(632, 13)
        Me.txtMode.TabIndex = 31
        Me.txtMode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBankrupt
        '
        Me.lblBankrupt.BackColor = System.Drawing.Color.Transparent
        Me.lblBankrupt.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankrupt.ForeColor = System.Drawing.Color.Red
        Me.lblBankrupt.Location = New System.Drawing.Point(0, 8)
        Me.lblBankrupt.Name = "lblBankrupt"
        Me.lblBankrupt.Size = New System.Drawing.Size(632, 408)
        Me.lblBankrupt.TabIndex = 32
        Me.lblBankrupt.Text = "You are Bankrupt!"
        Me.lblBankrupt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBankrupt.Visible = False
        '
        'lblWinner
        '
        Me.lblWinner.BackColor = System.Drawing.Color.Transparent
        Me.lblWinner.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWinner.ForeColor = System.Drawing.Color.LawnGreen
        Me.lblWinner.Location = New System.Drawing.Point(0, 8)
        Me.lblWinner.Name = "lblWinner"
        Me.lblWinner.Size = New System.Drawing.Size(632, 408)
        Me.lblWinner.TabIndex = 33
        Me.lblWinner.Text = "You Win!"
        Me.lblWinner.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWinner.Visible = False
        '
        'lblLoser
        '
        Me.lblLoser.BackColor = System.Drawing.Color.Transparent
        Me.lblLoser.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoser.ForeColor = System.Drawing.Color.Red
        Me.lblLoser.Location = New System.Drawing.Point(0, 0)
        Me.lblLoser.Name = "lblLoser"
        Me.lblLoser.Size = New System.Drawing.Size(632, 424)
        Me.lblLoser.TabIndex = 34
        Me.lblLoser.Text = "You Lose!"
        Me.lblLoser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLoser.Visible = False
        '
        'btnNew
        '
        Me.btnNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.DarkOrange
        Me.btnNew.Location = New System.Drawing.Point(240, 248)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(152, 48)
        Me.btnNew.TabIndex = 35
        Me.btnNew.Text = "Play Again?"
        Me.btnNew.Visible = False
        '
        'lblGames
        '
        Me.lblGames.BackColor = System.Drawing.Color.Black
        Me.lblGames.ForeColor = System.Drawing.Color.FloralWhite
        Me.lblGames.Location = New System.Drawing.Point(440, 416)
        Me.lblGames.Name = "lblGames"
        Me.lblGames.Size = New System.Drawing.Size(152, 23)
        Me.lblGames.TabIndex = 37
        Me.lblGames.Text = "Games Played This Session:"
        Me.lblGames.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGames
        '
        Me.txtGames.BackColor = System.Drawing.Color.Black
        Me.txtGames.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGames.ForeColor = System.Drawing.Color.FloralWhite
        Me.txtGames.Location = New System.Drawing.Point(600, 416)
        Me.txtGames.Name = "txtGames"
        Me.txtGames.Size = New System.Drawing.Size(48, 13)
        Me.txtGames.TabIndex = 36
        '
        'tmrSeconds
        '
        Me.tmrSeconds.Interval = 1000
        '
        'form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(632, 431)
        Me.Controls.Add(Me.lblGames)
        Me.Controls.Add(Me.txtGames)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.lblWinner)
        Me.Controls.Add(Me.lblBankrupt)
        Me.Controls.Add(Me.lblLoser)
        Me.Controls.Add(Me.lblBlackjack)
        Me.Controls.Add(Me.txtMode)
        Me.Controls.Add(Me.lblDollarSign)
        Me.Controls.Add(Me.txtDollars)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblWin)
        Me.Controls.Add(Me.lblLose)
        Me.Controls.Add(Me.txtWinCount)
        Me.Controls.Add(Me.txtLoseCount)
        Me.Controls.Add(Me.txtHand)
        Me.Controls.Add(Me.lblHand)
        Me.Controls.Add(Me.lblDealer)
        Me.Controls.Add(Me.txtDealer)
        Me.Controls.Add(Me.PicKing)
        Me.Controls.Add(Me.PicQueen)
        Me.Controls.Add(Me.picJack)
        Me.Controls.Add(Me.pic10)
        Me.Controls.Add(Me.pic9)
        Me.Controls.Add(Me.pic8)
        Me.Controls.Add(Me.pic7)
        Me.Controls.Add(Me.pic6)
        Me.Controls.Add(Me.pic5)
        Me.Controls.Add(Me.pic4)
        Me.Controls.Add(Me.pic3)
        Me.Controls.Add(Me.Pic2)
        Me.Controls.Add(Me.picAce)
        Me.Controls.Add(Me.lstDraw)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnStand)
        Me.Controls.Add(Me.btnHit)
        Me.Controls.Add(Me.picTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Menu = Me.mnuMenu
        Me.Name = "form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Blackjack"
        CType(Me.picAce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picJack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicQueen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicKing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
