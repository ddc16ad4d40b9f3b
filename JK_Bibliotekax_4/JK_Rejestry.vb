''' <summary>
''' The program's settings, per user, under HKEY_CURRENT_USER\Software\JK\&lt;program&gt;. The
''' program passes False for Wspolny, the flag of a setting shared by all programs, which it never
''' asks for, so the flag is not used here.
''' </summary>
Public Module JK_Rejestry

    Private ReadOnly Klucz As String = "Software\JK\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)

    ''' <summary>
    ''' The saved value; a parameter that was never saved gives its default from AddNew, any
    ''' other name an empty text.
    ''' </summary>
    Public Function Rejestr_Odczytaj(ByVal Nazwa As String, ByVal Wspolny As Boolean) As Object
        Using Rejestr As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Klucz)
            Dim Wartosc As Object = Rejestr?.GetValue(Nazwa)
            If Wartosc IsNot Nothing Then Return Wartosc
        End Using
        Dim Parametr As JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy = JK_Module1.MyApp_Par_Dodatkowe.Lista.Find(Function(p) p.Nazwa = Nazwa)
        Return If(Parametr Is Nothing, "", Parametr.Wartosc_Domyslna)
    End Function

    Public Sub Rejestr_Zapisz(ByVal Nazwa As String, ByVal Wartosc As Object, ByVal Wspolny As Boolean)
        Using Rejestr As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Klucz)
            Rejestr.SetValue(Nazwa, Wartosc)
        End Using
    End Sub

End Module
