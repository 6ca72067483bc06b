Namespace BlackJack
Module modStats

    Class StatCounter

        ''' <summary>
        ''' Dim makes this private to StatCounter, so it is separate from form1.WinCount.
        ''' </summary>
        Dim WinCount As Integer

	End Class
End Module
End Namespace
