''' <summary>
''' What the tests share: a clean start (no saved settings, no documents, the demo state), the
''' program's start as its Main does it, the answers to its modal dialogs, and the database.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Public MustInherit Class Test_Bazowy
    Implements IDisposable

    ''' <summary>The next modal dialogs are handed to these, in turn; one with none left is cancelled.</summary>
    Protected ReadOnly Odpowiedzi As New Queue(Of Action(Of Form))
    ''' <summary>The texts (title and labels) of every modal dialog seen.</summary>
    Protected ReadOnly Dialogi As New List(Of String)
    Private ReadOnly Widziane As New List(Of Form)
    Private ReadOnly Zegar As New Timer With {.Interval = 30, .Enabled = True}

    Protected Sub New()
        AddHandler Zegar.Tick, AddressOf Odpowiedz
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\JK\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath), False)
        Zapytanie("TRUNCATE cdn.tranag, cdn.traelem, cdn.tranagrelacje RESTART IDENTITY")
        JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = True
    End Sub

    Protected Function Uruchom() As Form1
        Dim Okno As New Form1
        Okno.Show()
        Application.DoEvents()
        Return Okno
    End Function

    Private Sub Odpowiedz(ByVal sender As Object, ByVal e As EventArgs)
        For Each Okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal AndAlso o.Visible AndAlso Not Widziane.Contains(o)).ToList()
            Widziane.Add(Okno)
            Dialogi.Add(Okno.Text & "|" & String.Join("|", Wszystkie(Okno).OfType(Of Label).Select(Function(l) l.Text)))
            If Odpowiedzi.Count > 0 Then Odpowiedzi.Dequeue()(Okno) Else Okno.DialogResult = DialogResult.Cancel
        Next
    End Sub

    Private Shared Function Wszystkie(ByVal Kontrolka As Control) As IEnumerable(Of Control)
        Return Kontrolka.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Wszystkie(k)))
    End Function

    ''' <summary>An answer that gives the quantity dialog its number and presses OK.</summary>
    Protected Shared Function Ilosc(ByVal Liczba As Decimal) As Action(Of Form)
        Return Sub(Okno)
                   CType(Okno, JK_Bibliotekax_4.JK_Form_Wprowadz_Liczba).NumericUpDown.Value = Liczba
                   Okno.DialogResult = DialogResult.OK
               End Sub
    End Function

    Protected Shared Function Zapytanie(ByVal Sql As String) As DataTable
        Zapytanie = New DataTable
        Using Adapter As New Npgsql.NpgsqlDataAdapter(Sql, Configuration.ConfigurationManager.ConnectionStrings("JK_Optima").ConnectionString)
            Adapter.Fill(Zapytanie)
        End Using
    End Function

    ''' <summary>Presses a key in a control, as the user does.</summary>
    Protected Shared Sub Klawisz(ByVal Kontrolka As Control, ByVal Klucz As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Kontrolka, {New KeyEventArgs(Klucz)})
    End Sub

    ''' <summary>Types a text into a grid cell and ends the edit, as the user does.</summary>
    Protected Shared Sub Edytuj(ByVal Wiersz As DataGridViewRow, ByVal Kolumna As String, ByVal Tekst As String)
        Dim DGV As DataGridView = Wiersz.DataGridView
        DGV.CurrentCell = Wiersz.Cells(Kolumna)
        DGV.BeginEdit(True)
        DGV.EditingControl.Text = Tekst
        DGV.EndEdit()
    End Sub

    Protected Shared Function Wiersz(ByVal Okno As Form1, ByVal Kod As String) As DataGridViewRow
        Return Okno.DGV_Towary.Rows.Cast(Of DataGridViewRow).First(Function(w) w.Cells("DGV_Towary_Kod").Value = Kod)
    End Function

    Protected Shared Function Wezel(ByVal Okno As Form1, ByVal Nazwa As String) As TreeNode
        Return Okno.TreeView_Receptury.Nodes.Find(Nazwa, True)(0)
    End Function

    ''' <summary>The tree as text: each product with its recipes, "Produkt: R1; R2".</summary>
    Protected Shared Function Drzewo(ByVal Okno As Form1) As String()
        Return Okno.TreeView_Receptury.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(p) p.Text & ": " & String.Join("; ", p.Nodes.Cast(Of TreeNode).Select(Function(r) r.Text))).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Zegar.Dispose()
        For Each Okno As Form In Application.OpenForms.Cast(Of Form).ToList()
            Okno.Dispose()
        Next
    End Sub

End Class
