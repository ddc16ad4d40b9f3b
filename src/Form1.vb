' Lists active composite products (Twr_Typ 1, Twr_Produkt 1, not inactive) with their recipes in a
' tree, and shows the selected or ticked recipes' components in a grid for editing. From that grid
' it creates an RW and a PW warehouse document through a COM session, then links the two in
' CDN.TraNagRelacje. Wczytaj_Dane rebuilds the tree and stores each recipe's component rows as a
' DataRow() in the node's Tag. Wczytaj_Dane_Towary reads those Tags, together with
' Lista_Zaznaczonych (ticked recipe names and quantities), to fill the grid. _load holds every
' event handler off until Form1_Load has cleared it.
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.JK_Module_Formatki_Optima_Old
Imports JK_Bibliotekax_4.JK_Module_Optima

Public Class Form1
    ''' <summary>
    ''' Stays True through construction and most of Form1_Load, so handlers raised while controls
    ''' are set up return at once. Wczytaj_Dane also checks it, so no database query runs before
    ''' load finishes.
    ''' </summary>
    Dim _load As Boolean = True
    Dim GenerujDokumenty_BLAD As Boolean = False
    ''' <summary>
    ''' Each entry is an Object() {recipe node Name such as "R_12", chosen quantity}. A non-empty
    ''' list switches the grid to multi-recipe mode. Every filter or mode change discards the list.
    ''' </summary>
    Dim Lista_Zaznaczonych As New ArrayList
    Dim Zaznaczanie As Boolean = False
    ''' <summary>
    ''' Read from the settings only once, in Form1_Load, so a changed setting shows after the form
    ''' is reopened.
    ''' </summary>
    Private PokazujIloscPozycji As Boolean = False

    ''' <summary>
    ''' Column list shared by every component query. '' as Receptura and the literal zeros for
    ''' IloscZreki and CenaZreki give the result writable columns: the recipe name is written into
    ''' Receptura later, and the grid stores manual quantity and price overrides in the other two.
    ''' PdR_Ilosc becomes IloscSurowca, the default for the quantity dialog.
    ''' </summary>
    Dim Select_Towary0 As String = " CDN.ProdReceptury.PdR_JM, CDN.ProdReceptury.PdR_TwrId, CDN.ProdReceptury.PdR_Ilosc as IloscSurowca, '' as Receptura, 0.0000 as IloscZreki, " & _
                                    " 0.00 as CenaZreki, " & _
                                    "CDN.ProdSkladniki.PdS_TwrId, CDN.ProdSkladniki.PdS_MagId, CDN.ProdSkladniki.PdS_Ilosc, CDN.ProdSkladniki.PdS_Jm, CDN.ProdSkladniki.PdS_IloscJM, CDN.Towary.Twr_Kod, CDN.Towary.Twr_EAN, " & _
                                    "CDN.Towary.Twr_Nazwa, CDN.Towary.Twr_Typ, CDN.Magazyny.Mag_Symbol, CDN.Towary.Twr_JM, CDN.TwrCeny.TwC_Wartosc, CDN.TwrCeny.TwC_Waluta, TwrCeny_1.TwC_Wartosc AS CenaSurowca"
    ''' <summary>
    ''' Built by Wczytaj_Dane from Select_Towary0 plus a Braki column and the price columns for the
    ''' chosen price mode. Component queries and the empty schema table both use it.
    ''' </summary>
    Dim Select_Towary As String = ""
    ''' <summary>
    ''' Each component joins its item, its warehouse, the recipe, and the price row picked by the
    ''' item's Twr_TwCNumer. The trailing LEFT OUTER JOIN reaches a second item and its price
    ''' through PdS_ProdId, so components with no match there still appear, with a null CenaSurowca.
    ''' </summary>
    Dim From_Towary As String = "CDN.ProdSkladniki " & _
                                "INNER JOIN CDN.Towary ON CDN.ProdSkladniki.PdS_TwrId = CDN.Towary.Twr_TwrId " & _
                                "INNER JOIN CDN.Magazyny ON CDN.ProdSkladniki.PdS_MagId = CDN.Magazyny.Mag_MagId " & _
                                "INNER JOIN CDN.TwrCeny ON CDN.Towary.Twr_TwrId = CDN.TwrCeny.TwC_TwrID AND CDN.Towary.Twr_TwCNumer = CDN.TwrCeny.TwC_TwCNumer " & _
                                "INNER JOIN CDN.ProdReceptury ON CDN.ProdSkladniki.PdS_PdRId = CDN.ProdReceptury.PdR_PdRId " & _
                                "LEFT OUTER JOIN CDN.Towary AS Towary_1 INNER JOIN CDN.TwrCeny AS TwrCeny_1 ON Towary_1.Twr_TwCNumer = TwrCeny_1.TwC_TwCNumer AND " & _
                                "Towary_1.Twr_TwrId = TwrCeny_1.TwC_TwrID ON  CDN.ProdSkladniki.PdS_ProdId = Towary_1.Twr_TwrId"
    ''' <summary>
    ''' Registers the extra settings, opens the database connection, and ends the process when the
    ''' connection step fails. All of this runs before Load.
    ''' </summary>
    Public Sub New()

        ' Wywołanie wymagane przez projektanta.
        InitializeComponent()

        ' Dodaj wszelkie inicjatory po wywołaniu elementu InitializeComponent().
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Dodatkowy filtr SQL towarów złożonych (surowców)", "Twr_Kod like 'Kura%'")
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Symbol dokumentu PW", "PW")
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Symbol dokumentu RW", "RW")
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Symbol magazynu RW", "MAGAZYN")
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Pokaż KOD <Tak/Nie>", "Tak", "", JK_Bibliotekax_4.JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Combo_Box, {"Tak", "Nie"})
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Pokaż EAN <Tak/Nie>", "Tak", "", JK_Bibliotekax_4.JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Combo_Box, {"Tak", "Nie"})
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Czy wliczać koszty usług (z receptur) do ceny wyrobów (na podstawie średniej ważonej) <Tak/Nie>", "Nie", "", JK_Bibliotekax_4.JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Combo_Box, {"Tak", "Nie"})
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Pokazuj ilość pozycji w recepturze <Tak/Nie>", "Tak", "", JK_Bibliotekax_4.JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Combo_Box, {"Tak", "Nie"})
        JK_Bibliotekax_4.JK_Module1.MyApp_Par_Dodatkowe.AddNew("Czy wyciągać dokumenty z bufora <Tak/Nie>", "Nie", "", JK_Bibliotekax_4.JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Combo_Box, {"Tak", "Nie"})
        JK_Bibliotekax_4.Module_JK_Tabele._Wspolpraca_Z_Optima = True
        JK_Bibliotekax_4.Module_JK_Tabele._Sprawdzac_Wersje = True
        JK_Bibliotekax_4.Module_JK_Tabele.Ustal_Connection(Me, True, "KB;KP", True)
        ' End terminates the whole application at once, skipping Load. This happens when the
        ' form's Tag holds False after Ustal_Connection was handed the form.
        If Me.Tag = False Then End
        JK_Bibliotekax_4.Module_JK_Tabele.Dodaj_Funkcje_SQL_JK_DostepneMagTwr("")
    End Sub

    ''' <summary>
    ''' Order matters here. The date and the PokazujIloscPozycji flag are set first, then _load is
    ''' cleared, then the tree is built, then saved column widths are applied to the grid.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.SS_Dolny.Visible = True

        JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Parametry2", JK_Bibliotekax_4.Module_JK_Funkcje.JK_Kr(JK_Bibliotekax_4.Module_JK_Funkcje.JK_Kr(Now.ToString & CStr(12345), True, ""), True, ""), False)
        ' While _load is still True, a ValueChanged raised by this assignment reaches Wczytaj_Dane
        ' and returns there.
        Me.DTP_StanNa.Value = Now
        PokazujIloscPozycji = JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Pokazuj ilość pozycji w recepturze <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK"
        Select_Towary = Select_Towary0 & " , " & _
                        " (PdS_IloscJM * TwrCeny_1.TwC_Wartosc) as Wartosc, " & _
                                    "TwrCeny_1.TwC_Wartosc as cena "
        ' Must come before Wczytaj_Dane, which returns at once while _load is True.
        _load = False
        Wczytaj_Dane()
        JK_Bibliotekax_4.JK_Funkcje_DGV.JK_Funkcje_DGV_Read_Columns_Width(Me.DGV_Towary)


    End Sub

    ''' <summary>
    ''' Each mode radio reloads only in the handler of the button that became checked.
    ''' CheckedChanged fires on both the button losing the check and the one gaining it, so this
    ''' keeps the reload to one.
    ''' </summary>
    Private Sub RadioButton_TZ_ALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_TZ_ALL.CheckedChanged
        If _load Then
            Exit Sub
        End If
        If Me.RadioButton_TZ_ALL.Checked Then
            Lista_Zaznaczonych = New ArrayList
            Wczytaj_Dane()
            Wczytaj_Dane_Towary("")
        End If
    End Sub

    Private Sub RadioButton_TZ_BrakSurowca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_TZ_BrakSurowca.CheckedChanged
        If _load Then
            Exit Sub
        End If
        If Me.RadioButton_TZ_BrakSurowca.Checked Then
            Lista_Zaznaczonych = New ArrayList
            Wczytaj_Dane()
            Wczytaj_Dane_Towary("")
        End If
    End Sub

    Private Sub RadioButton_TZ_BrakProduktuNaDzien_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_TZ_BrakProduktuNaDzien.CheckedChanged
        If _load Then
            Exit Sub
        End If
        ' The date picker is enabled only in the shortage-on-date mode, because only that mode
        ' puts the date into the Braki subquery.
        If Me.RadioButton_TZ_BrakProduktuNaDzien.Checked Then
            Me.DTP_StanNa.Enabled = True
            Lista_Zaznaczonych = New ArrayList
            Wczytaj_Dane()
            Wczytaj_Dane_Towary("")
        Else
            Me.DTP_StanNa.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The date is baked into Select_Towary and into each recipe's cached rows, so a new date needs
    ''' a full tree rebuild. The ticked list is dropped with it.
    ''' </summary>
    Private Sub DTP_StanNa_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP_StanNa.ValueChanged
        If Me.RadioButton_TZ_BrakProduktuNaDzien.Checked Then
            Wczytaj_Dane()
        End If
    End Sub

    Private Sub Button_TZ_CheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TZ_CheckAll.Click
        ' Nodes.Item(0) is the single root ("-1"), so this walks every product and recipe. Each
        ' recipe that gets ticked raises AfterCheck, which can open a quantity dialog for that
        ' recipe.
        zaznaczTree(Me.TreeView_Receptury.Nodes.Item(0))
        Wczytaj_Dane_Towary("")
    End Sub
    ''' <summary>
    ''' Recursively sets Checked on the descendants of pomNode. Only default recipes, which are
    ''' coloured LightGreen, change; product nodes and non-default recipes keep their state.
    ''' </summary>
    Private Sub zaznaczTree(ByVal pomNode As TreeNode, Optional ByVal Zaznacz As Boolean = True)
        Zaznaczanie = True
        For Each Nox As TreeNode In pomNode.Nodes
            If Nox.BackColor = Color.LightGreen Then Nox.Checked = Zaznacz
            If Nox.Nodes.Count > 0 Then
                zaznaczTree(Nox, Zaznacz)
            End If
        Next
        Zaznaczanie = False
    End Sub
    Private Sub Button_TZ_UnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TZ_UnCheckAll.Click
        ' Rebuilding the tree yields fresh, unchecked nodes and an empty list, so everything is
        ' unticked without visiting any node.
        Wczytaj_Dane()
        Lista_Zaznaczonych = New ArrayList
        Wczytaj_Dane_Towary("")
    End Sub

    Private Sub Button_Filtruj_TZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Filtruj_TZ.Click
        Lista_Zaznaczonych = New ArrayList
        Wczytaj_Dane()
        Wczytaj_Dane_Towary("")
    End Sub

    ''' <summary>
    ''' Refilters only the grid. Unlike the tree filter, it keeps the tree and the ticked recipes.
    ''' </summary>
    Private Sub Button_Filtruj_Towary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Filtruj_Towary.Click
        Wczytaj_Dane_Towary("")
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's DataTable. In multi mode it merges the rows of every ticked recipe;
    ''' otherwise it shows the rows of the selected tree node. It then applies the text filter and
    ''' recomputes the derived quantity and value cells. NodeName is not read.
    ''' </summary>
    Private Sub Wczytaj_Dane_Towary(ByVal NodeName As String)
        ' The top(0) prefix returns no rows, only the column layout, so Tabela__ starts as an
        ' empty table with the same columns as the recipe rows.
        Dim Tabela_ As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select(" top(0) " & Select_Towary, From_Towary, "", "", False, 0)
        Dim Tabela__ As DataTable = Tabela_.Copy
        Me.DGV_Towary.AutoGenerateColumns = False

        If Lista_Zaznaczonych.Count > 0 Then
            Me.DGV_Towary.Columns("DGV_Towary_Receptura").Visible = True
            For Each it As Object In Lista_Zaznaczonych
                ' The entry's node name is looked up across the whole tree, and the first match is
                ' taken as the recipe node.
                Dim pomNoda As TreeNode() = Me.TreeView_Receptury.Nodes.Find(it(0), True)
                If Not IsNothing(pomNoda(0).Tag) Then
                    Dim pomRows As DataRow() = pomNoda(0).Tag
                    If pomRows.Length > 0 Then
                        For Each pRow As DataRow In pomRows
                            ' These writes change the DataRows held in the node's Tag. The recipe
                            ' name and chosen quantity therefore remain in the tree's cached rows,
                            ' and a later dialog for this recipe defaults to the last quantity
                            ' chosen.
                            pRow.Item("Receptura") = pomNoda(0).Text
                            pRow.Item("IloscSurowca") = it(1)
                        Next
                        ' Adds this recipe's rows into the merged table, so the grid holds
                        ' components from several recipes, told apart by the Receptura column.
                        pomRows.CopyToDataTable(Tabela__, LoadOption.Upsert)
                    End If
                End If
            Next
        Else
            Me.DGV_Towary.Columns("DGV_Towary_Receptura").Visible = False
            ' With nothing ticked and no node selected, Tabela__ stays as the empty schema copy
            ' and the grid shows no rows.
            If TypeOf (Me.TreeView_Receptury.SelectedNode) Is TreeNode Then
                If Not IsNothing(Me.TreeView_Receptury.SelectedNode.Tag) Then
                    Dim pomRows As DataRow() = Me.TreeView_Receptury.SelectedNode.Tag
                    If pomRows.Length > 0 Then
                        Tabela__ = pomRows.CopyToDataTable
                        Me.DGV_Towary.DataSource = Tabela__
                    End If
                End If
            End If
        End If

        ' The filter runs on whichever table the branch above built, matching recipe, code, EAN,
        ' name or warehouse symbol.
        If TextBox_Towary_Filtruj.Text.Trim <> "" Then
            Dim pomTBL As DataTable = Tabela__
            If Not IsNothing(pomTBL) Then
                ' Single quotes are doubled because the text is placed inside quoted
                ' DataTable.Select LIKE literals.
                Dim Fil As String = Me.TextBox_Towary_Filtruj.Text.Trim.Replace("'", "''")
                Dim pomRows As DataRow() = pomTBL.Select(" Receptura like  '%" & Fil & "%' or Twr_Kod like '%" & Fil & "%' or Twr_EAN like '%" & Fil & "%' or Twr_Nazwa like '%" & Fil & "%' or Mag_Symbol like '%" & Fil & "%' ")
                If pomRows.Length > 0 Then
                    Tabela__ = pomRows.CopyToDataTable
                Else
                    ' When no row matches, the grid is unbound and stays empty rather than showing
                    ' unfiltered rows.
                    Tabela__ = Nothing
                End If
            End If
        End If
        Me.DGV_Towary.DataSource = Tabela__

        ' The derived cells are recalculated for every row, because a freshly bound table only
        ' carries the per-unit quantities and prices.
        For Each wrs As DataGridViewRow In DGV_Towary.Rows


            wrs.Cells("DGV_Towary_Ilosc").Value = wrs.Cells("DGV_Towary_Ilosc0").Value * wrs.Cells("DGV_Towary_IloscRW").Value
            wrs.Cells("DGV_Towary_IloscJMpods").Value = wrs.Cells("DGV_Towary_IloscJMpods0").Value * wrs.Cells("DGV_Towary_IloscRW").Value

            ' A manual price or quantity is used only when above zero; zero falls back to the
            ' computed value. Example: IloscRW 2, IloscJMpods0 0.5, Cena 10, no manual values
            ' gives IloscJMpods 1.0 and Wartosc Round(10 × 1.0, 2) = 10.00.
            wrs.Cells("DGV_Towary_Wartosc").Value = Math.Round(IIf(wrs.Cells("DGV_Towary_CenaZreki").Value > 0, wrs.Cells("DGV_Towary_CenaZreki").Value, wrs.Cells("DGV_Towary_Cena").Value) * IIf(wrs.Cells("DGV_Towary_IloscZreki").Value > 0, wrs.Cells("DGV_Towary_IloscZreki").Value, wrs.Cells("DGV_Towary_IloscJMpods").Value), 2, MidpointRounding.AwayFromZero)

        Next
        ' Clearing the selection leaves no row highlighted after rebinding.
        DGV_Towary.ClearSelection()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole tree from the database: filtered products, then their recipes, then each
    ''' recipe's component rows. It also rebuilds Select_Towary for the current stock and price
    ''' modes. The grid text filter and the ticked list are reset here.
    ''' </summary>
    Private Sub Wczytaj_Dane()

        If _load Then Exit Sub

        Me.TextBox_Towary_Filtruj.Text = ""
        Lista_Zaznaczonych = New ArrayList
        Dim TSL_Text As String = Me.TSL_Status.Text
        ' Repaints the form before the queries start, because the loop below issues one recipe
        ' query per product and one component query per recipe.
        Me.Refresh()
        Me.TS_ProgressBar.Visible = True

        Dim Where_Towar As String = " (Twr_Typ = 1) AND (Twr_Produkt = 1) AND (Twr_NieAktywny = 0)"

        ' The extra filter setting is spliced into the WHERE clause as raw SQL inside parentheses,
        ' so it must be a valid condition on CDN.Towary columns.
        If (JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Dodatkowy filtr SQL towarów złożonych (surowców)", False).ToString.Trim <> "") Then
            Where_Towar = Where_Towar & " and (" & JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Dodatkowy filtr SQL towarów złożonych (surowców)", False).ToString.Trim & ") "
        End If
        ' Collapsing moves a selection inside the tree to the root, which Clear then drops; Mono's
        ' Clear would otherwise leave a removed recipe node selected.
        If Me.TreeView_Receptury.Nodes.Count > 0 Then Me.TreeView_Receptury.Nodes(0).Collapse()
        Me.TreeView_Receptury.Nodes.Clear()
        ' The root is keyed "-1". AfterSelect tests that key, and zaznaczTree starts from this
        ' node.
        Me.TreeView_Receptury.Nodes.Add("-1", "Towary złożone z recepturami (surowce)")
        ' One search text is matched against code, EAN and name, with quotes doubled for the SQL
        ' literal.
        If Me.TextBox_TZ_Filtruj.Text.Trim <> "" Then Where_Towar = Where_Towar & " and (Twr_Kod like '%" & Me.TextBox_TZ_Filtruj.Text.Trim.Replace("'", "''") & "%' or Twr_EAN like '%" & Me.TextBox_TZ_Filtruj.Text.Trim.Replace("'", "''") & "%' or  Twr_Nazwa like '%" & Me.TextBox_TZ_Filtruj.Text.Trim.Replace("'", "''") & "%' ) "

        Dim T_Towary As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("Twr_TwrId, '[' + Twr_Kod + '] ' as kod, '[' + Twr_EAN + '] ' as EAN, Twr_Nazwa as Nazwa", "CDN.Towary", Where_Towar, "Twr_Kod", False, 0)
        Dim T_Receptury As DataTable
        Dim Pokazuj_Kod As Boolean = (JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Pokaż KOD <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK")
        Dim Pokazuj_EAN As Boolean = (JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Pokaż EAN <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK")
        ' In shortage mode, Braki comes from dbo.JK_DostepneMagTwr for the chosen day, the
        ' component's warehouse and the component's item. Other modes use a constant 0.00, so the
        ' column always exists.
        If Me.RadioButton_TZ_BrakProduktuNaDzien.Checked Then
            Select_Towary = Select_Towary0 & ", " & _
                            "(SELECT Braki FROM dbo.JK_DostepneMagTwr('" & Format(Me.DTP_StanNa.Value, "yyyy-MM-dd") & "', CDN.ProdSkladniki.PdS_MagId, CDN.ProdSkladniki.PdS_TwrId) AS JK_Dostepne_MAG_TWR_1) AS Braki"
        Else
            Select_Towary = Select_Towary0 & ", 0.00 AS Braki"
        End If
        ' Cennik prices come from TwrCeny, the component's own price row. Wazona prices come from
        ' TwrCeny_1, the row joined through PdS_ProdId. With neither radio checked, no Wartosc or
        ' cena columns are added.
        If Me.RadioButton_CenaCennik.Checked Then
            Select_Towary = Select_Towary & " , " & _
                            " (PdS_IloscJM * TwrCeny.TwC_Wartosc) as Wartosc, " & _
                                        "TwrCeny.TwC_Wartosc as cena "
        End If
        If Me.RadioButton_CenaWazona.Checked Then
            Select_Towary = Select_Towary & " , " & _
                            " (PdS_IloscJM * TwrCeny_1.TwC_Wartosc) as Wartosc, " & _
                                        "TwrCeny_1.TwC_Wartosc as cena "
        End If

        ' Node text is built from the bracketed code, the bracketed EAN and the name. With both
        ' shown, code K1, EAN 590 and a blank name, the text becomes "[K1] [590] [K1] ", because a
        ' blank name is replaced by the code when codes are shown.
        For Each Trow As DataRow In T_Towary.Rows
            Me.TreeView_Receptury.Nodes(0).Nodes.Add("TZ_" & Trow.Item("Twr_TwrId"), IIf(Pokazuj_Kod, Trow.Item("Kod"), "") & IIf(Pokazuj_EAN, Trow.Item("EAN"), "") & IIf(Trow.Item("Nazwa").ToString.Trim = "" And Pokazuj_Kod, Trow.Item("KOD"), Trow.Item("Nazwa")))
            T_Receptury = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("PdR_PdRId, PdR_TwrId, '[' + PdR_Kod +'] '+ PdR_Nazwa as Nazwa, PdR_Domyslna", "CDN.ProdReceptury", "PdR_TwrId = " & Trow.Item("Twr_TwrId"), "PdR_TwrId, PdR_Kod", False, 0)
            For Each TRrow As DataRow In T_Receptury.Rows
                Dim dodaj_Nody As Boolean = True
                ' Finds the product node just added. Its key matches, because the recipe query
                ' filtered on the same Twr_TwrId.
                Dim Nody As TreeNode() = Me.TreeView_Receptury.Nodes.Find("TZ_" & TRrow.Item("PdR_TwrId"), True)
                Dim pomNode As New TreeNode
                pomNode.Name = "R_" & TRrow.Item("PdR_PdRId")
                pomNode.Text = TRrow.Item("Nazwa")
                ' PdR_Domyslna 1 marks the default recipe. Its green colour is what zaznaczTree
                ' uses to choose which nodes to tick.
                If TRrow.Item("PdR_Domyslna") = 1 Then
                    pomNode.BackColor = Color.LightGreen
                End If
                ' Each recipe's components are queried once, with the price and Braki columns in
                ' force now. A later change of mode or date needs a rebuild to take effect.
                Dim T_Receptury_Skladniki As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select(Select_Towary, From_Towary, "(CDN.ProdSkladniki.PdS_PdRId = " & TRrow.Item("PdR_PdRId") & ")", "", False, 0)
                If PokazujIloscPozycji Then
                    pomNode.Text = pomNode.Text & " (" & T_Receptury_Skladniki.Rows.Count & ")"
                End If
                ' Select() with no filter returns all rows as a DataRow array. That array is the
                ' cache read by Wczytaj_Dane_Towary and by the quantity dialog's default.
                pomNode.Tag = T_Receptury_Skladniki.Select()
                Nody(0).Nodes.Add(pomNode)
                ' A recipe node is removed unless one of its own components has Braki > 0.
                If Me.RadioButton_TZ_BrakProduktuNaDzien.Checked Then
                    For Each re As DataRow In CType(pomNode.Tag, DataRow())
                        If JK_Bibliotekax_4.Module_JK_Funkcje.JK_Null(re.Item("Braki"), 0) > 0 Then
                            dodaj_Nody = False
                        End If
                    Next
                    If dodaj_Nody Then pomNode.Remove()
                End If
            Next
        Next
        If Me.RadioButton_TZ_BrakSurowca.Checked Then
            JK_Bibliotekax_4.Module_JK_Funkcje.oo()
        End If
        If Me.RadioButton_TZ_BrakProduktuNaDzien.Checked Then
            ' Products left with no recipes are removed. The loop runs backwards so that removing
            ' a node does not shift the indexes still to be visited.
            For i As Integer = Me.TreeView_Receptury.Nodes(0).Nodes.Count - 1 To 0 Step -1
                If Me.TreeView_Receptury.Nodes(0).Nodes(i).Nodes.Count = 0 Then
                    Me.TreeView_Receptury.Nodes(0).Nodes(i).Remove()
                End If
            Next
        End If
        ' Everything is expanded, so recipe nodes can be seen and ticked straight away.
        Me.TreeView_Receptury.Nodes(0).ExpandAll()
        Me.TS_ProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps Lista_Zaznaczonych in step with the ticks, then refreshes the grid. Only recipe leaves
    ''' are added to the list, each once, with a quantity taken from a dialog.
    ''' </summary>
    Private Sub TreeView_Receptury_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Receptury.AfterCheck
        ' Checking or unchecking a node with children ticks or unticks its default recipes;
        ' Zaznaczanie stops the AfterCheck events raised by those ticks from cascading again.
        If Not Zaznaczanie Then
            If e.Node.Nodes.Count <> 0 Then
                zaznaczTree(e.Node, e.Node.Checked)
            End If
        End If
        If e.Node.Checked Then

            Dim jest As String = ""
            ' A recipe already in the list is not added again, so ticking it again keeps the first
            ' quantity.
            For Each it As Object In Lista_Zaznaczonych
                If it(0) = e.Node.Name Then
                    jest = it(0)
                    Exit For
                End If
            Next
            If jest = "" Then
                ' Only nodes without children, meaning recipes, get a list entry. Product and root
                ' nodes only cascade to their default recipes.
                If e.Node.Nodes.Count = 0 Then
                    Dim pom As New JK_Bibliotekax_4.JK_Form_Wprowadz_Liczba
                    pom.Text = "Podaj ilość surowca"
                    pom.Label_Grupy.Text = e.Node.Text
                    pom.NumericUpDown.DecimalPlaces = 4
                    ' The dialog accepts 0.0001 to 9,999,999 with four decimals; the default is
                    ' the first component row's IloscSurowca, or 1 for a recipe with no rows.
                    pom.NumericUpDown.Minimum = 0.0001D
                    pom.NumericUpDown.Maximum = 9999999
                    If Not IsNothing(e.Node.Tag) AndAlso e.Node.Tag.Length > 0 Then
                        pom.NumericUpDown.Value = e.Node.Tag(0).item("IloscSurowca")
                    Else
                        pom.NumericUpDown.Value = 1
                    End If
                    ' The dialog is at least 250 wide and grows with the label. A label of 120
                    ' gives 250; a label of 300 gives 350.
                    pom.Width = IIf(pom.Label_Grupy.Width < 200, 200, pom.Label_Grupy.Width) + 50
                    pom.Height = 145
                    pom.Refresh()
                    If pom.ShowDialog(Me) = DialogResult.OK Then
                        Lista_Zaznaczonych.Add(New Object() {e.Node.Name, pom.NumericUpDown.Value})
                    Else
                        ' Cancelling the dialog still ticks the recipe, with quantity 1.
                        Lista_Zaznaczonych.Add(New Object() {e.Node.Name, 1})
                    End If
                End If
            End If
        Else
            For Each it As Object In Lista_Zaznaczonych
                If it(0) = e.Node.Name Then
                    ' The loop exits right after Remove, because continuing over a modified
                    ' ArrayList would throw.
                    Lista_Zaznaczonych.Remove(it)
                    Exit For
                End If
            Next
        End If
        ' The grid is refreshed after every tick or untick, including each one raised by a
        ' cascade.
        Wczytaj_Dane_Towary("")
    End Sub

    Private Sub TreeView_Receptury_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Receptury.AfterSelect

        If e.Node.Name = "-1" Then
            JK_Bibliotekax_4.Module_JK_Funkcje.oo()

        Else
            JK_Bibliotekax_4.Module_JK_Funkcje.oo()

        End If
        ' Selection affects the grid only while nothing is ticked, since Wczytaj_Dane_Towary
        ' prefers the ticked list.
        Wczytaj_Dane_Towary(e.Node.Name)
    End Sub

    Private Sub Form1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ' The main panel is hidden while the form is dragged to a new size and shown again in
        ' ResizeEnd, so its controls are laid out once instead of at every drag step.
        Me.Panel_ALL.Visible = False
    End Sub

    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Me.Panel_ALL.Visible = True
    End Sub

    ''' <summary>
    ''' Checks and normalises edits to the three editable cells: manual quantity, manual price, and
    ''' the recipe multiplier IloscRW. It then recalculates the edited row's quantities and value.
    ''' Cell colour shows the state: red for a rejected entry, white for no override, green for an
    ''' accepted positive value.
    ''' </summary>
    Private Sub DGV_Towary_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Towary.CellEndEdit
        Try
            If e.ColumnIndex = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").ColumnIndex Then
                ' Dots become commas and spaces are removed before CDbl, so "1.5" and "1 000,5"
                ' parse where the comma is the decimal separator.
                If CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value.ToString.Replace(".", ",").Replace(" ", "")) < 0 Then
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value = 0
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.BackColor = Color.Red
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.SelectionBackColor = Color.Red
                ElseIf CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value.ToString.Replace(".", ",").Replace(" ", "")) = 0 Then
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value = 0
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.BackColor = Color.White
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.SelectionBackColor = Color.White
                Else
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value = CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value.ToString.Replace(".", ",").Replace(" ", ""))
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.BackColor = Color.LightGreen
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.SelectionBackColor = Color.LightGreen
                End If
            End If
            If e.ColumnIndex = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").ColumnIndex Then
                If CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value.ToString.Replace(".", ",").Replace(" ", "")) < 0 Then
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value = 0
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Style.BackColor = Color.Red
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Style.SelectionBackColor = Color.Red
                ElseIf CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value.ToString.Replace(".", ",").Replace(" ", "")) = 0 Then
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value = 0
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Style.BackColor = Color.White
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Style.SelectionBackColor = Color.White
                Else
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value = CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value.ToString.Replace(".", ",").Replace(" ", ""))
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Style.BackColor = Color.LightGreen
                    DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Style.SelectionBackColor = Color.LightGreen
                End If
            End If
            ' IloscRW applies to a whole recipe. Every row with the same Receptura text gets the
            ' new value, and those rows' quantities and values are recalculated. An entry of zero
            ' or less becomes 1 and is marked red.
            If e.ColumnIndex = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscRW").ColumnIndex Then
                If CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscRW").Value.ToString.Replace(".", ",").Replace(" ", "")) <= 0 Then
                    For Each wrsTMP As DataGridViewRow In DGV_Towary.Rows
                        If wrsTMP.Cells("DGV_Towary_Receptura").Value = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Receptura").Value Then
                            wrsTMP.Cells("DGV_Towary_IloscRW").Value = 1
                            wrsTMP.Cells("DGV_Towary_IloscRW").Style.BackColor = Color.Red
                            wrsTMP.Cells("DGV_Towary_IloscRW").Style.SelectionBackColor = Color.Red

                            wrsTMP.Cells("DGV_Towary_Ilosc").Value = wrsTMP.Cells("DGV_Towary_Ilosc0").Value * wrsTMP.Cells("DGV_Towary_IloscRW").Value
                            wrsTMP.Cells("DGV_Towary_IloscJMpods").Value = wrsTMP.Cells("DGV_Towary_IloscJMpods0").Value * wrsTMP.Cells("DGV_Towary_IloscRW").Value

                            wrsTMP.Cells("DGV_Towary_Wartosc").Value = Math.Round(IIf(wrsTMP.Cells("DGV_Towary_CenaZreki").Value > 0, wrsTMP.Cells("DGV_Towary_CenaZreki").Value, wrsTMP.Cells("DGV_Towary_Cena").Value) * IIf(wrsTMP.Cells("DGV_Towary_IloscZreki").Value > 0, wrsTMP.Cells("DGV_Towary_IloscZreki").Value, wrsTMP.Cells("DGV_Towary_IloscJMpods").Value), 2, MidpointRounding.AwayFromZero)

                        End If
                    Next
                Else
                    For Each wrsTMP As DataGridViewRow In DGV_Towary.Rows
                        If wrsTMP.Cells("DGV_Towary_Receptura").Value = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Receptura").Value Then

                            wrsTMP.Cells("DGV_Towary_IloscRW").Value = CDbl(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscRW").Value.ToString.Replace(".", ",").Replace(" ", ""))
                            wrsTMP.Cells("DGV_Towary_IloscRW").Style.BackColor = Color.LightGreen
                            wrsTMP.Cells("DGV_Towary_IloscRW").Style.SelectionBackColor = Color.LightGreen

                            wrsTMP.Cells("DGV_Towary_Ilosc").Value = wrsTMP.Cells("DGV_Towary_Ilosc0").Value * wrsTMP.Cells("DGV_Towary_IloscRW").Value
                            wrsTMP.Cells("DGV_Towary_IloscJMpods").Value = wrsTMP.Cells("DGV_Towary_IloscJMpods0").Value * wrsTMP.Cells("DGV_Towary_IloscRW").Value

                            wrsTMP.Cells("DGV_Towary_Wartosc").Value = Math.Round(IIf(wrsTMP.Cells("DGV_Towary_CenaZreki").Value > 0, wrsTMP.Cells("DGV_Towary_CenaZreki").Value, wrsTMP.Cells("DGV_Towary_Cena").Value) * IIf(wrsTMP.Cells("DGV_Towary_IloscZreki").Value > 0, wrsTMP.Cells("DGV_Towary_IloscZreki").Value, wrsTMP.Cells("DGV_Towary_IloscJMpods").Value), 2, MidpointRounding.AwayFromZero)

                        End If
                    Next
                End If


            End If


            ' The edited row is recalculated whichever column changed, so price and quantity
            ' overrides show up in Wartosc at once.
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Ilosc").Value = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Ilosc0").Value * DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscRW").Value
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscJMpods").Value = DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscJMpods0").Value * DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscRW").Value
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Wartosc").Value = Math.Round(IIf(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value > 0, DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_CenaZreki").Value, DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Cena").Value) * IIf(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value > 0, DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value, DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscJMpods").Value), 2, MidpointRounding.AwayFromZero)

        Catch ex As Exception
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Value = 0
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.BackColor = Color.Red
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscZreki").Style.SelectionBackColor = Color.Red
            DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Wartosc").Value = Math.Round(DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_Cena").Value * DGV_Towary.Rows(e.RowIndex).Cells("DGV_Towary_IloscJMpods").Value, 2, MidpointRounding.AwayFromZero)
        End Try
    End Sub
    ''' <summary>
    ''' Logs in, saves an RW document and then a PW document from the grid rows, writes a relation
    ''' row in each direction between them, logs out, and resets the tree. The demo licence stops it
    ''' before anything is created.
    ''' </summary>
    Private Sub Button_Generuj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Generuj.Click
        If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo Then
            Call JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Zamkniety, JK_Funkcje_Graficzne._Ikona.Zamkniety_48, "", "||Wersja DEMO nie generuje dokumentów!", "", JK_Funkcje_Graficzne._Button_Ikona.OK_16, "", JK_Funkcje_Graficzne._Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", JK_Funkcje_Graficzne._Button_Ikona.Brak, Nothing)
            Exit Sub
        End If
        ' The panel stays disabled for the whole run and is re-enabled after logout, including
        ' when there are no rows or the login fails.
        Me.Panel_ALL.Enabled = False
        If DGV_Towary.Rows.Count > 0 Then
            Dim Tryb As String = "KB;HA"
            Dim PomApp As New CDNBase.Application
            If JK_CDN_Logowanie_OPT(Tryb, Nothing, PomApp, JK_OPT_Login, False, Nothing, False) Then
                Try
                    JK_OPT_Sesja = JK_OPT_Login.CreateSession

                    Dim Numerator_RW As OP_KASBOLib.Numerator
                    Module_Form_Status.Form_Status_Dodaj_Opis("Zakładam dokument RW...", False, "", False, False)
                    Dim DefDokumentuRW As Object = JK_OPT_Sesja.CreateObject("CDN.DefinicjeDokumentow").Item("DDf_Symbol='" & JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Symbol dokumentu RW", False).ToString.Trim & "'")
                    Dim DokID_RW As CDNHlmn.DokumentHaMag = JK_OPT_Sesja.CreateObject("CDN.DokumentyHaMag").addnew
                    ' Format then CDate drops the time of day, leaving today's date at midnight.
                    DokID_RW.DataDok = CDate(Format(Now, "yyyy-MM-dd"))
                    DokID_RW.DataWys = CDate(Format(Now, "yyyy-MM-dd"))
                    ' RW is created with the 304000/304 pair and PW with 303000/303. The relation
                    ' inserts reuse 304 and 303 as document types.
                    DokID_RW.Rodzaj = 304000
                    DokID_RW.TypDokumentu = 304
                    Numerator_RW = DokID_RW.Numerator
                    Numerator_RW.DefinicjaDokumentu = DefDokumentuRW
                    DokID_RW.Podmiot = JK_OPT_Sesja.CreateObject("CDN.Kontrahenci").Item("Knt_KntID= 1")
                    ' Only the answer "Tak" sets Bufor to 0. Any other value leaves Bufor as the
                    ' new document has it.
                    If JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Czy wyciągać dokumenty z bufora <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK" Then
                        DokID_RW.Bufor = 0
                    End If
                    ' With no recipe ticked the grid holds the selected node's rows, so a single RW
                    ' line is taken from the first grid row.
                    If TypeOf (Me.TreeView_Receptury.SelectedNode) Is TreeNode And Lista_Zaznaczonych.Count = 0 Then
                        ' In single mode, the RW quantity comes from IloscRW on the first row, and
                        ' the item comes from that row's IDsurowca.
                        Dim Wr As DataGridViewRow = DGV_Towary.Rows(0)
                        Dim NewPositionRW As CDNHlmn.ElementHaMagClass
                        NewPositionRW = DokID_RW.Elementy.AddNew
                        NewPositionRW.Ilosc = Wr.Cells("DGV_Towary_IloscRW").Value
                        NewPositionRW.Towar = JK_OPT_Sesja.CreateObject("CDN.Towary").Item("Twr_TwrID=" & CInt(Wr.Cells("DGV_Towary_IDsurowca").Value))
                        NewPositionRW.JM = Wr.Cells("DGV_Towary_JMsurowca").Value
                        Dim Magazyn As CDNHlmn.MagazynClass = JK_OPT_Sesja.CreateObject("CDN.Magazyny").Item("Mag_Symbol='" & JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Symbol magazynu RW", False).ToString.Trim & "'")
                        NewPositionRW.MagID = Magazyn.ID
                        NewPositionRW.TowarOpis = "z receptury: " & Me.TreeView_Receptury.SelectedNode.Text
                        Module_Form_Status.Form_Status_Dodaj_Opis("      dodaję pozycję: KOD: " & NewPositionRW.TowarKod & ", Ilość: " & CStr(NewPositionRW.Ilosc) & ", Cena: " & CStr(NewPositionRW.CenaT), False, "", False, False)
                    Else
                        ' Zkody holds the recipe names already handled. The first grid row of each
                        ' recipe produces one RW line, with that recipe's IloscRW and raw-material
                        ' item.
                        Dim Zkody As New ArrayList

                        For Each Wr As DataGridViewRow In DGV_Towary.Rows
                            If Zkody.IndexOf(Wr.Cells("DGV_Towary_Receptura").Value) = -1 Then
                                Dim NewPositionRW As CDNHlmn.ElementHaMagClass
                                NewPositionRW = DokID_RW.Elementy.AddNew
                                NewPositionRW.Ilosc = Wr.Cells("DGV_Towary_IloscRW").Value
                                NewPositionRW.Towar = JK_OPT_Sesja.CreateObject("CDN.Towary").Item("Twr_TwrID=" & CInt(Wr.Cells("DGV_Towary_IDsurowca").Value))
                                NewPositionRW.JM = Wr.Cells("DGV_Towary_JMsurowca").Value
                                Dim Magazyn As CDNHlmn.MagazynClass = JK_OPT_Sesja.CreateObject("CDN.Magazyny").Item("Mag_Symbol='" & JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Symbol magazynu RW", False).ToString.Trim & "'")
                                NewPositionRW.MagID = Magazyn.ID
                                NewPositionRW.TowarOpis = "dla receptury: " & Wr.Cells("DGV_Towary_Receptura").Value
                                Module_Form_Status.Form_Status_Dodaj_Opis("      dodaję pozycję: KOD: " & NewPositionRW.TowarKod & ", Ilość: " & CStr(NewPositionRW.Ilosc) & ", Cena: " & CStr(NewPositionRW.CenaT), False, "", False, False)
                                Zkody.Add(Wr.Cells("DGV_Towary_Receptura").Value)
                            End If
                        Next
                    End If
                    Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję dokument RW do bazy...", False, "", False, False)
                    ' The RW is saved on its own before the PW is created, so its full number can
                    ' be logged.
                    JK_OPT_Sesja.save()
                    Module_Form_Status.Form_Status_Dodaj_Opis("#ZZapisałem dokument RW (" & DokID_RW.NumerPelny & ") do bazy.", False, "", False, False)


                    Dim Numerator_PW As OP_KASBOLib.Numerator
                    Module_Form_Status.Form_Status_Dodaj_Opis("Zakładam dokument PW...", False, "", False, False)
                    Dim DefDokumentuPW As Object = JK_OPT_Sesja.CreateObject("CDN.DefinicjeDokumentow").Item("DDf_Symbol='" & JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Symbol dokumentu PW", False).ToString.Trim & "'")
                    Dim DokID_PW As CDNHlmn.DokumentHaMag = JK_OPT_Sesja.CreateObject("CDN.DokumentyHaMag").addnew

                    DokID_PW.DataDok = CDate(Format(Now, "yyyy-MM-dd"))
                    DokID_PW.DataWys = CDate(Format(Now, "yyyy-MM-dd"))
                    DokID_PW.Rodzaj = 303000
                    DokID_PW.TypDokumentu = 303
                    Numerator_PW = DokID_PW.Numerator
                    Numerator_PW.DefinicjaDokumentu = DefDokumentuPW
                    DokID_PW.Podmiot = JK_OPT_Sesja.CreateObject("CDN.Kontrahenci").Item("Knt_KntID= 1")
                    If JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Czy wyciągać dokumenty z bufora <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK" Then
                        DokID_PW.Bufor = 0
                    End If
                    ' Only rows whose DGV_Towary_TWR_USL cell equals 1 become PW lines. Other rows
                    ' are left out of the PW.
                    For Each wrs As DataGridViewRow In DGV_Towary.Rows
                        If wrs.Cells("DGV_Towary_TWR_USL").Value = 1 Then
                            Dim NewPositionPW As CDNHlmn.ElementHaMagClass
                            NewPositionPW = DokID_PW.Elementy.AddNew
                            ' The manual quantity and manual price are used when above zero;
                            ' otherwise IloscJMpods and Cena are used, matching how the grid
                            ' computes Wartosc.
                            NewPositionPW.Ilosc = IIf(wrs.Cells("DGV_Towary_IloscZreki").Value > 0, wrs.Cells("DGV_Towary_IloscZreki").Value, wrs.Cells("DGV_Towary_IloscJMpods").Value)
                            NewPositionPW.Towar = JK_OPT_Sesja.CreateObject("CDN.Towary").Item("Twr_TwrID=" & CInt(wrs.Cells("DGV_Towary_id").Value))
                            NewPositionPW.JM = wrs.Cells("DGV_Towary_JM_pods").Value
                            NewPositionPW.CenaT = IIf(wrs.Cells("DGV_Towary_CenaZreki").Value > 0, wrs.Cells("DGV_Towary_CenaZreki").Value, wrs.Cells("DGV_Towary_Cena").Value)
                            ' The PW warehouse comes from each row's own Mag_Symbol, whereas every
                            ' RW line uses the warehouse named in the settings.
                            Dim Magazyn As CDNHlmn.MagazynClass = JK_OPT_Sesja.CreateObject("CDN.Magazyny").Item("Mag_Symbol='" & wrs.Cells("DGV_Towary_Magazyn").Value & "'")
                            NewPositionPW.MagID = Magazyn.ID
                            If TypeOf (Me.TreeView_Receptury.SelectedNode) Is TreeNode And Lista_Zaznaczonych.Count = 0 Then
                                NewPositionPW.TowarOpis = "surowiec: " & JK_OPT_Sesja.CreateObject("CDN.Towary").Item("Twr_TwrID=" & CInt(wrs.Cells("DGV_Towary_IDsurowca").Value)).Kod & vbNewLine & "receptura: " & Me.TreeView_Receptury.SelectedNode.Text
                            Else
                                NewPositionPW.TowarOpis = "surowiec: " & JK_OPT_Sesja.CreateObject("CDN.Towary").Item("Twr_TwrID=" & CInt(wrs.Cells("DGV_Towary_IDsurowca").Value)).Kod & vbNewLine & "receptura: " & wrs.Cells("DGV_Towary_Receptura").Value
                            End If

                            Module_Form_Status.Form_Status_Dodaj_Opis("      dodaję pozycję: KOD: " & NewPositionPW.TowarKod & ", Ilość: " & CStr(NewPositionPW.Ilosc) & ", Cena: " & CStr(NewPositionPW.CenaT), False, "", False, False)
                        Else
                        End If
                    Next

                    Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję dokument PW do bazy...", False, "", False, False)
                    JK_OPT_Sesja.save()
                    Module_Form_Status.Form_Status_Dodaj_Opis("#ZZapisałem dokument PW (" & DokID_PW.NumerPelny & ") do bazy.", False, "", False, False)

                    ' Run after both saves, using both documents' IDs. One row points RW to PW and
                    ' the other PW to RW.
                    Module_JK_Tabele.Tabela_WykonajPolecenie("INSERT INTO CDN.TraNagRelacje (TrR_TrNTyp, TrR_TrNId, TrR_FaTyp, TrR_FaId, TrR_Flaga) VALUES (304," & DokID_RW.ID & ",303," & DokID_PW.ID & ",0)", False, 0)
                    Module_JK_Tabele.Tabela_WykonajPolecenie("INSERT INTO CDN.TraNagRelacje (TrR_TrNTyp, TrR_TrNId, TrR_FaTyp, TrR_FaId, TrR_Flaga) VALUES (303," & DokID_PW.ID & ",304," & DokID_RW.ID & ",0)", False, 0)
                Catch ex As Exception
                    Call JK_Module1._Bledy_Obsluga_Komunikatow_Catch("Błąd!", ex, JK_Funkcje_Graficzne._Tlo.Zamkniety, JK_Funkcje_Graficzne._Ikona.Zamkniety_32)
                    If Not IsNothing(ex.InnerException) Then
                        Call Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message & " " & ex.InnerException.Message, False, "", False, False)
                    Else
                        Call Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message, False, "", False, False)
                    End If
                End Try
            End If
        End If
        ' Logout runs on every path after the demo check, including a failed login or an empty
        ' grid.
        JK_Bibliotekax_4.JK_Module_Optima.Wylogowanie(Nothing, False)
        Me.Panel_ALL.Enabled = True
        ' Clicking UnCheckAll rebuilds the tree and clears the ticks, so the next run starts
        ' empty.
        Call Button_TZ_UnCheckAll.PerformClick()
    End Sub

    ''' <summary>
    ''' The price mode changes the columns in Select_Towary, and every recipe's rows are cached in
    ''' the tree, so the tree is rebuilt.
    ''' </summary>
    Private Sub RadioButton_CenaCennik_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_CenaCennik.CheckedChanged
        If _load Then
            Exit Sub
        End If
        If Me.RadioButton_CenaCennik.Checked Then
            Wczytaj_Dane()
            Wczytaj_Dane_Towary("")
        End If

    End Sub

    Private Sub RadioButton_CenaWazona_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_CenaWazona.CheckedChanged
        If _load Then
            Exit Sub
        End If
        If Me.RadioButton_CenaWazona.Checked Then
            Wczytaj_Dane()
            Wczytaj_Dane_Towary("")
        End If
    End Sub

    ''' <summary>
    ''' An empty handler stops the grid from showing its default error dialog when a cell value does
    ''' not fit its column.
    ''' </summary>
    Private Sub DGV_Towary_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV_Towary.DataError
    End Sub
    '
    '  Zapis szerokości kolumn po każdej zmianie DGV
    '
    Private Sub DGV_Towary_ColumnWidthChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DGV_Towary.ColumnWidthChanged
        ' Widths are saved only after load, so changes made while the form is being built are not
        ' stored.
        If _load = False Then JK_Bibliotekax_4.JK_Funkcje_DGV.JK_Funkcje_DGV_Save_Column_Width(e)
    End Sub
    Private Sub TextBox_Towary_Filtruj_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_Towary_Filtruj.KeyDown
        ' Keys.Enter and Keys.Return are the same value, so either test matches the Enter key.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = Keys.Return Then
            Button_Filtruj_Towary.PerformClick()
        End If
    End Sub

    Private Sub TextBox_TZ_Filtruj_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_TZ_Filtruj.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = Keys.Return Then
            Button_Filtruj_TZ.PerformClick()
        End If
    End Sub

End Class
