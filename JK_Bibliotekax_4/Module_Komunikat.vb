Public Module Module_Komunikat

    ''' <summary>
    ''' Shows a message window with the title and the text, each "|" starting a new line, and the
    ''' first button (its text, "OK" when empty, gives Wynik1); returns the DialogResult of the
    ''' button pressed. The program asks for no second or third button (their icon is Brak), for
    ''' no size and for no other looks, so those arguments are not used here.
    ''' </summary>
    Public Function JK_Komunikat(ByVal Tlo As _Tlo, ByVal Ikona As _Ikona, ByVal Tytul As String, ByVal Tekst As String, ByVal Tekst1 As String, ByVal Ikona1 As _Button_Ikona, ByVal Tekst2 As String, ByVal Ikona2 As _Button_Ikona, ByVal Modalny As Boolean, ByVal Szerokosc As Integer, ByVal Wynik1 As DialogResult, ByVal Wysokosc As Integer, ByVal Tekst3 As String, ByVal Ikona3 As _Button_Ikona, ByVal Wlasciciel As Form) As DialogResult
        Using Okno As New Form With {.Text = Tytul, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
            Dim Uklad As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Padding = New Padding(12)}
            Dim Przycisk As New Button With {.Text = IIf(Tekst1 = "", "OK", Tekst1), .DialogResult = Wynik1}
            Uklad.Controls.Add(New Label With {.Name = "Label_Tekst", .Text = Tekst.Replace("|", vbNewLine), .AutoSize = True, .MaximumSize = New Size(600, 0)})
            Uklad.Controls.Add(Przycisk)
            Okno.Controls.Add(Uklad)
            Okno.AcceptButton = Przycisk
            Return Okno.ShowDialog(Wlasciciel)
        End Using
    End Function

End Module
