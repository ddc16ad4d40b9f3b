''' <summary>
''' The looks that the message window is asked for: its background, its icon and its buttons' icons.
''' </summary>
Public Module JK_Funkcje_Graficzne

    Public Enum _Tlo
        Zamkniety
    End Enum

    Public Enum _Ikona
        Zamkniety_32
        Zamkniety_48
    End Enum

    Public Enum _Button_Ikona
        Brak
        OK_16
    End Enum

End Module
