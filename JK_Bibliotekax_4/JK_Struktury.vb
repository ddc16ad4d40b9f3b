''' <summary>
''' The library's shared structures.
''' </summary>
Public Module JK_Struktury

    ''' <summary>
    ''' The program's own parameters: each has a name (its key in JK_Rejestry), a default value, a
    ''' description and the kind of field that edits it in the parameters window.
    ''' </summary>
    Public Class MyApp_Par_Dodatkowe_Class
        Public ReadOnly Lista As New List(Of Par_Dodatkowy)

        ''' <summary>
        ''' Registers a parameter; registering a name again replaces it, as each new main form
        ''' registers its parameters anew.
        ''' </summary>
        Public Sub AddNew(ByVal Nazwa As String, ByVal Wartosc_Domyslna As String, Optional ByVal Opis As String = "", Optional ByVal Typ As Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow = Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Text_Box, Optional ByVal Wartosci As String() = Nothing)
            Lista.RemoveAll(Function(p) p.Nazwa = Nazwa)
            Lista.Add(New Par_Dodatkowy With {.Nazwa = Nazwa, .Wartosc_Domyslna = Wartosc_Domyslna, .Opis = Opis, .Typ = Typ, .Wartosci = Wartosci})
        End Sub

        Public Class Par_Dodatkowy
            Public Enum MyApp_Par_Dodatkowe_Enum_Typ_Elementow
                Text_Box
                Combo_Box
            End Enum
            Public Nazwa As String
            Public Wartosc_Domyslna As String
            Public Opis As String
            Public Typ As MyApp_Par_Dodatkowe_Enum_Typ_Elementow
            ''' <summary>The values offered by a Combo_Box parameter.</summary>
            Public Wartosci As String()
        End Class
    End Class

End Module
