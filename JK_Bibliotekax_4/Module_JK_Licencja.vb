''' <summary>
''' The licence state. No licence can be verified here, so every start is the demo version.
''' </summary>
Public Module Module_JK_Licencja

    Public _Czy_Wersja_Demo As Boolean = True

End Module
