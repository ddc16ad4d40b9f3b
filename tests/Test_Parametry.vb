''' <summary>
''' The parameters window that the base form's options strip opens.
''' </summary>
Public Class Test_Parametry
    Inherits Test_Bazowy

    ''' <summary>
    ''' The returned action fills the parameters window: it finds the SQL filter box and the KOD
    ''' combo by control name, sets both, and closes the window with the given result.
    ''' </summary>
    Private Shared Function Zmien(ByVal Filtr As String, ByVal Kod As String, ByVal Wynik As DialogResult) As Action(Of Form)
        Return Sub(Okno)
                   Okno.Controls.Find("Dodatkowy filtr SQL towarów złożonych (surowców)", True)(0).Text = Filtr
                   CType(Okno.Controls.Find("Pokaż KOD <Tak/Nie>", True)(0), ComboBox).SelectedItem = Kod
                   Okno.DialogResult = Wynik
               End Sub
    End Function

    <Fact>
    Public Sub Zmienione_parametry_dzialaja_i_zostaja_do_nastepnego_startu()
        Dim Okno As Form1 = Uruchom()
        Assert.True(Okno._Form_Opcje.Visible)
        Odpowiedzi.Enqueue(Zmien("Twr_Kod like 'Indyk%'", "Nie", DialogResult.OK))
        Okno._Form_Opcje.Items(0).PerformClick()
        Okno.Button_Filtruj_TZ.PerformClick()
        ' The filter leaves only the turkey, and with KOD off each line starts at the EAN.
        Assert.Equal({"[5900000000035] Indyk cały: [IC-1] Udźce i korpus (2); [IC-2] Filet i korpus (2)"}, Drzewo(Okno))

        Odpowiedzi.Enqueue(Zmien("", "Tak", DialogResult.Cancel))
        ' Cancel discards the changed values.
        Okno._Form_Opcje.Items(0).PerformClick()
        Okno.Dispose()
        Okno = Uruchom()
        ' After a restart the tree is unchanged, so the accepted values were kept and the
        ' cancelled ones dropped.
        Assert.Equal({"[5900000000035] Indyk cały: [IC-1] Udźce i korpus (2); [IC-2] Filet i korpus (2)"}, Drzewo(Okno))
        Assert.Equal(2, Dialogi.Count)
    End Sub

End Class
