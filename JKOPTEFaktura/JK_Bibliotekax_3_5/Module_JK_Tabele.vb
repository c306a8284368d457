Imports System.Data.SqlClient

''' <summary>
''' The SQL Server database of the accounting system, reached with the connection settings.
''' </summary>
Public Module Module_JK_Tabele
    Public _Sprawdzac_Wersje As Boolean = True
    Public _Tabela_Bledy_Do_Logu As Boolean = False
    Public _Tabela_Bledy_Do_Statusu As Boolean = False
    Public _Tabela_Bledy_Do_Komunikat As Boolean = True

    ''' <summary>
    ''' The connection settings and the accounting system's login, as the connection dialog lists
    ''' them.
    ''' </summary>
    Public ReadOnly Parametry_Polaczenia As New ArrayList From {
        New String() {"Serwer", "localhost"}, New String() {"Serwer_Baza", "CDN_Firma"},
        New String() {"Serwer_Uzytkownik", "sa"}, New String() {"Serwer_Haslo", ""},
        New String() {"Nakladka_Operator", "ADMIN"}, New String() {"Nakladka_Haslo", ""},
        New String() {"Sciezka_Optima", ""}}

    Public Function Connection_String() As String
        Dim b As New SqlConnectionStringBuilder
        b.DataSource = JK_Rejestry.Rejestr_Odczytaj("Serwer").ToString()
        b.InitialCatalog = JK_Rejestry.Rejestr_Odczytaj("Serwer_Baza").ToString()
        b.UserID = JK_Rejestry.Rejestr_Odczytaj("Serwer_Uzytkownik").ToString()
        b.Password = JK_Kr(JK_Rejestry.Rejestr_Odczytaj("Serwer_Haslo").ToString(), False, "")
        b.ConnectTimeout = 5
        Return b.ConnectionString
    End Function

    ''' <summary>
    ''' Tries the connection; while it fails and _Pytaj is set, the connection dialog asks for the
    ''' settings. _Form.Tag ends True when connected, False when the user gives up.
    ''' </summary>
    Public Sub Ustal_Connection(ByVal _Form As Form, ByVal _Pytaj As Boolean)
        Do
            Try
                Using c As New SqlConnection(Connection_String())
                    c.Open()
                    If _Sprawdzac_Wersje Then Form_Status_Dodaj_Opis(c.ServerVersion)
                End Using
                _Form.Tag = True
                Return
            Catch ex As Exception
                _Form.Tag = False
                If Not _Pytaj Then Return
                JK_Komunikat(_Tlo.Blad, _Ikona.Error, "Połączenie z bazą danych", ex.Message, "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
                Using f As New Form_Opcje("Połączenie z bazą danych", Parametry_Polaczenia, "Serwer_Haslo", "Nakladka_Haslo")
                    If f.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' SELECT [DISTINCT] _Kolumny FROM _Z WHERE _Warunek [ORDER BY _Kolejnosc]; the condition may
    ''' carry GROUP BY and HAVING. An error gives an empty table.
    ''' </summary>
    Public Function Tabela_Select(ByVal _Kolumny As String, ByVal _Z As String, ByVal _Warunek As String, ByVal _Kolejnosc As String, ByVal _Distinct As Boolean) As DataTable
        Dim sql As String = "SELECT " & IIf(_Distinct, "DISTINCT ", "") & _Kolumny & " FROM " & _Z &
                            IIf(_Warunek.Trim() <> "", " WHERE " & _Warunek, "") & IIf(_Kolejnosc.Trim() <> "", " ORDER BY " & _Kolejnosc, "")
        Dim tabela As New DataTable
        Try
            Using a As New SqlDataAdapter(sql, Connection_String())
                a.Fill(tabela)
            End Using
        Catch ex As Exception
            Tabela_Blad(ex, sql)
        End Try
        Return tabela
    End Function

    ''' <summary>
    ''' Runs a command, in a transaction when _Transakcja is set; True when it ran.
    ''' </summary>
    Public Function Tabela_WykonajPolecenie(ByVal _Polecenie As String, ByVal _Transakcja As Boolean) As Boolean
        Try
            Using c As New SqlConnection(Connection_String())
                c.Open()
                Dim t As SqlTransaction = If(_Transakcja, c.BeginTransaction(), Nothing)
                Using cmd As New SqlCommand(_Polecenie, c, t)
                    cmd.ExecuteNonQuery()
                End Using
                If t IsNot Nothing Then t.Commit()
            End Using
            Return True
        Catch ex As Exception
            Tabela_Blad(ex, _Polecenie)
            Return False
        End Try
    End Function

    Private Sub Tabela_Blad(ByVal ex As Exception, ByVal _Sql As String)
        If _Tabela_Bledy_Do_Logu Then
            IO.File.AppendAllText(IO.Path.Combine(Application.StartupPath, "JK_Log.txt"), Now.ToString() & " " & ex.Message & vbNewLine & _Sql & vbNewLine)
        End If
        If _Tabela_Bledy_Do_Statusu Then Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
        If _Tabela_Bledy_Do_Komunikat Then
            JK_Komunikat(_Tlo.Blad, _Ikona.Error, "Błąd", ex.Message, "", _Button_Ikona.Brak, "", _Button_Ikona.OK, True)
        End If
    End Sub
End Module
