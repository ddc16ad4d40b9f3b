''' <summary>
''' The library's base form. The strip at the top, _Form_Opcje, opens the window of the program's
''' parameters; the status strip at the bottom, SS_Dolny, hidden until the program shows it,
''' holds the status text TSL_Status and the progress bar TS_ProgressBar.
''' </summary>
Public Class Form_Pusta
    Inherits Form

    Public _Form_Opcje As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
    Public SS_Dolny As New StatusStrip With {.Visible = False}
    Public TSL_Status As New ToolStripStatusLabel
    Public TS_ProgressBar As New ToolStripProgressBar With {.Visible = False}

    Public Sub New()
        _Form_Opcje.Items.Add("Parametry", Nothing, AddressOf Pokaz_Parametry)
        SS_Dolny.Items.AddRange({TSL_Status, TS_ProgressBar})
        Me.Controls.Add(_Form_Opcje)
        Me.Controls.Add(SS_Dolny)
    End Sub

    ''' <summary>
    ''' The parameters window: every registered parameter with its current value, in a text box or,
    ''' for a Combo_Box parameter, in a list of its values. OK saves the values that were changed;
    ''' Cancel keeps the old ones.
    ''' </summary>
    Private Sub Pokaz_Parametry(ByVal sender As Object, ByVal e As EventArgs)
        Using Okno As New Form With {.Text = "Parametry", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
            Dim Tabela As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(8)}
            For Each Parametr As JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy In JK_Module1.MyApp_Par_Dodatkowe.Lista
                Dim Pole As Control
                If Parametr.Typ = JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.Combo_Box Then
                    Dim Lista As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    Lista.Items.AddRange(Parametr.Wartosci)
                    Lista.SelectedItem = JK_Rejestry.Rejestr_Odczytaj(Parametr.Nazwa, False).ToString
                    Pole = Lista
                Else
                    Pole = New TextBox With {.Text = JK_Rejestry.Rejestr_Odczytaj(Parametr.Nazwa, False).ToString}
                End If
                Pole.Name = Parametr.Nazwa
                Pole.Width = 300
                Tabela.Controls.Add(New Label With {.Text = Parametr.Nazwa & IIf(Parametr.Opis = "", "", " (" & Parametr.Opis & ")"), .AutoSize = True, .Anchor = AnchorStyles.Left})
                Tabela.Controls.Add(Pole)
            Next
            Dim OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim Anuluj As New Button With {.Text = "Anuluj", .DialogResult = DialogResult.Cancel}
            Tabela.Controls.AddRange({OK, Anuluj})
            Okno.Controls.Add(Tabela)
            Okno.AcceptButton = OK
            Okno.CancelButton = Anuluj
            If Okno.ShowDialog(Me) = DialogResult.OK Then
                For Each Parametr As JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy In JK_Module1.MyApp_Par_Dodatkowe.Lista
                    Dim Wartosc As String = Tabela.Controls(Parametr.Nazwa).Text
                    If Wartosc <> JK_Rejestry.Rejestr_Odczytaj(Parametr.Nazwa, False).ToString Then JK_Rejestry.Rejestr_Zapisz(Parametr.Nazwa, Wartosc, False)
                Next
            End If
        End Using
    End Sub

End Class
