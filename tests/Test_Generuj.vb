''' <summary>
''' "Generuj RW / PW": behind the licence check, the RW of the raw material and the PW of its
''' components, linked both ways.
''' </summary>
Public Class Test_Generuj
    Inherits Test_Bazowy

    Private Shared Function Dokumenty() As String()
        ' Each line is a document's full number and its buffer flag, in the order the documents
        ' were inserted.
        Return Zapytanie("SELECT trn_numerpelny || ' ' || trn_bufor FROM cdn.tranag ORDER BY trn_trnid").Rows.Cast(Of DataRow).Select(Function(w) w(0).ToString).ToArray()
    End Function

    Private Shared Function Pozycje(ByVal Numer As String) As String()
        ' Each line joins goods id, quantity, unit, price, warehouse id and description, in item
        ' order, so whole items are compared as text.
        Return Zapytanie("SELECT tre_twrid || ' ' || tre_ilosc || ' ' || tre_jm || ' ' || tre_cena || ' ' || tre_magid || ' ' || tre_twropis FROM cdn.traelem JOIN cdn.tranag ON trn_trnid = tre_trnid WHERE trn_numerpelny = '" & Numer & "' ORDER BY tre_treid").Rows.Cast(Of DataRow).Select(Function(w) w(0).ToString).ToArray()
    End Function

    Private Shared Function Status() As ListViewItem()
        ' Single fails unless exactly one open form is titled "Status" and it holds exactly one
        ' list view.
        Return Application.OpenForms.Cast(Of Form).Single(Function(o) o.Text = "Status").Controls.OfType(Of ListView).Single().Items.Cast(Of ListViewItem).ToArray()
    End Function

    <Fact>
    Public Sub Wersja_demo_nie_generuje_dokumentow()
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Okno.Button_Generuj.PerformClick()
        ' The demo flag stops generation with one dialog, and nothing is written.
        Assert.Equal({"|" & vbNewLine & vbNewLine & "Wersja DEMO nie generuje dokumentów!"}, Dialogi)
        Assert.Empty(Dokumenty())
    End Sub

    <Fact>
    Public Sub Wybrana_receptura_daje_RW_surowca_i_PW_skladnikow()
        JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = False
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Edytuj(Wiersz(Okno, "Filet"), "DGV_Towary_IloscZreki", "0,5")
        Okno.Button_Generuj.PerformClick()

        ' Both documents stay in the buffer (flag 1) while the buffer setting is left unchanged.
        Assert.Equal({"RW/1/2026 1", "PW/1/2026 1"}, Dokumenty())
        Assert.Equal({"1 1.0000 szt 0.00 1 z receptury: [KC-1] Rozbiór pełny (4)"}, Pozycje("RW/1/2026"))
        ' The service (Twr_Typ 0) is left out; the fillet takes its manual quantity.
        Dim Opis As String = " 2 surowiec: Kura_Cala" & vbNewLine & "receptura: [KC-1] Rozbiór pełny (4)"
        Assert.Equal({"6 0.5000 kg 28.00" & Opis, "7 0.4000 kg 12.00" & Opis, "8 0.1500 kg 9.50" & Opis}, Pozycje("PW/1/2026"))
        ' Two relation rows link the documents, each one pointing from one document to the other.
        Assert.Equal({"304 1 303 2", "303 2 304 1"}, Zapytanie("SELECT trr_trntyp || ' ' || trr_trnid || ' ' || trr_fatyp || ' ' || trr_faid FROM cdn.tranagrelacje ORDER BY trr_trrid").Rows.Cast(Of DataRow).Select(Function(w) w(0).ToString))
        Dim Linie As ListViewItem() = Status()
        Assert.Equal("Zakładam dokument RW...", Linie(0).Text)
        Assert.Contains(Linie, Function(l) l.Text = "      dodaję pozycję: KOD: Filet, Ilość: 0,5, Cena: 28,00")
        Assert.Equal(Color.Green, Linie.Single(Function(l) l.Text = "Zapisałem dokument PW (PW/1/2026) do bazy.").ForeColor)
        Assert.Null(Okno.TreeView_Receptury.SelectedNode)
        ' After generation the selection and the grid are cleared.
        Assert.Equal(0, Okno.DGV_Towary.Rows.Count)

        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Czy wyciągać dokumenty z bufora <Tak/Nie>", "Tak", False)
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_2")
        Okno.Button_Generuj.PerformClick()
        ' With "Tak" saved, the second pair is numbered 2 and taken out of the buffer (flag 0).
        Assert.Equal({"RW/1/2026 1", "PW/1/2026 1", "RW/2/2026 0", "PW/2/2026 0"}, Dokumenty())
        Assert.Empty(Dialogi)
    End Sub

    <Fact>
    Public Sub Zaznaczone_receptury_daja_pozycje_RW_kazdej_takze_przy_wybranym_wezle()
        JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = False
        Dim Okno As Form1 = Uruchom()
        Odpowiedzi.Enqueue(Ilosc(1))
        Odpowiedzi.Enqueue(Ilosc(2))
        Wezel(Okno, "R_1").Checked = True
        Wezel(Okno, "R_3").Checked = True
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_2")
        Okno.Button_Generuj.PerformClick()

        ' When recipes are ticked, the RW gets one item per ticked recipe, with quantities 1 and 2
        ' from the queued answers; the selected R_2 is ignored.
        Assert.Equal({"1 1.0000 szt 0.00 1 dla receptury: [KC-1] Rozbiór pełny (4)", "2 2.0000 szt 0.00 1 dla receptury: [KZ-1] Tuszka (2)"}, Pozycje("RW/1/2026"))
        ' KC-1 gives 0.3, 0.4 and 0.15 at quantity 1; KZ-1 at quantity 2 gives 1.2 and 1.0.
        Assert.Equal({"6 0.3000", "7 0.4000", "8 0.1500", "7 1.2000", "9 1.0000"}, Pozycje("PW/1/2026").Select(Function(p) String.Join(" ", p.Split(" "c).Take(2))))
        Assert.EndsWith("receptura: [KZ-1] Tuszka (2)", Pozycje("PW/1/2026").Last())
    End Sub

    <Fact>
    Public Sub Blad_pokazuje_przyczyne_i_nie_zapisuje_dokumentu()
        JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = False
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Symbol magazynu RW", "BRAK", False)
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Okno.Button_Generuj.PerformClick()

        ' With an unknown warehouse symbol, the single dialog quotes the failing condition.
        Assert.Contains("Mag_Symbol='BRAK'", Assert.Single(Dialogi))
        Dim Ostatnia As ListViewItem = Status().Last()
        Assert.StartsWith("Błąd: ", Ostatnia.Text)
        Assert.Equal(Color.Red, Ostatnia.ForeColor)
        Assert.Empty(Dokumenty())
        ' After the failure the last status line is red, nothing is saved, and the panel is
        ' enabled again.
        Assert.True(Okno.Panel_ALL.Enabled)
    End Sub

End Class
