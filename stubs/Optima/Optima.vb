' STAND-IN, not the ERP's own code. The ERP's objects (its COM libraries CDNBase, CDNHlmn and
' OP_KASBOLib) can't be had here, so this file holds the members that the program calls, written
' from its calls, working on the stand-in company database (PostgreSQL, stubs/baza.sql): Item finds
' a row by the SQL condition given, and Save writes the new documents into CDN.TraNag (header) and
' CDN.TraElem (lines) and numbers them <symbol>/<n>/<year>.

Namespace CDNBase

    Public Class Application
        ''' <summary>Logs in to the company database Firma (a connection string) if it answers.</summary>
        Public Function Login(ByVal Moduly As String, ByVal Firma As String) As Login
            Using Polaczenie As New NpgsqlConnection(Firma)
                Polaczenie.Open()
            End Using
            Return New Login With {.Firma = Firma}
        End Function
    End Class

    Public Class Login
        Friend Firma As String
        Public Function CreateSession() As AdoSession
            Return New AdoSession With {.Firma = Firma}
        End Function
    End Class

    Public Class AdoSession
        Friend Firma As String
        ''' <summary>The documents made by AddNew and not yet saved.</summary>
        Friend ReadOnly Nowe As New List(Of CDNHlmn.DokumentHaMag)

        Public Function CreateObject(ByVal Nazwa As String) As Object
            Select Case Nazwa
                Case "CDN.DefinicjeDokumentow" : Return New Kolekcja(Of CDNHlmn.DefinicjaDokumentu)(Me, "CDN.DokDefinicje", Function(r) New CDNHlmn.DefinicjaDokumentu With {.ID = r("DDf_DDfID"), .Symbol = r("DDf_Symbol")})
                Case "CDN.DokumentyHaMag" : Return New CDNHlmn.DokumentyHaMag With {.Sesja = Me}
                Case "CDN.Kontrahenci" : Return New Kolekcja(Of CDNHlmn.Kontrahent)(Me, "CDN.Kontrahenci", Function(r) New CDNHlmn.Kontrahent With {.ID = r("Knt_KntId")})
                Case "CDN.Towary" : Return New Kolekcja(Of CDNHlmn.Towar)(Me, "CDN.Towary", Function(r) New CDNHlmn.Towar With {.ID = r("Twr_TwrId"), .Kod = r("Twr_Kod")})
                Case "CDN.Magazyny" : Return New Kolekcja(Of CDNHlmn.MagazynClass)(Me, "CDN.Magazyny", Function(r) New CDNHlmn.MagazynClass With {.ID = r("Mag_MagId")})
            End Select
            Throw New ArgumentException("Nieznany obiekt: " & Nazwa)
        End Function

        ''' <summary>Writes the new documents in one transaction.</summary>
        Public Sub Save()
            Using Polaczenie As New NpgsqlConnection(Firma)
                Polaczenie.Open()
                Using Transakcja As NpgsqlTransaction = Polaczenie.BeginTransaction()
                    For Each Dokument As CDNHlmn.DokumentHaMag In Nowe
                        Dokument.Zapisz(Polaczenie)
                    Next
                    Transakcja.Commit()
                End Using
            End Using
            Nowe.Clear()
        End Sub
    End Class

    ''' <summary>A table of the company database, whose Item is the row that a condition finds.</summary>
    Public Class Kolekcja(Of T)
        Private ReadOnly Sesja As AdoSession, Tabela As String, Obiekt As Func(Of DataRow, T)

        Friend Sub New(ByVal Sesja As AdoSession, ByVal Tabela As String, ByVal Obiekt As Func(Of DataRow, T))
            Me.Sesja = Sesja
            Me.Tabela = Tabela
            Me.Obiekt = Obiekt
        End Sub

        Public Function Item(ByVal Warunek As String) As T
            Dim Wynik As New DataTable
            Using Adapter As New NpgsqlDataAdapter("SELECT * FROM " & Tabela & " WHERE " & Warunek, Sesja.Firma)
                Adapter.Fill(Wynik)
            End Using
            If Wynik.Rows.Count = 0 Then Throw New KeyNotFoundException("Nie znaleziono w " & Tabela & ": " & Warunek)
            Return Obiekt(Wynik.Rows(0))
        End Function
    End Class

End Namespace

Namespace CDNHlmn

    Public Class DefinicjaDokumentu
        Public ID As Integer, Symbol As String
    End Class

    Public Class Kontrahent
        Public ID As Integer
    End Class

    Public Class Towar
        Public ID As Integer, Kod As String
    End Class

    Public Class MagazynClass
        Public ID As Integer
    End Class

    Public Class DokumentyHaMag
        Friend Sesja As CDNBase.AdoSession
        ''' <summary>A new document, in the buffer, saved by the session's next Save.</summary>
        Public Function AddNew() As DokumentHaMag
            AddNew = New DokumentHaMag
            Sesja.Nowe.Add(AddNew)
        End Function
    End Class

    Public Class DokumentHaMag
        Public DataDok, DataWys As Date
        Public Rodzaj, TypDokumentu As Integer
        Public Bufor As Integer = 1
        Public Podmiot As Kontrahent
        Public Numerator As New OP_KASBOLib.Numerator
        Public Elementy As New ElementyHaMag
        ''' <summary>Given by Save.</summary>
        Public ID As Integer, NumerPelny As String

        Friend Sub Zapisz(ByVal Polaczenie As NpgsqlConnection)
            Dim Nr As Integer
            Using Komenda As New NpgsqlCommand("SELECT COALESCE(MAX(TrN_NumerNr), 0) + 1 FROM CDN.TraNag WHERE TrN_DDfId = @ddf AND EXTRACT(YEAR FROM TrN_DataDok) = @rok", Polaczenie)
                Komenda.Parameters.AddWithValue("ddf", Numerator.DefinicjaDokumentu.ID)
                Komenda.Parameters.AddWithValue("rok", DataDok.Year)
                Nr = Komenda.ExecuteScalar()
            End Using
            NumerPelny = Numerator.DefinicjaDokumentu.Symbol & "/" & Nr & "/" & DataDok.Year
            Using Komenda As New NpgsqlCommand("INSERT INTO CDN.TraNag (TrN_DDfId, TrN_TypDokumentu, TrN_Rodzaj, TrN_NumerNr, TrN_NumerPelny, TrN_DataDok, TrN_DataWys, TrN_Bufor, TrN_PodId) " &
                                               "VALUES (@ddf, @typ, @rodzaj, @nr, @numer, @datadok, @datawys, @bufor, @pod) RETURNING TrN_TrNID", Polaczenie)
                Komenda.Parameters.AddWithValue("ddf", Numerator.DefinicjaDokumentu.ID)
                Komenda.Parameters.AddWithValue("typ", TypDokumentu)
                Komenda.Parameters.AddWithValue("rodzaj", Rodzaj)
                Komenda.Parameters.AddWithValue("nr", Nr)
                Komenda.Parameters.AddWithValue("numer", NumerPelny)
                Komenda.Parameters.AddWithValue("datadok", DataDok)
                Komenda.Parameters.AddWithValue("datawys", DataWys)
                Komenda.Parameters.AddWithValue("bufor", Bufor)
                Komenda.Parameters.AddWithValue("pod", Podmiot.ID)
                ID = Komenda.ExecuteScalar()
            End Using
            For Each Element As ElementHaMagClass In Elementy
                Using Komenda As New NpgsqlCommand("INSERT INTO CDN.TraElem (TrE_TrNId, TrE_TwrId, TrE_Ilosc, TrE_JM, TrE_Cena, TrE_MagId, TrE_TwrOpis) VALUES (@trn, @twr, @ilosc, @jm, @cena, @mag, @opis)", Polaczenie)
                    Komenda.Parameters.AddWithValue("trn", ID)
                    Komenda.Parameters.AddWithValue("twr", Element.Towar.ID)
                    Komenda.Parameters.AddWithValue("ilosc", Element.Ilosc)
                    Komenda.Parameters.AddWithValue("jm", Element.JM)
                    Komenda.Parameters.AddWithValue("cena", Element.CenaT)
                    Komenda.Parameters.AddWithValue("mag", Element.MagID)
                    Komenda.Parameters.AddWithValue("opis", Element.TowarOpis)
                    Komenda.ExecuteNonQuery()
                End Using
            Next
        End Sub
    End Class

    Public Class ElementyHaMag
        Inherits List(Of ElementHaMagClass)
        Public Function AddNew() As ElementHaMagClass
            AddNew = New ElementHaMagClass
            Add(AddNew)
        End Function
    End Class

    Public Class ElementHaMagClass
        Public Ilosc, CenaT As Decimal
        Public JM, TowarOpis As String
        Public MagID As Integer
        Public Towar As Towar
        Public ReadOnly Property TowarKod As String
            Get
                Return Towar.Kod
            End Get
        End Property
    End Class

End Namespace

Namespace OP_KASBOLib

    ''' <summary>A document's numbering: its definition gives the symbol of the number.</summary>
    Public Class Numerator
        Public DefinicjaDokumentu As CDNHlmn.DefinicjaDokumentu
    End Class

End Namespace
