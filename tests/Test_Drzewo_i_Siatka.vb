''' <summary>
''' The main window: the tree of complex products with their recipes, the grid of a recipe's
''' components, and the ticking of recipes.
''' </summary>
Public Class Test_Drzewo_i_Siatka
    Inherits Test_Bazowy

    <Fact>
    Public Sub Start_pokazuje_aktywne_towary_zlozone_z_recepturami_wg_parametrow()
        Dim Okno As Form1 = Uruchom()
        Assert.Equal("Towary złożone z recepturami (surowce)", Okno.TreeView_Receptury.Nodes(0).Text)
        ' Each expected line holds the bracketed code, the bracketed EAN, the name, then the
        ' recipes separated by semicolons, each with its code and its component count in
        ' parentheses; KC-1 shows 4, matching the four grid rows R_1 gives further down.
        Assert.Equal({"[Kura_Cala] [5900000000011] Kura cała: [KC-1] Rozbiór pełny (4); [KC-2] Ćwiartki (2)",
                      "[Kura_Zagrodowa] [5900000000028] Kura zagrodowa: [KZ-1] Tuszka (2); [KZ-2] Elementy (3)"}, Drzewo(Okno))
        Assert.Equal(Color.LightGreen, Wezel(Okno, "R_1").BackColor)
        Assert.NotEqual(Color.LightGreen, Wezel(Okno, "R_2").BackColor)
        Assert.True(Okno.SS_Dolny.Visible)
        Okno.Dispose()

        ' Both switches are saved as "Nie" and a new window is started; its first line then lacks
        ' the EAN bracket and every count.
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Pokaż EAN <Tak/Nie>", "Nie", False)
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Pokazuj ilość pozycji w recepturze <Tak/Nie>", "Nie", False)
        Okno = Uruchom()
        Assert.Equal("[Kura_Cala] Kura cała: [KC-1] Rozbiór pełny; [KC-2] Ćwiartki", Drzewo(Okno)(0))
    End Sub

    <Fact>
    Public Sub Filtr_drzewa_zostawia_towary_o_kodzie_EAN_lub_nazwie_z_tekstem()
        Dim Okno As Form1 = Uruchom()
        Okno.TextBox_TZ_Filtruj.Text = "CAŁA"
        ' The upper-case "CAŁA" still matches "Kura cała", so matching ignores case, and Enter in
        ' the box filters just as the button does.
        Klawisz(Okno.TextBox_TZ_Filtruj, Keys.Enter)
        Assert.Equal({"[Kura_Cala] [5900000000011] Kura cała: [KC-1] Rozbiór pełny (4); [KC-2] Ćwiartki (2)"}, Drzewo(Okno))
        ' "0000028" is only part of the EAN 5900000000028, so matching is by substring, and only
        ' Kura_Zagrodowa remains.
        Okno.TextBox_TZ_Filtruj.Text = "0000028"
        Okno.Button_Filtruj_TZ.PerformClick()
        Assert.Equal(1, Drzewo(Okno).Length)
        Assert.StartsWith("[Kura_Zagrodowa]", Drzewo(Okno)(0))
    End Sub

    <Fact>
    Public Sub Tryb_brakow_zostawia_receptury_ze_skladnikiem_brakujacym_na_dzien()
        Dim Okno As Form1 = Uruchom()
        ' The date picker is enabled only while the shortage mode is chosen.
        Assert.False(Okno.DTP_StanNa.Enabled)
        Okno.RadioButton_TZ_BrakProduktuNaDzien.Checked = True
        Assert.True(Okno.DTP_StanNa.Enabled)
        Okno.DTP_StanNa.Value = New Date(2026, 6, 1)
        Assert.Empty(Drzewo(Okno))
        ' From 2026-06-30 the reserved fillet exceeds its stock: only KC-1 holds it.
        Okno.DTP_StanNa.Value = New Date(2026, 7, 1)
        Assert.Equal({"[Kura_Cala] [5900000000011] Kura cała: [KC-1] Rozbiór pełny (4)"}, Drzewo(Okno))
        ' Returning to all products brings back both products, and the second product keeps its
        ' two recipe nodes.
        Okno.RadioButton_TZ_ALL.Checked = True
        Assert.False(Okno.DTP_StanNa.Enabled)
        Assert.Equal(2, Drzewo(Okno).Length)
        Assert.Equal(2, Okno.TreeView_Receptury.Nodes(0).Nodes(1).Nodes.Count)
    End Sub

    <Fact>
    Public Sub Podstawa_ceny_zmienia_cene_i_wartosc()
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Assert.Equal(28D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Cena").Value))
        ' The value is quantity × price: 0.3 of fillet × 28.00 = 8.40.
        Assert.Equal(8.4D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Wartosc").Value))
        Okno.RadioButton_CenaWazona.Checked = True
        ' The node is selected again after each switch so the grid is shown afresh under the new
        ' price basis.
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        ' The weighted option takes the price of the raw material (PdS_ProdId): 18.00.
        Assert.Equal(18D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Cena").Value))
        ' Only the price changes: 0.3 × 18.00 = 5.40.
        Assert.Equal(5.4D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Wartosc").Value))
        Okno.RadioButton_CenaCennik.Checked = True
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Assert.Equal(28D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Cena").Value))
    End Sub

    <Fact>
    Public Sub Wybor_receptury_pokazuje_skladniki_z_iloscia_i_wartoscia()
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        ' The components appear in this fixed order.
        Assert.Equal({"Filet", "Udko", "Skrzydlo", "Rozbior"}, Okno.DGV_Towary.Rows.Cast(Of DataGridViewRow).Select(Function(w) w.Cells("DGV_Towary_Kod").Value).ToArray())
        Dim Skrzydlo As DataGridViewRow = Wiersz(Okno, "Skrzydlo")
        Assert.Equal(2D, CDec(Skrzydlo.Cells("DGV_Towary_Ilosc").Value))
        Assert.Equal(0.15D, CDec(Skrzydlo.Cells("DGV_Towary_IloscJMpods").Value))
        ' 1 × 9.50 × 0.15 = 1.425, rounded away from zero.
        Assert.Equal(1.43D, CDec(Skrzydlo.Cells("DGV_Towary_Wartosc").Value))
        ' This node is a product, not a recipe, so the grid stays empty.
        Okno.TreeView_Receptury.SelectedNode = Okno.TreeView_Receptury.Nodes(0).Nodes(0)
        Assert.Equal(0, Okno.DGV_Towary.Rows.Count)
    End Sub

    <Fact>
    Public Sub Filtr_siatki_zostawia_wiersze_z_tekstem()
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Okno.TextBox_Towary_Filtruj.Text = "CHLODNIA"
        Klawisz(Okno.TextBox_Towary_Filtruj, Keys.Enter)
        ' "CHLODNIA" keeps three of the four rows, so the filter looks beyond the code column.
        Assert.Equal(3, Okno.DGV_Towary.Rows.Count)
        Okno.TextBox_Towary_Filtruj.Text = "udko"
        Okno.Button_Filtruj_Towary.PerformClick()
        Assert.Equal("Udko", Okno.DGV_Towary.Rows(0).Cells("DGV_Towary_Kod").Value)
        Assert.Equal(1, Okno.DGV_Towary.Rows.Count)
        Okno.TextBox_Towary_Filtruj.Text = "nic takiego"
        Okno.Button_Filtruj_Towary.PerformClick()
        Assert.Equal(0, Okno.DGV_Towary.Rows.Count)
        ' The filter also keeps to its text the rows of recipes ticked afterwards.
        Okno.TextBox_Towary_Filtruj.Text = "udko"
        Wezel(Okno, "R_1").Checked = True
        Wezel(Okno, "R_3").Checked = True
        ' The text is changed without Enter or the button, yet after R_1 and R_3 are ticked only
        ' one matching row per recipe remains, each labelled with its recipe.
        Assert.Equal({"[KC-1] Rozbiór pełny (4)", "[KZ-1] Tuszka (2)"}, Okno.DGV_Towary.Rows.Cast(Of DataGridViewRow).Select(Function(w) w.Cells("DGV_Towary_Receptura").Value).ToArray())
    End Sub

    <Fact>
    Public Sub Edycja_siatki_ilosci_i_ceny_z_reki_oraz_ilosci_surowca()
        Dim Okno As Form1 = Uruchom()
        Okno.TreeView_Receptury.SelectedNode = Wezel(Okno, "R_1")
        Dim Filet As DataGridViewRow = Wiersz(Okno, "Filet")
        Edytuj(Filet, "DGV_Towary_IloscZreki", "-1")
        ' A negative manual quantity is refused: the cell is set to 0 and turns red.
        Assert.Equal(0D, CDec(Filet.Cells("DGV_Towary_IloscZreki").Value))
        Assert.Equal(Color.Red, Filet.Cells("DGV_Towary_IloscZreki").Style.BackColor)
        Edytuj(Filet, "DGV_Towary_IloscZreki", "0,5")
        Assert.Equal(Color.LightGreen, Filet.Cells("DGV_Towary_IloscZreki").Style.BackColor)
        ' The comma decimal "0,5" is accepted, and the value becomes 0.5 × 28.00 = 14.00.
        Assert.Equal(14D, CDec(Filet.Cells("DGV_Towary_Wartosc").Value))
        Edytuj(Filet, "DGV_Towary_CenaZreki", "30")
        Assert.Equal(Color.LightGreen, Filet.Cells("DGV_Towary_CenaZreki").Style.BackColor)
        ' A manual price overrides the list price: 0.5 × 30.00 = 15.00.
        Assert.Equal(15D, CDec(Filet.Cells("DGV_Towary_Wartosc").Value))
        Edytuj(Filet, "DGV_Towary_CenaZreki", "0")
        Assert.Equal(Color.White, Filet.Cells("DGV_Towary_CenaZreki").Style.BackColor)
        ' A manual price of 0 clears the override: the cell turns white and the value returns to
        ' 0.5 × 28.00.
        Assert.Equal(14D, CDec(Filet.Cells("DGV_Towary_Wartosc").Value))

        ' The raw-material quantity drives every row of the recipe.
        Edytuj(Filet, "DGV_Towary_IloscRW", "3")
        Dim Udko As DataGridViewRow = Wiersz(Okno, "Udko")
        Assert.Equal(3D, CDec(Udko.Cells("DGV_Towary_IloscRW").Value))
        ' With a raw quantity of 3, the thigh's 0.4 per unit gives 1.2, and 1.2 × 12.00 = 14.40.
        Assert.Equal(1.2D, CDec(Udko.Cells("DGV_Towary_IloscJMpods").Value))
        Assert.Equal(14.4D, CDec(Udko.Cells("DGV_Towary_Wartosc").Value))
        ' The fillet stays at 14.00 because its manual quantity 0.5 still replaces the derived
        ' one.
        Assert.Equal(14D, CDec(Filet.Cells("DGV_Towary_Wartosc").Value))
        Edytuj(Filet, "DGV_Towary_IloscRW", "0")
        Assert.Equal(1D, CDec(Udko.Cells("DGV_Towary_IloscRW").Value))
        ' A raw quantity of 0 is refused: each row falls back to 1 and the cell turns red.
        Assert.Equal(Color.Red, Udko.Cells("DGV_Towary_IloscRW").Style.BackColor)
    End Sub

    <Fact>
    Public Sub Zaznaczanie_receptur_pyta_o_ilosc_i_laczy_ich_skladniki()
        Dim Okno As Form1 = Uruchom()
        ' The queued answer supplies quantity 2 to the dialog the tick opens.
        Odpowiedzi.Enqueue(Ilosc(2))
        Wezel(Okno, "R_1").Checked = True
        Assert.True(Okno.DGV_Towary.Columns("DGV_Towary_Receptura").Visible)
        Assert.Equal(4, Okno.DGV_Towary.Rows.Count)
        Assert.Equal("[KC-1] Rozbiór pełny (4)", Wiersz(Okno, "Filet").Cells("DGV_Towary_Receptura").Value)
        ' Two units × 0.3 give 0.6, and 0.6 × 28.00 = 16.80.
        Assert.Equal(0.6D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Ilosc").Value))
        Assert.Equal(16.8D, CDec(Wiersz(Okno, "Filet").Cells("DGV_Towary_Wartosc").Value))
        ' A cancelled dialog keeps the tick with quantity 1.
        Wezel(Okno, "R_4").Checked = True
        ' R_4 brings its three components: 4 + 3 = 7 rows.
        Assert.Equal(7, Okno.DGV_Towary.Rows.Count)
        Assert.Equal(1D, CDec(Wiersz(Okno, "Korpus").Cells("DGV_Towary_IloscRW").Value))
        Wezel(Okno, "R_1").Checked = False
        ' Unticking R_1 removes only its four rows and leaves R_4's three.
        Assert.Equal(3, Okno.DGV_Towary.Rows.Count)

        Okno.Button_TZ_UnCheckAll.PerformClick()
        Assert.Equal(0, Okno.DGV_Towary.Rows.Count)
        Odpowiedzi.Enqueue(Ilosc(1))
        Odpowiedzi.Enqueue(Ilosc(3))
        Okno.Button_TZ_CheckAll.PerformClick()
        Assert.Equal(6, Okno.DGV_Towary.Rows.Count)
        ' Ticking all asks twice and takes only KC-1 and KZ-1, giving 4 + 2 = 6 rows.
        Assert.Equal({"[KC-1] Rozbiór pełny (4)", "[KZ-1] Tuszka (2)"}, Okno.DGV_Towary.Rows.Cast(Of DataGridViewRow).Select(Function(w) w.Cells("DGV_Towary_Receptura").Value).Distinct().ToArray())
        ' Four dialogs so far: R_1, R_4 and the two from ticking all.
        Assert.Equal(4, Dialogi.Count)
        Wezel(Okno, "TZ_1").Checked = True
        Wezel(Okno, "TZ_1").Checked = False
        ' Ticking and then unticking the product node also unticks its recipe.
        Assert.False(Wezel(Okno, "R_1").Checked)
        Assert.Equal(2, Okno.DGV_Towary.Rows.Count)
        ' The product tick opened no new dialog, and only KZ-1's two rows remain.
        Assert.Equal(4, Dialogi.Count)
    End Sub

    <Fact>
    Public Sub Receptura_bez_skladnikow_pyta_o_ilosc_surowca()
        Zapytanie("INSERT INTO cdn.prodreceptury VALUES (7, 1, 'KC-3', 'Pusta', 0, 1, 'szt')")
        Try
            Dim Okno As Form1 = Uruchom()
            Wezel(Okno, "R_7").Checked = True
            ' The quantity dialog still opens for a recipe with no components, and the grid stays
            ' empty.
            Assert.Equal("Podaj ilość surowca|[KC-3] Pusta (0)", Assert.Single(Dialogi))
            Assert.Equal(0, Okno.DGV_Towary.Rows.Count)
        Finally
            ' The inserted recipe is deleted even if an assertion fails, so other tests see the
            ' seeded data.
            Zapytanie("DELETE FROM cdn.prodreceptury WHERE pdr_pdrid = 7")
        End Try
    End Sub

    <Fact>
    Public Sub Szerokosc_kolumny_wraca_przy_nastepnym_starcie()
        Dim Okno As Form1 = Uruchom()
        Okno.DGV_Towary.Columns("DGV_Towary_Nazwa").Width = 171
        Okno.Dispose()
        Okno = Uruchom()
        ' The width set before the window is disposed is back on the next start.
        Assert.Equal(171, Okno.DGV_Towary.Columns("DGV_Towary_Nazwa").Width)
    End Sub

End Class
