' Replacement for LibreriaMatematica.ConvertiDaCifreInLettere, the maker's number-words library,
' which can't be had: the Italian words for a number, with only the members the forms call.
Namespace LibreriaMatematica

    Public Module ConvertiDaCifreInLettere

        ''' <summary>
        ''' The forms use all three formats in the same kind of sentence, so all three give the
        ''' lower-case words.
        ''' </summary>
        Public Enum EnumFormatoNumeroInLettere
            Minuscolo
            Declino
            Minuscolo1
        End Enum

        Private ReadOnly Unita() As String = {"zero", "uno", "due", "tre", "quattro", "cinque", "sei", "sette", "otto", "nove",
            "dieci", "undici", "dodici", "tredici", "quattordici", "quindici", "sedici", "diciassette", "diciotto", "diciannove"}
        Private ReadOnly Decine() As String = {"", "", "venti", "trenta", "quaranta", "cinquanta", "sessanta", "settanta", "ottanta", "novanta"}

        ''' <summary>
        ''' The number from 0 to 99 in words: the tens lose their last vowel before "uno" and
        ''' "otto", and a final "tre" takes its accent, as in ventuno, ventotto, ventitré.
        ''' </summary>
        Public Function NumeroInLettere(ByVal Numero As Integer, Optional ByVal Formato As EnumFormatoNumeroInLettere = EnumFormatoNumeroInLettere.Minuscolo) As String
            If Numero < 20 Then Return Unita(Numero)
            Dim Decina As String = Decine(Numero \ 10)
            Select Case Numero Mod 10
                Case 0
                    Return Decina
                Case 1, 8
                    Return Decina.Substring(0, Decina.Length - 1) & Unita(Numero Mod 10)
                Case 3
                    Return Decina & "tré"
                Case Else
                    Return Decina & Unita(Numero Mod 10)
            End Select
        End Function

    End Module

End Namespace
