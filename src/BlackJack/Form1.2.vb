Namespace Blackjack
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Counts only aces still valued at 11, not every ace held; each reduction of a total by 10
    ''' uses one up.
    ''' </summary>
    Dim playerAces As Integer
    Dim playerTotal As Integer
    Dim computerAces As Integer
    Dim computerTotal As Integer
    Dim computerHiddenCard As Integer

#Region "Form Events"

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        playerTotal = 0
        playerAces = 0
        computerTotal = 0
        computerAces = 0
        Dim Card1 As Integer
        Dim Card2 As Integer
        Dim Card3 As Integer
        Dim Card4 As Integer
        ' Int(Rnd() * 13) + 1 gives 1 to 13, and 11 to 13 are then capped at 10. Every draw is
        ' independent, so the same value can come up any number of times.
        Card1 = Int(Rnd() * 13) + 1
        Card2 = Int(Rnd() * 13) + 1
        If Card1 > 10 Then
            Card1 = 10
        End If
        If Card2 > 10 Then
            Card2 = 10
        End If
        If Card1 = 1 Then
            playerAces = playerAces + 1 'Add one to the number of aces held. 
            Card1 = 11 'Assign the value 11 to the card.
        End If
        If Card2 = 1 Then
            playerAces = playerAces + 1 'Add one to the number of aces held. 
            Card2 = 11 'Assign the value 11 to the card.
        End If
        playerTotal = Card1 + Card2
        ' Two aces make 22, and one reduction leaves 12, so a single check is enough for two
        ' cards.
        If playerTotal > 21 And playerAces > 0 Then
            playerTotal = playerTotal - 10
            playerAces = playerAces - 1
        End If
        lblPlayerCard1.Text = Card1
        lblPlayerCard2.Text = Card2
        lblPlayerTotal.Text = playerTotal


        Card3 = Int(Rnd() * 13) + 1
        Card4 = Int(Rnd() * 13) + 1
        If Card3 > 10 Then
            Card3 = 10
        End If
        If Card4 > 10 Then
            Card4 = 10
        End If
        If Card3 = 1 Then
            computerAces = computerAces + 1 'Add one to the number of aces held. 
            Card3 = 11 'Assign the value 11 to the card.
        End If
        If Card4 = 1 Then
            computerAces = computerAces + 1 'Add one to the number of aces held. 
            Card4 = 11 'Assign the value 11 to the card.
        End If
        computerTotal = Card3 + Card4
        ' Keeps the card's own value for the later reveal, so two aces show 11 here while the
        ' total is 12.
        computerHiddenCard = Card4
        If computerTotal > 21 And computerAces > 0 Then
            computerTotal = computerTotal - 10
            computerAces = computerAces - 1
        End If
        lblComputerCard1.Text = Card3
        lblComputerCard2.Text = "?"
        lblComputerTotal.Text = "?"
        cmdHit.Enabled = True
        cmdStand.Enabled = True
    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Seeds Rnd from the system timer so each run deals differently.
        Randomize()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        End
    End Sub

#End Region


    Private Sub cmdHit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHit.Click
        Dim Card As Integer
        Card = Int(Rnd() * 13) + 1
        If Card > 10 Then
            Card = 10
        End If
        If Card = 1 Then
            playerAces = playerAces + 1 'Add one to the number of aces held. 
            Card = 11 'Assign the value 11 to the card.
        End If
        ' The two card labels are reused here to show the old total plus the drawn card.
        lblPlayerCard1.Text = playerTotal
        playerTotal = playerTotal + Card
        lblPlayerCard2.Text = Card
        ' Repeats because one card can push the total past 21 while several aces still count 11.
        Do
            If playerTotal > 21 And playerAces > 0 Then
                playerTotal = playerTotal - 10
                playerAces = playerAces - 1
            Else
                Exit Do
            End If
        Loop
        lblPlayerTotal.Text = playerTotal
        If playerTotal > 21 Then
            MsgBox("You busted, game over!")
            cmdHit.Enabled = False
            cmdStand.Enabled = False
        End If

    End Sub

    Private Sub cmdStand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStand.Click
        Dim Card As Integer
        cmdHit.Enabled = False
        cmdStand.Enabled = False
        lblComputerCard2.Text = computerHiddenCard
        lblComputerTotal.Text = computerTotal
        ' Each pause blocks the window, so the changed labels are painted before it.
        lblComputerCard2.Refresh()
        lblComputerTotal.Refresh()
        Me.Refresh()
        System.Threading.Thread.Sleep(500)
        ' Aces still counted as 11 are included, so the computer stops on a soft 17.
        Do Until computerTotal >= 17
            Card = Int(Rnd() * 13) + 1
            If Card > 10 Then
                Card = 10
            End If
            If Card = 1 Then
                computerAces = computerAces + 1 'Add one to the number of aces held. 
                Card = 11 'Assign the value 11 to the card.
            End If
            lblComputerCard1.Text = computerTotal
            lblComputerCard2.Text = Card
            computerTotal = computerTotal + Card
            Do
                If computerTotal > 21 And computerAces > 0 Then
                    computerTotal = computerTotal - 10
                    computerAces = computerAces - 1
                Else
                    Exit Do
                End If
            Loop
            lblComputerTotal.Text = computerTotal
            lblComputerCard1.Refresh()
            lblComputerCard2.Refresh()
            lblComputerTotal.Refresh()
            Me.Refresh()
            System.Threading.Thread.Sleep(500)
        Loop
        ' The player always has 21 or less here, because busting disables Stand.
        If playerTotal <= 21 And playerTotal > computerTotal Then
            MsgBox("Player Wins!")
        ElseIf computerTotal <= 21 And playerTotal < computerTotal Then
            MsgBox("Computer Wins!")
        ElseIf computerTotal > 21 And playerTotal <= 21 Then
            MsgBox("Player Wins!")
        Else
            MsgBox("Push!")
        End If


    End Sub

End Class
End Namespace
