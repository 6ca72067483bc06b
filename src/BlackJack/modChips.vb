Namespace BlackJack
''' <summary>
''' The values frmGame and Betting share: the amount bet on the current hand and the chips held,
''' 2000 at the start as the label "Chips: 2000" shows.
''' </summary>
Module modChips
    Public bet As Integer
    Public chips As Integer = 2000
End Module
End Namespace
