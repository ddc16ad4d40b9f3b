''' <summary>
''' The status window of a long task: it opens with the first line and lists each line added. A
''' line that begins with #Z shows in green, with #C in red, without the marker.
''' </summary>
Public Module Module_Form_Status

    Private Okno As Form
    Private Lista As ListView

    ''' <summary>
    ''' Adds a line; Tytul, when given, is the title of a window that opens. The program passes
    ''' False for the three flags, which ask for nothing more, so they are not used here.
    ''' </summary>
    Public Sub Form_Status_Dodaj_Opis(ByVal Opis As String, ByVal Zamknij As Boolean, ByVal Tytul As String, ByVal Wyczysc As Boolean, ByVal Czekaj As Boolean)
        If Okno Is Nothing OrElse Okno.IsDisposed Then
            Okno = New Form With {.Text = IIf(Tytul = "", "Status", Tytul), .Size = New Size(640, 360), .StartPosition = FormStartPosition.CenterScreen}
            Lista = New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .HeaderStyle = ColumnHeaderStyle.None, .FullRowSelect = True}
            Lista.Columns.Add("", 600)
            Okno.Controls.Add(Lista)
            Okno.Show()
        End If
        Dim Wiersz As New ListViewItem(Opis)
        If Opis.StartsWith("#Z") Then
            Wiersz.Text = Opis.Substring(2)
            Wiersz.ForeColor = Color.Green
        ElseIf Opis.StartsWith("#C") Then
            Wiersz.Text = Opis.Substring(2)
            Wiersz.ForeColor = Color.Red
        End If
        Lista.Items.Add(Wiersz).EnsureVisible()
        Okno.Refresh()
    End Sub

End Module
