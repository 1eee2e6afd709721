Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports AxShockwaveFlashObjects
Imports LibBririvex
Imports ProbleminiLinea.Tests.Programma

''' <summary>
''' The jobs that the six exercises share, each one test over the six forms.
''' </summary>
Public Class ProveEsercizi

    ''' <summary>
    ''' Each theory runs once per exercise number, and ApriEsercizio turns the number into the
    ''' button PulsanteEs0N and the form FormEs0N, so 3 opens FormEs03.
    ''' </summary>
    Public Shared ReadOnly Esercizi As New TheoryData(Of Integer) From {1, 2, 3, 4, 5, 6}

    Private Shared ReadOnly Parole() As String = {"zero", "uno", "due", "tre", "quattro", "cinque", "sei", "sette", "otto", "nove", "dieci",
        "undici", "dodici", "tredici", "quattordici", "quindici", "sedici", "diciassette", "diciotto", "diciannove", "venti"}

    ''' <summary>
    ''' Indexed by exercise number, so entry 0 only pads the array; Titoli(Numero) names the PDF in
    ''' Documents and is the title expected in the worksheet text.
    ''' </summary>
    Private Shared ReadOnly Titoli() As String = {"", "Più e meno uno", "Più e meno due", "Tutti i numeri", "Tra...", "Tra... ma non...", "Più e meno due"}

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the settings are reset before every test.
    ''' </summary>
    Public Sub New()
        ImpostazioniIniziali()
    End Sub

    Private Shared Function Contatore(ByVal Esercizio As Form) As ctrlEsattiErratiVerticale
        Return Controllo(Of ctrlEsattiErratiVerticale)(Esercizio, "CtrlEsattiErratiVerticale1")
    End Function

    ''' <summary>
    ''' The order follows Conigli, so index 0 is Betta, 1 is Gino and 2 is Osvaldo when present; the
    ''' tests rely on this when they pair N(I) with a box or a clip.
    ''' </summary>
    Private Shared Function Numeri(ByVal Esercizio As Form) As Integer()
        Return Conigli(Esercizio).Select(Function(Coniglio) CInt(Campo(Esercizio, "Numero" & Coniglio))).ToArray()
    End Function

    ''' <summary>
    ''' The document that the stand-in soffice in Cartella was asked to open in Writer.
    ''' </summary>
    Public Shared Function Foglio(ByVal Cartella As String) As XDocument
        Dim Richiesta As String = Path.Combine(Cartella, "soffice.args")
        ' The script creates the file before it writes the line, so the test waits for the line's end.
        Attendi(Function() File.Exists(Richiesta) AndAlso File.ReadAllText(Richiesta).EndsWith(vbLf))
        ' Trimming drops the line end the script wrote, so only the arguments remain.
        Dim Argomenti As String = File.ReadAllText(Richiesta).Trim()
        Assert.StartsWith("--writer ", Argomenti)
        ' Everything after the prefix is taken as one path, even if it holds spaces.
        Return XDocument.Load(Argomenti.Substring("--writer ".Length))
    End Function

    ''' <summary>
    ''' Tables are found by local name, whatever their namespace; each becomes the texts of its
    ''' cells in document order, so one table per problem makes Count the number of problems listed.
    ''' </summary>
    Private Shared Function Tabelle(ByVal Documento As XDocument) As List(Of String())
        Return Documento.Descendants().Where(Function(E) E.Name.LocalName = "table").Select(
            Function(T) T.Descendants().Where(Function(E) E.Name.LocalName = "table-cell").Select(Function(C) C.Value).ToArray()).ToList()
    End Function

    ''' <summary>
    ''' More problems are solved than the 101 rows the archive starts with, and the worksheet
    ''' still lists every one.
    ''' </summary>
    <Theory, MemberData(NameOf(Esercizi))>
    Public Sub OgniProblemaRispettaLaSuaRegola(ByVal Numero As Integer)
        Dim Esercizio As Form = ApriEsercizio(Numero)
        Dim Cartella As String = Finto("soffice")
        Try
            Esegui(Sub()
                       For Problema As Integer = 1 To 102
                           Dim N() As Integer = Numeri(Esercizio)
                           Dim Ordinati() As Integer = N.OrderBy(Function(X) X).ToArray()
                           Dim Consegna As String = Controllo(Of Label)(Esercizio, "LabelConsegna").Text
                           Assert.All(N, Sub(X) Assert.InRange(X, 0, 20))
                           ' The clue may write a number as a word or as digits; the \b boundaries
                           ' stop 1 from matching inside 11 and due from matching inside dodici.
                           Assert.Contains(N, Function(X) Regex.IsMatch(Consegna, "\b(" & Parole(X) & "|" & X & ")\b"))
                           ' Exercise 3 has no case of its own, so only the range and the clue are
                           ' checked.
                           Select Case Numero
                               Case 1
                                   ' Two consecutive numbers, e.g. 7 and 8 give 8 - 7 = 1.
                                   Assert.Equal(1, Ordinati(1) - Ordinati(0))
                               Case 2
                                   Assert.Equal(2, Ordinati(1) - Ordinati(0))
                               Case 4
                                   ' Three consecutive numbers: sorted {4, 5, 6} leaves {5, 6}
                                   ' after the first, which is {4 + 1, 4 + 2}.
                                   Assert.Equal({Ordinati(0) + 1, Ordinati(0) + 2}, Ordinati.Skip(1))
                               Case 5
                                   ' The outer two are three apart and the clue excludes the free slot
                                   ' between them.
                                   Dim Escluso As Integer = CInt(Campo(Esercizio, "NumeroNo"))
                                   Assert.Equal(3, Ordinati(2) - Ordinati(0))
                                   ' E.g. rabbits at 3, 4 and 6 with NumeroNo 5: the outer two
                                   ' differ by 3 and {4, 5} equals {3 + 1, 3 + 2}.
                                   Assert.Equal({Ordinati(0) + 1, Ordinati(0) + 2}, {Ordinati(1), Escluso}.OrderBy(Function(X) X))
                                   Assert.Contains("non è sul numero " & Parole(Escluso) & ".", Consegna)
                               Case 6
                                   Assert.NotEqual(N(0), N(1))
                                   ' The two numbers differ and their sum stays between 1 and 20.
                                   Assert.InRange(N(0) + N(1), 1, 20)
                           End Select
                           Risolvi(Esercizio)
                           ' Avanti is enabled only after a right answer, so each solved problem
                           ' moves to the next one.
                           Controllo(Of Button)(Esercizio, "PulsanteAvanti").PerformClick()
                       Next
                       Voce(Esercizio, "ApriFoglioOpenOfficeToolStripMenuItem").PerformClick()
                   End Sub)
            ' One table for each of the 102 solved problems.
            Assert.Equal(102, Tabelle(Foglio(Cartella)).Count)
        Finally
            ' In Finally, so the real PATH comes back even when an assertion fails.
            Finto(Nothing)
        End Try
    End Sub

    <Theory, MemberData(NameOf(Esercizi))>
    Public Sub ConfermaControllaLeCaselle(ByVal Numero As Integer)
        Dim Esercizio As Form = ApriEsercizio(Numero)
        Esegui(Sub()
                   Dim Conferma As Button = Controllo(Of Button)(Esercizio, "PulsanteConferma")
                   Dim Avanti As Button = Controllo(Of Button)(Esercizio, "PulsanteAvanti")
                   Dim Caselle() As TextBox = Conigli(Esercizio).Select(Function(C) Controllo(Of TextBox)(Esercizio, "TextBox" & C)).ToArray()
                   Dim Gino As TextBox = Caselle(1)

                   ' With every box empty, only Gino's box turns yellow and neither count moves.
                   Conferma.PerformClick()
                   Assert.Equal(Color.Yellow, Gino.BackColor)
                   Assert.Equal(0, Contatore(Esercizio).QuantiEsatti + Contatore(Esercizio).QuantiErrati)

                   ' Every box is checked before the answer counts as one error.
                   Dim N() As Integer = Numeri(Esercizio)
                   For I As Integer = 0 To Caselle.Length - 1
                       ' Each number plus one, wrapped by Mod 21 so 20 becomes 0: always wrong,
                       ' always inside 0 to 20.
                       Caselle(I).Text = CStr((N(I) + 1) Mod 21)
                   Next
                   Conferma.PerformClick()
                   Assert.All(Caselle, Sub(Casella) Assert.Equal(Color.Orange, Casella.BackColor))
                   Assert.Equal(1, Contatore(Esercizio).QuantiErrati)
                   Gino.Text = ""
                   ' Editing a marked box brings it back to white.
                   Assert.Equal(Color.White, Gino.BackColor)

                   ' Risolvi types the right numbers and confirms, which counts one right answer,
                   ' locks the boxes and swaps which button is enabled.
                   Risolvi(Esercizio)
                   Assert.Equal(1, Contatore(Esercizio).QuantiEsatti)
                   Assert.True(Avanti.Enabled)
                   Assert.False(Conferma.Enabled)
                   Assert.All(Caselle, Sub(Casella) Assert.True(Casella.ReadOnly))

                   ' Avanti clears and unlocks the boxes and disables itself, and the right count
                   ' stays at 1.
                   Avanti.PerformClick()
                   Assert.False(Avanti.Enabled)
                   Assert.All(Caselle, Sub(Casella) Assert.Equal("", Casella.Text))
                   Assert.All(Caselle, Sub(Casella) Assert.False(Casella.ReadOnly))
                   Assert.Equal(1, Contatore(Esercizio).QuantiEsatti)
               End Sub)
    End Sub

    <Theory, MemberData(NameOf(Esercizi))>
    Public Sub ConiglioLasciatoSullaLinea(ByVal Numero As Integer)
        Dim Esercizio As Form = ApriEsercizio(Numero)
        Esegui(Sub()
                   Dim Flash As AxShockwaveFlash = Controllo(Of AxShockwaveFlash)(Esercizio, "AxShockwaveFlash1")
                   Dim N() As Integer = Numeri(Esercizio)
                   Dim Errori As Integer = 0
                   For I As Integer = 0 To N.Length - 1
                       Dim Clip As String = Conigli(Esercizio)(I).ToLower()
                       ' Properties 0 and 1 of the clip are joined as a pair and compared again
                       ' after each drop.
                       Dim Partenza As String = Flash.TGetProperty(Clip, 0) & "," & Flash.TGetProperty(Clip, 1)
                       ' While the child drags, the movie moves the rabbit away from its start.
                       For Each Caduta As String In {"niente", "21", CStr((N(I) + 1) Mod 21)}
                           ' Property 0 is set to 999 before each drop, to see whether the drop
                           ' moves the clip.
                           Flash.TSetProperty(Clip, 0, "999")
                           Flash.LasciaConiglio(Clip, Caduta)
                           ' A drop on 21 leaves the clip where it was set, while a drop on
                           ' nothing or on a wrong number puts it back at its start.
                           If Caduta = "21" Then
                               Assert.Equal("999", Flash.TGetProperty(Clip, 0))
                           Else
                               Assert.Equal(Partenza, Flash.TGetProperty(Clip, 0) & "," & Flash.TGetProperty(Clip, 1))
                           End If
                       Next
                       ' However many of the three wrong drops counted, the errors rise by exactly
                       ' one for each rabbit.
                       Errori += 1
                       Assert.Equal(Errori, Contatore(Esercizio).QuantiErrati)

                       Flash.LasciaConiglio(Clip, CStr(N(I)))
                       Assert.Equal(Errori, Contatore(Esercizio).QuantiErrati)
                       ' The right drop adds no error and places the clip on its number, e.g. N =
                       ' 3 gives 35 + 127 * 3 = 416, so "416,785".
                       Assert.Equal(35 + 127 * N(I) & ",785", Flash.TGetProperty(Clip, 0) & "," & Flash.TGetProperty(Clip, 1))
                   Next
                   ' Drops alone never count a right answer.
                   Assert.Equal(0, Contatore(Esercizio).QuantiEsatti)
               End Sub)
    End Sub

    <Theory, MemberData(NameOf(Esercizi))>
    Public Sub AzzeraTieneGliEserciziRisolti(ByVal Numero As Integer)
        Dim Esercizio As Form = ApriEsercizio(Numero)
        Dim Cartella As String = Finto("soffice")
        Try
            Dim Consegna As String = Esegui(Function()
                                                ' Confirming with empty boxes counts nothing, but it
                                                ' happens before the clue is read.
                                                Controllo(Of Button)(Esercizio, "PulsanteConferma").PerformClick()
                                                Dim Risolta As String = Controllo(Of Label)(Esercizio, "LabelConsegna").Text
                                                Risolvi(Esercizio)
                                                ' Azzera brings both counts back to zero right after
                                                ' the solve.
                                                Voce(Esercizio, "mnuAzzera").PerformClick()
                                                Assert.Equal(0, Contatore(Esercizio).QuantiEsatti + Contatore(Esercizio).QuantiErrati)
                                                Voce(Esercizio, "ApriFoglioOpenOfficeToolStripMenuItem").PerformClick()
                                                Return Risolta
                                            End Function)
            ' Spazi on both sides, so line breaks in the worksheet or the clue don't matter.
            Dim Testo As String = Spazi(Foglio(Cartella).Root.Value)
            ' The reset counts reach the worksheet, while the solved clue stays listed.
            Assert.Contains("Esatti: 0 Errati: 0", Testo)
            Assert.Contains(Spazi(Consegna), Testo)
        Finally
            Finto(Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Two solved exercises, the first after a wrong drop and a wrong number for Betta: Apri foglio
    ''' hands Writer the worksheet, and Salva PDF writes the same one as a PDF.
    ''' </summary>
    <Theory, MemberData(NameOf(Esercizi))>
    Public Sub FoglioDegliEserciziCompletati(ByVal Numero As Integer)
        Dim Esercizio As Form = ApriEsercizio(Numero)
        Dim Pdf As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Titoli(Numero) & ".pdf")
        ' Deleted first, so the later extraction can only read a PDF this test wrote.
        File.Delete(Pdf)
        Dim Cartella As String = Finto("soffice")
        Dim Consegne As New List(Of String)
        Try
            Esegui(Sub()
                       Dim N() As Integer = Numeri(Esercizio)
                       ' Betta is dropped on a wrong number, wrapped by Mod 21 as in the other
                       ' tests: one error.
                       Controllo(Of AxShockwaveFlash)(Esercizio, "AxShockwaveFlash1").LasciaConiglio("betta", CStr((N(0) + 1) Mod 21))
                       Controllo(Of TextBox)(Esercizio, "TextBoxBetta").Text = CStr((N(0) + 1) Mod 21)
                       For Each Coniglio As String In Conigli(Esercizio).Skip(1)
                           Controllo(Of TextBox)(Esercizio, "TextBox" & Coniglio).Text = CStr(Campo(Esercizio, "Numero" & Coniglio))
                       Next
                       Controllo(Of Button)(Esercizio, "PulsanteConferma").PerformClick()
                       ' Two solved problems make Esatti 2, with the two errors from the first.
                       For Volta As Integer = 1 To 2
                           Consegne.Add(Controllo(Of Label)(Esercizio, "LabelConsegna").Text)
                           Risolvi(Esercizio)
                           Controllo(Of Button)(Esercizio, "PulsanteAvanti").PerformClick()
                       Next
                       Voce(Esercizio, "ApriFoglioOpenOfficeToolStripMenuItem").PerformClick()
                   End Sub)
            Dim Documento As XDocument = Foglio(Cartella)
            Dim Testo As String = Spazi(Documento.Root.Value)
            ' The title runs straight into the counts in the worksheet's text.
            Assert.Contains(Titoli(Numero) & "Esatti: 2 Errati: 2", Testo)
            For Each Consegna As String In Consegne
                Assert.Contains(Spazi(Consegna & "Betta:"), Testo)
            Next
            Dim Segni As List(Of String()) = Tabelle(Documento)
            ' One table per solved problem; the failed confirm did not add a row.
            Assert.Equal(2, Segni.Count)
            ' Labels and marks alternate: drag, wrong drops, then the wrong numbers, then the time.
            Assert.Equal({"X", "X", "X"}, {Segni(0)(1), Segni(0)(3), Segni(0)(5)})
            ' The last cell is the time, e.g. 0"41'.
            Assert.Matches("^\d+""\d+'$", Segni(0).Last())
            ' The second problem had no wrong drag, so its first mark is empty.
            Assert.Equal("", Segni(1)(1))

            ' The real PATH comes back, so Salva PDF runs the installed soffice and writes the
            ' file.
            Finto(Nothing)
            Esegui(Sub() Voce(Esercizio, "SalvaPDFToolStripMenuItem").PerformClick())
            Dim Estratto As String = Path.GetTempFileName()
            ' pdftotext turns the PDF into plain text, which Spazi then normalises.
            Process.Start("pdftotext", """" & Pdf & """ """ & Estratto & """").WaitForExit()
            Dim TestoPdf As String = Spazi(File.ReadAllText(Estratto))
            Assert.Contains(Titoli(Numero), TestoPdf)
            For Each Consegna As String In Consegne
                Assert.Contains(Spazi(Consegna), TestoPdf)
            Next
        Finally
            Finto(Nothing)
            ' Removes the PDF even when an assertion fails.
            File.Delete(Pdf)
        End Try
    End Sub

    ''' <summary>
    ''' With speech on, Parla and an empty box's prompt reach the speech engine; with it off,
    ''' neither does.
    ''' </summary>
    <Theory, MemberData(NameOf(Esercizi))>
    Public Sub ParlaSoloConLaSintesiAttiva(ByVal Numero As Integer)
        Dim Esercizio As Form = ApriEsercizio(Numero)
        Dim Letto As String = Path.Combine(Finto("espeak-ng", True), "espeak-ng.testo")
        Try
            Dim Consegna As String = Esegui(Function()
                                                Controllo(Of Button)(Esercizio, "ButtonParla").PerformClick()
                                                Return Controllo(Of Label)(Esercizio, "LabelConsegna").Text
                                            End Function)
            ' Equality proves that Parla sent the clue alone.
            Attendi(Function() File.Exists(Letto) AndAlso File.ReadAllText(Letto) = Consegna)
            Esegui(Sub()
                       ' With speech off, neither Parla nor an empty-box confirm may reach the
                       ' engine.
                       Impostazioni.UtilizzaSintesiVocale = False
                       Controllo(Of Button)(Esercizio, "ButtonParla").PerformClick()
                       Controllo(Of Button)(Esercizio, "PulsanteConferma").PerformClick()
                       Impostazioni.UtilizzaSintesiVocale = True
                       ' With speech back on, confirming with empty boxes speaks the prompt about
                       ' Gino.
                       Controllo(Of Button)(Esercizio, "PulsanteConferma").PerformClick()
                   End Sub)
            Attendi(Function() File.ReadAllText(Letto).Length > Consegna.Length)
            ' A pause lets any late speech land, so the exact comparison would also catch text
            ' from the period with speech off.
            Threading.Thread.Sleep(500)
            Assert.Equal(Consegna & "Scrivi nella casella il numero dove è Gino", File.ReadAllText(Letto))
        Finally
            Finto(Nothing)
        End Try
    End Sub

End Class
