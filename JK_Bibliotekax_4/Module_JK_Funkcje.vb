Public Module Module_JK_Funkcje

    ''' <summary>
    ''' A database null (or Nothing) becomes Domyslna; any other value is returned as it is.
    ''' </summary>
    Public Function JK_Null(ByVal Wartosc As Object, ByVal Domyslna As Object) As Object
        If Wartosc Is Nothing OrElse IsDBNull(Wartosc) Then Return Domyslna
        Return Wartosc
    End Function

    ''' <summary>
    ''' The library's encryption of a text: AES under the SHA-256 of Klucz (of the library's name
    ''' when Klucz is empty), its random IV first, as Base64. The program only encrypts
    ''' (Szyfruj True); the library has no decryption.
    ''' </summary>
    Public Function JK_Kr(ByVal Tekst As String, ByVal Szyfruj As Boolean, ByVal Klucz As String) As String
        Using Szyfr As Security.Cryptography.Aes = Security.Cryptography.Aes.Create(), Skrot As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
            Szyfr.Key = Skrot.ComputeHash(Text.Encoding.UTF8.GetBytes(IIf(Klucz = "", "JK_Bibliotekax_4", Klucz)))
            Dim Dane As Byte() = Text.Encoding.UTF8.GetBytes(Tekst)
            Return Convert.ToBase64String(Szyfr.IV.Concat(Szyfr.CreateEncryptor().TransformFinalBlock(Dane, 0, Dane.Length)).ToArray())
        End Using
    End Function

    ''' <summary>
    ''' Does nothing: the program calls it in branches that have nothing else to do.
    ''' </summary>
    Public Sub oo()
    End Sub

End Module
