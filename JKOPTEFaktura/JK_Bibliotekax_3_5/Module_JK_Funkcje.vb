Public Module Module_JK_Funkcje

    ''' <summary>
    ''' Makes _Tekst end with _Znak.
    ''' </summary>
    Public Function JK_LastChar(ByVal _Tekst As String, ByVal _Znak As String) As String
        If _Tekst.EndsWith(_Znak) Then Return _Tekst
        Return _Tekst & _Znak
    End Function

    ''' <summary>
    ''' Encodes (_Koduj True) or decodes a stored setting: the UTF-8 bytes are XORed with the key
    ''' (a built-in one when _Klucz is empty) and written as Base64.
    ''' </summary>
    Public Function JK_Kr(ByVal _Tekst As String, ByVal _Koduj As Boolean, ByVal _Klucz As String) As String
        Dim klucz As Byte() = Text.Encoding.UTF8.GetBytes(If(_Klucz = "", "JK_Bibliotekax_3_5", _Klucz))
        Dim dane As Byte() = If(_Koduj, Text.Encoding.UTF8.GetBytes(_Tekst), Convert.FromBase64String(_Tekst))
        For i As Integer = 0 To dane.Length - 1
            dane(i) = dane(i) Xor klucz(i Mod klucz.Length)
        Next
        Return If(_Koduj, Convert.ToBase64String(dane), Text.Encoding.UTF8.GetString(dane))
    End Function
End Module
