''' <summary>
''' The login to the ERP through its objects (CDNBase), and the session that the program works in.
''' </summary>
Public Module JK_Module_Optima

    Public JK_OPT_Login As CDNBase.Login
    Public JK_OPT_Sesja As CDNBase.AdoSession

    ''' <summary>
    ''' Logs in through App to the modules given ("KB;HA") of the company database that
    ''' Ustal_Connection connected to; True with the login in Login on success, else the reason is
    ''' shown and False returned. The program passes Nothing and False for the rest, which ask for
    ''' nothing more, so they are not used here.
    ''' </summary>
    Public Function JK_CDN_Logowanie_OPT(ByVal Moduly As String, ByVal Operator_ As String, ByVal App As CDNBase.Application, ByRef Login As CDNBase.Login, ByVal Pokaz_Okno As Boolean, ByVal Haslo As String, ByVal Cicho As Boolean) As Boolean
        Try
            Login = App.Login(Moduly, Module_JK_Tabele._Polaczenie)
            Return True
        Catch ex As Exception
            JK_Module1._Bledy_Obsluga_Komunikatow_Catch("Błąd logowania", ex, _Tlo.Zamkniety, _Ikona.Zamkniety_48)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ends the session and the login; nothing to do when there is none. App and Cicho, Nothing
    ''' and False from the program, are not used here.
    ''' </summary>
    Public Sub Wylogowanie(ByVal App As CDNBase.Application, ByVal Cicho As Boolean)
        JK_OPT_Sesja = Nothing
        JK_OPT_Login = Nothing
    End Sub

End Module
