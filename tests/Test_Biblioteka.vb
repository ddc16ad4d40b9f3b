''' <summary>
''' The rules of the library that the jobs rest on.
''' </summary>
Public Class Test_Biblioteka
    Inherits Test_Bazowy

    <Fact>
    Public Sub Top_n_daje_najwyzej_n_wierszy()
        Uruchom()
        ' A top(2) prefix in the column argument caps the result at two rows, while the plain
        ' column list returns all ten rows the test data holds, so the cap comes from that prefix
        ' alone.
        Assert.Equal(2, JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select(" top(2) Twr_Kod", "CDN.Towary", "", "Twr_Kod", False, 0).Rows.Count)
        Assert.Equal(10, JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("Twr_Kod", "CDN.Towary", "", "", False, 0).Rows.Count)
    End Sub

    <Fact>
    Public Sub Nieosiagalna_baza_pokazuje_przyczyne_i_zostawia_Tag_False()
        Dim Ustawienie As Configuration.ConnectionStringSettings = Configuration.ConfigurationManager.ConnectionStrings("JK_Optima")
        Dim Polaczenie As String = Ustawienie.ConnectionString
        ' Port 1 makes the server unreachable; the Finally block puts the original string back so
        ' later tests in the same process reach the database again.
        Ustawienie.ConnectionString = Polaczenie.Replace("Port=5433", "Port=1")
        Try
            Dim Okno As New Form
            JK_Bibliotekax_4.Module_JK_Tabele.Ustal_Connection(Okno, True, "KB;KP", True)
            Assert.False(Okno.Tag)
            ' Exactly one dialog is raised, and its text begins with the fixed message followed by
            ' a bar.
            Assert.StartsWith("Brak połączenia z bazą danych|", Assert.Single(Dialogi))
        Finally
            Ustawienie.ConnectionString = Polaczenie
        End Try
    End Sub

End Class
