Namespace BlackJack
''' <summary>
''' Help ("?"): tells how to play Form1.
''' </summary>
Public Class Form3

End Class
End Namespace
