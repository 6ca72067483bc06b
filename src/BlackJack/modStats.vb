Namespace BlackJack
Module modStats

    Class StatCounter

        ''' <summary>
        ''' Dim inside a class makes this field private, and it starts at zero.
        ''' </summary>
        Dim WinCount As Integer

	End Class
End Module
End Namespace
