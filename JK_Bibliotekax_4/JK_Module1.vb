Public Module JK_Module1

    ''' <summary>
    ''' The parameters that the program registers; the parameters window of Form_Pusta lists them.
    ''' </summary>
    Public MyApp_Par_Dodatkowe As New JK_Struktury.MyApp_Par_Dodatkowe_Class

    ''' <summary>
    ''' Shows a caught exception in the message window, under the given title.
    ''' </summary>
    Public Sub _Bledy_Obsluga_Komunikatow_Catch(ByVal Tytul As String, ByVal ex As Exception, ByVal Tlo As _Tlo, ByVal Ikona As _Ikona)
        Module_Komunikat.JK_Komunikat(Tlo, Ikona, Tytul, ex.Message, "", _Button_Ikona.OK_16, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
    End Sub

End Module
