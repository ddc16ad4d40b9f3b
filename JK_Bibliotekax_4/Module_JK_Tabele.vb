''' <summary>
''' The company database: the connection named JK_Optima in the program's .config file, and the
''' queries and commands that the program sends to it.
''' </summary>
Public Module Module_JK_Tabele

    Public _Wspolpraca_Z_Optima As Boolean
    Public _Sprawdzac_Wersje As Boolean
    ''' <summary>The connection string that Ustal_Connection has checked.</summary>
    Friend _Polaczenie As String

    ''' <summary>
    ''' Connects to the company database. Okno.Tag becomes True when it answers; otherwise the
    ''' reason is shown and Tag stays False. The program's other arguments (the ERP modules and
    ''' two flags) ask for nothing that this connection needs.
    ''' </summary>
    Public Sub Ustal_Connection(ByVal Okno As Form, ByVal Pokaz_Blad As Boolean, ByVal Moduly As String, ByVal Sprawdz As Boolean)
        Okno.Tag = False
        Try
            _Polaczenie = Configuration.ConfigurationManager.ConnectionStrings("JK_Optima").ConnectionString
            Using Polaczenie As New NpgsqlConnection(_Polaczenie)
                Polaczenie.Open()
            End Using
            Okno.Tag = True
        Catch ex As Exception
            JK_Module1._Bledy_Obsluga_Komunikatow_Catch("Brak połączenia z bazą danych", ex, _Tlo.Zamkniety, _Ikona.Zamkniety_48)
        End Try
    End Sub

    ''' <summary>
    ''' SELECT Pola FROM Tabele [WHERE Warunek] [ORDER BY Sortowanie]. A leading top(n) in Pola,
    ''' SQL Server's way of asking for at most n rows, becomes LIMIT n. The last two arguments
    ''' (False and 0 in every call) are not used here.
    ''' </summary>
    Public Function Tabela_Select(ByVal Pola As String, ByVal Tabele As String, ByVal Warunek As String, ByVal Sortowanie As String, ByVal Pokaz_Blad As Boolean, ByVal Czas As Integer) As DataTable
        Dim Limit As String = ""
        Dim Top As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(Pola, "^\s*top\s*\(\s*(\d+)\s*\)", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Top.Success Then
            Pola = Pola.Substring(Top.Length)
            Limit = " LIMIT " & Top.Groups(1).Value
        End If
        Dim Sql As String = "SELECT " & Pola & " FROM " & Tabele
        If Warunek.Trim <> "" Then Sql &= " WHERE " & Warunek
        If Sortowanie.Trim <> "" Then Sql &= " ORDER BY " & Sortowanie
        Dim Tabela As New DataTable
        Using Adapter As New NpgsqlDataAdapter(Sql & Limit, _Polaczenie)
            Adapter.Fill(Tabela)
        End Using
        Return Tabela
    End Function

    ''' <summary>
    ''' Runs a command. The last two arguments, as in Tabela_Select, are not used here.
    ''' </summary>
    Public Sub Tabela_WykonajPolecenie(ByVal Polecenie As String, ByVal Pokaz_Blad As Boolean, ByVal Czas As Integer)
        Using Polaczenie As New NpgsqlConnection(_Polaczenie), Komenda As New NpgsqlCommand(Polecenie, Polaczenie)
            Polaczenie.Open()
            Komenda.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Creates or replaces dbo.JK_DostepneMagTwr(date, warehouse id, item id): one row whose Braki
    ''' is the quantity of the item that is short in the warehouse on that date, i.e. what is
    ''' reserved for release by then (CDN.Rezerwacje) less the stock on that date (CDN.TwrZasoby),
    ''' and 0 when the stock covers it. The program passes no database name, so Baza is not used.
    ''' </summary>
    Public Sub Dodaj_Funkcje_SQL_JK_DostepneMagTwr(ByVal Baza As String)
        Tabela_WykonajPolecenie("CREATE OR REPLACE FUNCTION dbo.JK_DostepneMagTwr(date, integer, integer) RETURNS TABLE (Braki numeric) LANGUAGE sql AS $$ " &
                                "SELECT GREATEST(COALESCE((SELECT SUM(Rez_Ilosc) FROM CDN.Rezerwacje WHERE Rez_MagId = $2 AND Rez_TwrId = $3 AND Rez_DataRealizacji <= $1), 0) - " &
                                "COALESCE((SELECT SUM(TwZ_Ilosc) FROM CDN.TwrZasoby WHERE TwZ_MagId = $2 AND TwZ_TwrId = $3 AND TwZ_Data <= $1), 0), 0) $$", False, 0)
    End Sub

End Module
