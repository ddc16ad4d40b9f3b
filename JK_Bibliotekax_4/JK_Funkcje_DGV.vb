''' <summary>
''' Keeps the widths of a grid's columns between starts, in the user's settings.
''' </summary>
Public Module JK_Funkcje_DGV

    Private Function Klucz(ByVal Kolumna As DataGridViewColumn) As String
        Return "DGV_" & Kolumna.DataGridView.FindForm().Name & "_" & Kolumna.DataGridView.Name & "_" & Kolumna.Name
    End Function

    ''' <summary>
    ''' Saves the width of the column that the user has just changed.
    ''' </summary>
    Public Sub JK_Funkcje_DGV_Save_Column_Width(ByVal e As DataGridViewColumnEventArgs)
        JK_Rejestry.Rejestr_Zapisz(Klucz(e.Column), e.Column.Width, False)
    End Sub

    ''' <summary>
    ''' Gives each column of the grid its saved width; a column never saved keeps its own.
    ''' </summary>
    Public Sub JK_Funkcje_DGV_Read_Columns_Width(ByVal DGV As DataGridView)
        For Each Kolumna As DataGridViewColumn In DGV.Columns
            Dim Szerokosc As Object = JK_Rejestry.Rejestr_Odczytaj(Klucz(Kolumna), False)
            If IsNumeric(Szerokosc) Then Kolumna.Width = Szerokosc
        Next
    End Sub

End Module
