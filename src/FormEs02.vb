' A counting exercise on a number line from 0 to 20. Each task states where one rabbit, Betta or
' Gino, stands, and the other is two numbers before or after. The child drags both rabbits in a
' Flash movie onto the line and types both numbers. Shown loads the movie and starts TimerAvvio,
' whose tick calls GeneraEsercizio. GeneraEsercizio resets the controls, lets CreaProblema choose
' NumeroGino, NumeroBetta and the prompt, and starts Timer1. Drop events and
' PulsanteConferma_Click mark errors in the row of ArchivioPerStampa indexed by
' QuantiEserciziCompletati, RispostaEsatta completes that row, and StampaScheda writes the
' completed rows to an OpenOffice Writer sheet or a PDF.
Imports LibBririvex
Imports LibBririvex.clsColoriForm
Imports LibreriaMatematica.ConvertiDaCifreInLettere

Public Class FormEs02
    Inherits System.Windows.Forms.Form

    'Le variabili
    Dim NumeroBetta As Integer = 0
    Dim NumeroGino As Integer = 0

    ''' <summary>
    ''' One row per task, with rows 0 to 100 at first. Column 0 holds the prompt and the typed
    ''' answers, 1 an "X" once a rabbit was dragged, 2 one "X" per wrong drop, 3 and 4 one "X" per
    ''' wrong Betta or Gino number, and 5 the time.
    ''' </summary>
    Dim ArchivioPerStampa(100, 5) As String
    ''' <summary>
    ''' Both the number of finished tasks and the index of the row the current task is writing its
    ''' error marks into.
    ''' </summary>
    Dim QuantiEserciziCompletati As Integer = 0
    Dim MioRandom As New Random

    ''' <summary>
    ''' Incremented by each Timer1 tick, reset by GeneraEsercizio and shown by RispostaEsatta as
    ''' minutes and seconds.
    ''' </summary>
    Dim Tempo As Integer = 0

    ''' <summary>
    ''' Each repaint fills the form with a horizontal gradient of blue tones drawn on the supplied
    ''' Graphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        SfumaFormOrizzontale(QualiColori.Azzurri, Me, e.Graphics)
    End Sub

    ''' <summary>
    ''' Speech is stopped before the menu is shown again, so the prompt is not still read after this
    ''' form closes.
    ''' </summary>
    Private Sub mnuEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        'Interrompo la lettura
        FormVoce.InterrompiLettura()

        'Se premuto torna al Menu principale
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' No task is created here; the first one comes from TimerAvvio after Shown has loaded the
    ''' Flash movie.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Randomize
        Randomize()

        ImpostaForm(Me)

        'Azzero il controllo di verifica
        Me.CtrlEsattiErratiVerticale1.Azzera()

        'Imposto la tipologia colore dei rinforzi
        ImpostaImmaginiRinforzo()

        'Abilito la sintesi vocale
        Me.ButtonParla.Visible = My.Settings.UtilizzaSintesiVocale

        ' Each label gets a font from ModuloBase.CreaFont at its designed size rounded to a whole
        ' number.
        Me.Label1.Font = ModuloBase.CreaFont(CInt(Me.Label1.Font.Size))
        Me.Label2.Font = ModuloBase.CreaFont(CInt(Me.Label2.Font.Size))
        Me.LabelConsegna.Font = ModuloBase.CreaFont(CInt(Me.LabelConsegna.Font.Size))
    End Sub

    ''' <summary>
    ''' Starts a new task. Tempo is cleared before Timer1 starts, and the text boxes are unlocked
    ''' because RispostaEsatta leaves them read-only.
    ''' </summary>
    Private Sub GeneraEsercizio()

        'Azzero il tempo
        Tempo = 0

        'Disabilito il Buttom Avanti
        Me.PulsanteAvanti.Enabled = False
        'Abilito il Buttom Conferma
        Me.PulsanteConferma.Enabled = True

        'Azzero le caselle delle risposte
        Me.TextBoxGino.Text = ""
        ' TextChanged on these boxes also resets their colour to white.
        Me.TextBoxGino.ReadOnly = False
        Me.TextBoxBetta.Text = ""
        Me.TextBoxBetta.ReadOnly = False

        ' Clears the right/wrong face but keeps the counts that StampaScheda prints.
        Me.CtrlEsattiErratiVerticale1.NessunaFaccia()

        'Riporto i coniglietti alla posizione iniziale
        Me.AxShockwaveFlash1.TSetProperty("betta", 0, 30)
        ' Property 0 is the clip's x and 1 its y. Betta starts at (30, 25) and Gino at (200, 25),
        ' the same spots the FSCommand handler restores after a miss or a "niente" drop, so change
        ' both places together.
        Me.AxShockwaveFlash1.TSetProperty("betta", 1, 25)
        Me.AxShockwaveFlash1.TSetProperty("gino", 0, 200)
        Me.AxShockwaveFlash1.TSetProperty("gino", 1, 25)
        ' Frame 0 undoes the frame 2 animation that SistemaOggetto starts on a correct drop.
        Me.AxShockwaveFlash1.TGotoFrame("betta", 0)
        Me.AxShockwaveFlash1.TGotoFrame("gino", 0)


        'Creo il problema
        CreaProblema()

        'Attivo il timer
        Me.Timer1.Start()

    End Sub

    ''' <summary>
    ''' Twenty wordings of the same task. In even cases the rabbit not named by number stands two
    ''' higher, and in odd cases two lower. Next(19) gives 0 to 18 before adding 2, and Next(2, 21)
    ''' gives 2 to 20 before subtracting 2, so both rabbits stay within 0 to 20. For example, case 1
    ''' drawing 2 gives Gino 2 and Betta 0.
    ''' </summary>
    Private Sub CreaProblema()

        ' Next(20) returns 0 to 19, so each case is equally likely.
        Select Case MioRandom.Next(20)
            Case 0
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                ' The number is spelled out in lowercase words, so the child reads it and types
                ' its digits.
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Betta è due numeri dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 1
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Betta è due numeri prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 2
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Betta è due numeri dopo rispetto a Gino, che è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 3
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Betta è due numeri prima rispetto a Gino, che è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 4
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Gino è due numeri dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 5
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Gino è due numeri prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 6
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Gino è due numeri dopo Betta, che è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 7
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Gino è due numeri prima rispetto a Betta, che è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 8
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino si mette due numeri dopo di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 9
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino si mette due numeri prima di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 10
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta si mette due numeri dopo di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 11
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta si mette due numeri prima di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 12
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                ' Cases 12 to 19 describe the other rabbit as being on the larger or smaller
                ' number instead of before or after.
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 13
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 14
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Betta e Gino a distanza di due numeri.  "
                LabelConsegna.Text &= "Gino, che è sul numero minore, è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 15
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. "
                LabelConsegna.Text &= "Gino , che è sul numero maggiore, è sul numero " & NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 16
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 17
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 18
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri.  "
                LabelConsegna.Text &= "Betta, che è sul numero minore, è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 19
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. "
                LabelConsegna.Text &= "Betta, che è sul numero maggiore, è sul numero " & NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"

        End Select

    End Sub

    ''' <summary>
    ''' Azzera here also clears the counts, as Me_Load already does just before.
    ''' </summary>
    Private Sub ImpostaImmaginiRinforzo()
        'Imposto il colore delle scritte
        Me.CtrlEsattiErratiVerticale1.ColoreEtichette = Color.White

        'Imposto il tipo di immagini
        Me.CtrlEsattiErratiVerticale1.Azzera()
        ' The right and wrong pictures come from user settings.
        Me.CtrlEsattiErratiVerticale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)
    End Sub


    ''' <summary>
    ''' Called only by PulsanteConferma_Click when both numbers match. It locks the task until
    ''' Avanti and closes the current archive row.
    ''' </summary>
    Public Sub RispostaEsatta()
        'Scrivo che ho risposto Esatto
        Me.CtrlEsattiErratiVerticale1.Esatto()

        'Disabilito il Button Conferma
        Me.PulsanteConferma.Enabled = False

        'Abilito il pulsante Avanti e blocco le caselle
        Me.PulsanteAvanti.Enabled = True
        Me.TextBoxBetta.ReadOnly = True
        Me.TextBoxGino.ReadOnly = True

        'Do il segnale sonoro positivo
        SuonoSi()

        'Archivio le risposte per la stampa
        ArchivioPerStampa(QuantiEserciziCompletati, 0) = Me.LabelConsegna.Text & vbCr
        ' Column 0 joins the prompt, a carriage return and both typed answers in one printable
        ' string.
        ArchivioPerStampa(QuantiEserciziCompletati, 0) &= _
                                                        "Betta:   " & Me.TextBoxBetta.Text & _
                                                        "          Gino: " & Me.TextBoxGino.Text
        ' Minutes, a double quote, then seconds and an apostrophe. Tempo = 75 gives 75 \ 60 = 1
        ' and 75 Mod 60 = 15, that is 1"15'.
        ArchivioPerStampa(QuantiEserciziCompletati, 5) = (Tempo \ 60).ToString & """" & (Tempo Mod 60).ToString & "'"

        'Incremento di 1 gli esercizi completati
        QuantiEserciziCompletati = QuantiEserciziCompletati + 1
        ' The index for the next task has passed the last row, for example 101 after the 101st
        ' task, so the array is replaced by what AllargaArchivio returns.
        If QuantiEserciziCompletati > ArchivioPerStampa.GetUpperBound(0) Then ArchivioPerStampa = AllargaArchivio(ArchivioPerStampa)


    End Sub

    ''' <summary>
    ''' Used for wrong drops and wrong confirmations alike; nothing is locked, so the child can try
    ''' again.
    ''' </summary>
    Public Sub RispostaErrata()
        'Faccio la verifica
        Me.CtrlEsattiErratiVerticale1.Errato()

        'Risposta sbagliata
        SuonoNo()
    End Sub

#Region "Gestione Menu"
    '=============================================
    Private Sub mnuAzzera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAzzera.Click
        'Azzero il conteggio
        Me.CtrlEsattiErratiVerticale1.Azzera()
    End Sub

#End Region

    ''' <summary>
    ''' Enabled only after RispostaEsatta, so a task is never skipped before it is solved.
    ''' </summary>
    Private Sub PulsanteAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        'Genero l'esercizio
        GeneraEsercizio()
    End Sub

    ''' <summary>
    ''' Opens a visible Writer document and leaves it open.
    ''' </summary>
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    ''' <summary>
    ''' Builds the sheet in a hidden document, then saves it as PDF and closes it.
    ''' </summary>
    Private Sub SalvaPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub

    ''' <summary>
    ''' Writes the date, the title, the total right and wrong counts, then for each finished task
    ''' its prompt and a table of its archive columns 1 to 5.
    ''' </summary>
    Private Sub StampaScheda(ByVal SePdf As Boolean)

        ' Without OpenOffice nothing is created and the user is told why.
        If clsOO_Testo.ControllaPresenzaOpenOffice = False Then
            MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End If


        ' A failure while building the document stops the filling here: it is shown, and a PDF is
        ' neither saved nor left open.
        Try

            If SePdf Then
                'Creo l'oggetto Writer
                clsOO_Testo.CreaDocumentoNascosto()
            Else
                'Creo l'oggetto Writer
                clsOO_Testo.CreaNuovoDocumento()
            End If

            'Inserisco la data di oggi
            clsOO_Testo.InserisciData()

            'Inserisco il titolo centrato
            Dim Titolo As String = "Più e meno due"
            ' A MinuscoloMaiuscoloCorsivo setting of 1 prints the title in capitals.
            If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                clsOO_Testo.InserisciTitolo(Titolo.ToUpper)
            Else
                clsOO_Testo.InserisciTitolo(Titolo)
            End If

            'Inserisco il numero degli esatti e degli errati
            Dim Testo As String = "Esatti: " & Me.CtrlEsattiErratiVerticale1.QuantiEsatti.ToString & _
                                    "    Errati: " & Me.CtrlEsattiErratiVerticale1.QuantiErrati.ToString
            ' The counts come from the verification control, so after mnuAzzera they no longer
            ' match the listed tasks.
            clsOO_Testo.ScriviTesto(Testo, 0)

            'Scorro tutti gli esercizi completati ed inserisco il testo e la tabella
            For I As Integer = 0 To QuantiEserciziCompletati - 1
                'converto il testo della consegna in maiuscolo eventualmente
                If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                    ' The capitalised text is written back into the archive, so it stays
                    ' capitalised in later prints too.
                    ArchivioPerStampa(I, 0) = ArchivioPerStampa(I, 0).ToUpper
                End If
                'Inserisco la consegna dell'esercizio
                clsOO_Testo.Crea_OggCursoreTesto()
                ' The cursor goes to the end first so each task follows the previous table, with
                ' an empty line between them.
                clsOO_Testo.CursoreInFondo()
                clsOO_Testo.ScriviTesto("", 0)
                clsOO_Testo.ScriviTesto(ArchivioPerStampa(I, 0), 0)

                'Creo la tabella
                clsOO_Testo.InserisciTabella(5, 2)

                'Inserisco le intestazioni
                clsOO_Testo.InserisciTestoCentratoCella(1, 1, "Trascinamento", 12)
                clsOO_Testo.InserisciTestoCentratoCella(2, 1, "Errori nel trascinamento", 12)
                clsOO_Testo.InserisciTestoCentratoCella(3, 1, "Errori num. Betta", 12)
                clsOO_Testo.InserisciTestoCentratoCella(4, 1, "Errori num. Gino", 12)
                clsOO_Testo.InserisciTestoCentratoCella(5, 1, "Tempo", 12)

                'Inserisco i dati degli esercizi
                clsOO_Testo.InserisciTestoCentratoCella(1, 2, ArchivioPerStampa(I, 1), 12)
                clsOO_Testo.InserisciTestoCentratoCella(2, 2, ArchivioPerStampa(I, 2), 12)
                clsOO_Testo.InserisciTestoCentratoCella(3, 2, ArchivioPerStampa(I, 3), 12)
                clsOO_Testo.InserisciTestoCentratoCella(4, 2, ArchivioPerStampa(I, 4), 12)
                clsOO_Testo.InserisciTestoCentratoCella(5, 2, ArchivioPerStampa(I, 5), 12)

            Next


        Catch ex As Exception
            MsgBox("Errore nella creazione del foglio: " & ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            If SePdf Then clsOO_Testo.ChiudiDocumento()
            Exit Sub
        End Try

        ' A PDF is saved and closed only when the whole loop has succeeded.
        If SePdf Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        End If


    End Sub

    ''' <summary>
    ''' Any reading still running is stopped first, so two readings never overlap.
    ''' </summary>
    Private Sub ButtonParla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParla.Click
        'Interrompo la lettura
        FormVoce.InterrompiLettura()

        'Do il via alla lettura
        FormVoce.Parla(LabelConsegna.Text)
    End Sub

#Region "Gestione Flash"
    ''' <summary>
    ''' The movie sends "colpitobetta" or "colpitogino" when a rabbit is dropped, with "niente" or
    ''' the number it landed on. Any other command or argument is ignored. A correct drop only
    ''' places the rabbit; the task is judged only by PulsanteConferma_Click.
    ''' </summary>
    Private Sub AxShockwaveFlash1_FSCommand(ByVal sender As Object, ByVal e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles AxShockwaveFlash1.FSCommand
        Select Case e.command
            Case "colpitobetta"
                ' Any drop, even "niente", marks the task as dragged. After a right answer, until
                ' Avanti, Conferma is disabled and a drop only moves the rabbit.
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"
                Dim Oggetto As String = "betta"
                Dim Numero As Integer = NumeroBetta
                Select Case e.args
                    Case "niente"
                        Me.AxShockwaveFlash1.TSetProperty(Oggetto, 0, 30)
                        Me.AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)
                    Case "0", "1", "2", "3", "4", "5", "6", _
                         "7", "8", "9", "10", "11", "12", _
                         "13", "14", "15", "16", "17", "18", _
                         "19", "20"
                        ' The listed strings are all whole numbers, so CInt here cannot fail.
                        If Numero = CInt(e.args) Then
                            Me.SistemaOggetto(Numero, Oggetto)
                        Else
                            ' For example, with NumeroBetta 7, a drop on "9" counts a wrong
                            ' answer, sends Betta back to (30, 25) and adds one "X" to column 2.
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            Me.AxShockwaveFlash1.TSetProperty(Oggetto, 0, 30)
                            Me.AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) &= "X"
                        End If
                End Select

            ' Same rules as for Betta, except that Gino's start x is 200.
            Case "colpitogino"
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"
                Dim Oggetto As String = "gino"
                Dim Numero As Integer = NumeroGino

                Select Case e.args
                    Case "niente"
                        Me.AxShockwaveFlash1.TSetProperty(Oggetto, 0, 200)
                        Me.AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)
                    Case "0", "1", "2", "3", "4", "5", "6", _
                         "7", "8", "9", "10", "11", "12", _
                         "13", "14", "15", "16", "17", "18", _
                         "19", "20"
                        If Numero = CInt(e.args) Then
                            Me.SistemaOggetto(Numero, Oggetto)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            Me.AxShockwaveFlash1.TSetProperty(Oggetto, 0, 200)
                            Me.AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) &= "X"
                        End If
                End Select

        End Select

    End Sub


    ''' <summary>
    ''' Snaps the rabbit onto the number: x = 35 + 127 × NumeroControllo, so 3 gives 416, and y is
    ''' always 785. It then plays the clip from frame 2 and sounds a blip.
    ''' </summary>
    Private Sub SistemaOggetto(ByVal NumeroControllo As Integer, ByVal Oggetto As String)
        Dim PosizioniX(20) As Integer


        PosizioniX(0) = 35
        PosizioniX(1) = 162
        PosizioniX(2) = 289
        PosizioniX(3) = 416
        PosizioniX(4) = 543
        PosizioniX(5) = 670
        PosizioniX(6) = 797
        PosizioniX(7) = 924
        PosizioniX(8) = 1051
        PosizioniX(9) = 1178
        PosizioniX(10) = 1305
        PosizioniX(11) = 1432
        PosizioniX(12) = 1559
        PosizioniX(13) = 1686
        PosizioniX(14) = 1813
        PosizioniX(15) = 1940
        PosizioniX(16) = 2067
        PosizioniX(17) = 2194
        PosizioniX(18) = 2321
        PosizioniX(19) = 2448
        PosizioniX(20) = 2575

        ' NumeroControllo must be in 0 to 20, the bounds of PosizioniX.
        Me.AxShockwaveFlash1.TSetProperty(Oggetto, 0, PosizioniX(NumeroControllo))
        Me.AxShockwaveFlash1.TSetProperty(Oggetto, 1, 785)
        Me.AxShockwaveFlash1.TGotoFrame(Oggetto, 2)
        Me.AxShockwaveFlash1.TPlay(Oggetto)

        SuonoBlip()
    End Sub


#End Region

    ''' <summary>
    ''' Only digits, Backspace (8), Ctrl+C (3) and Enter (13) reach the box; every other key is
    ''' discarded.
    ''' </summary>
    Private Sub TextBoxGino_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxGino.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 3 And Not Asc(e.KeyChar) = 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The same key filter as the Gino box.
    ''' </summary>
    Private Sub TextBoxBetta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBetta.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 3 And Not Asc(e.KeyChar) = 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty box turns yellow and a spoken hint asks for it, without counting an error. Gino's
    ''' box is checked first. Otherwise both numbers are checked, so one press can mark both wrong
    ''' in orange and add an "X" to column 4 (Gino) and column 3 (Betta).
    ''' </summary>
    Private Sub PulsanteConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteConferma.Click
        Dim Esatto As Boolean = True

        Select Case TextBoxGino.Text.Trim
            Case ""
                TextBoxGino.BackColor = Color.Yellow
                FormVoce.Parla("Scrivi nella casella il numero dove è Gino")
                Exit Sub
        End Select

        Select Case TextBoxBetta.Text.Trim
            Case ""
                TextBoxBetta.BackColor = Color.Yellow
                FormVoce.Parla("Scrivi nella casella il numero dove è Betta")
                Exit Sub
        End Select


        ' The comparison is numeric, so "05" for 5 counts as right.
        If CInt(TextBoxGino.Text) <> NumeroGino Then
            TextBoxGino.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 4) &= "X"
            Esatto = False
        End If

        If CInt(TextBoxBetta.Text) <> NumeroBetta Then
            TextBoxBetta.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 3) &= "X"
            Esatto = False
        End If

        ' Timer1 stops only on a right answer, so the stored time includes every wrong attempt.
        If Esatto = True Then
            'Blocco il timer
            Timer1.Stop()

            'Dico che ho risposto correttamente
            RispostaEsatta()
        Else
            'Dico che ho risposto non correttamente
            RispostaErrata()
        End If
    End Sub

    ''' <summary>
    ''' Editing a box clears the yellow or orange mark left by the last confirmation.
    ''' </summary>
    Private Sub TextBoxGino_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxGino.TextChanged
        TextBoxGino.BackColor = Color.White
    End Sub

    Private Sub TextBoxBetta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBetta.TextChanged
        TextBoxBetta.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Adds one to Tempo on every tick while Timer1 runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Tempo = Tempo + 1
    End Sub

    ''' <summary>
    ''' The movie is loaded from the swf folder under the application directory. GeneraEsercizio,
    ''' which moves its clips, is left to TimerAvvio's tick.
    ''' </summary>
    Private Sub FormEs02_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.AxShockwaveFlash1.Movie = My.Application.Info.DirectoryPath & "\swf\linea1.swf"
        Me.TimerAvvio.Start()
    End Sub

    Private Sub TimerAvvio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAvvio.Tick
        ' Stopped at once, so the start-up task is created only once.
        Me.TimerAvvio.Stop()
        GeneraEsercizio()
    End Sub

End Class
