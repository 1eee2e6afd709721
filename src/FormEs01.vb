' Runs a number-line exercise in which a child must place two characters, Betta and Gino, on
' numbers 0 to 20 that differ by exactly one, using a written or spoken clue. Once the form is
' shown, the Flash movie is loaded and TimerAvvio starts the first exercise. GeneraEsercizio
' resets the controls and the sprites, and CreaProblema draws the two numbers and writes the clue.
' Drag-and-drop results arrive through FSCommand and typed answers through PulsanteConferma; both
' are checked against NumeroBetta and NumeroGino. A correct answer stores a row in
' ArchivioPerStampa, indexed by QuantiEserciziCompletati, and StampaScheda turns those rows into
' an OpenOffice sheet or a PDF.
Imports LibreriaMatematica

Public Class FormEs01

    ''' <summary>
    ''' Betta's target number, always 0 to 20, set only by CreaProblema and compared with both Flash
    ''' drops and the Betta text box.
    ''' </summary>
    Private NumeroBetta As Integer = 0
    ''' <summary>
    ''' Gino's target number; CreaProblema always sets it exactly one above or below NumeroBetta.
    ''' </summary>
    Private NumeroGino As Integer = 0
    'Utilizzato per la stampa
    Private ArchivioPerStampa(100, 5) As String
    ''' <summary>
    ''' Count of correct exercises, which is also the archive row that marks for the current
    ''' exercise go to. Archive columns: 0 holds the clue and typed answers, 1 an "X" if a character
    ''' was dragged, 2 one "X" per wrong drop, 3 and 4 one "X" per wrong Betta or Gino number, and 5
    ''' the time.
    ''' </summary>
    Private QuantiEserciziCompletati As Integer = 0

    'Generatore di numeri casuali
    Private MioRandom As Random = New Random()
    ''' <summary>
    ''' Timer1 ticks since GeneraEsercizio zeroed it. It is stopped at a correct answer, so the
    ''' stored time covers only the exercise being solved.
    ''' </summary>
    Dim Tempo As Integer = 0


#Region "Codice generico"

    ''' <summary>
    ''' Repaints the whole background with a horizontal shade on every paint, using the form's own
    ''' Graphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Call LibBririvex.clsColoriForm.SfumaFormOrizzontale(LibBririvex.clsColoriForm.QualiColori.GiallinoChiaro, Me, e.Graphics)
    End Sub
    ''' <summary>
    ''' Speech is stopped before the form closes, so a clue being read does not go on after
    ''' returning to the menu.
    ''' </summary>
    Private Sub mnuEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        FormVoce.InterrompiLettura()
        FormMenu.Show()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Load sets up counters, feedback images, the speech button and fonts. The first exercise is
    ''' not created here but after the form is shown.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'seed
        Randomize()

        Call ImpostaForm(Me)
        CtrlEsattiErratiVerticale1.Azzera()

        ' Sets the label colour, clears the counters and loads the right/wrong images chosen in
        ' the settings.
        Call ImpostaImmaginiRinforzo()

        'sintesi vocale
        ButtonParla.Visible = My.Settings.UtilizzaSintesiVocale

        ' Each label gets a font from CreaFont at its designer size, so only the typeface changes
        ' and the layout keeps its sizes.
        Label1.Font = CreaFont(Label1.Font.Size)
        Label2.Font = CreaFont(Label2.Font.Size)
        LabelConsegna.Font = CreaFont(LabelConsegna.Font.Size)
    End Sub

    ''' <summary>
    ''' Prepares a fresh exercise. Controls are reset, the sprites go home, the numbers and clue are
    ''' drawn, and the timer starts last, so time is counted from when the clue is ready. Clearing
    ''' the text boxes also fires TextChanged, which sets their colour back to white after any
    ''' yellow or orange highlight.
    ''' </summary>
    Private Sub GeneraEsercizio()

        Tempo = 0
        PulsanteAvanti.Enabled = False
        PulsanteConferma.Enabled = True
        TextBoxGino.Text = ""
        TextBoxGino.ReadOnly = False
        TextBoxBetta.Text = ""
        TextBoxBetta.ReadOnly = False

        ' Removes the right/wrong face left by the previous answer.
        CtrlEsattiErratiVerticale1.NessunaFaccia()

        ' In Flash property indices 0 and 1 are the sprite's x and y. Betta's home is (30, 25) and
        ' Gino's is (200, 25); FSCommand uses the same coordinates to send a sprite back after a
        ' miss.
        AxShockwaveFlash1.TSetProperty("betta", 0, 30)
        AxShockwaveFlash1.TSetProperty("betta", 1, 25)
        AxShockwaveFlash1.TSetProperty("gino", 0, 200)
        AxShockwaveFlash1.TSetProperty("gino", 1, 25)

        ' Frame 0 is the standing pose; SistemaOggetto moves to frame 2 and plays it when a drop
        ' is correct.
        AxShockwaveFlash1.TGotoFrame("betta", 0)
        AxShockwaveFlash1.TGotoFrame("gino", 0)

        Call CreaProblema()

        Timer1.Start()


    End Sub

    ''' <summary>
    ''' One character's number is drawn and the other is derived as plus or minus one. Only the
    ''' drawn number appears in the clue, written in words by NumeroInLettere, so the child must
    ''' work out the second one. Example: Caso 1 draws NumeroGino = 7, giving NumeroBetta = 6, and
    ''' the clue names only Gino's number and says Betta is just before it.
    ''' </summary>
    Private Sub CreaProblema()

        Dim Caso As Integer

        ' Next(20) yields 0 to 19, one value for each Case below, so every case is equally likely.
        ' A case that adds 1 draws its base number with Next(20), giving 0 to 19. A case that
        ' subtracts 1 draws it with Next(1, 21), giving 1 to 20. Both numbers therefore stay
        ' within 0 to 20, the range that the Flash drop handler, PosizioniX and the two-character
        ' text boxes accept.
        Caso = MioRandom.Next(20)
        Select Case Caso
            ' Cases 0 and 1, 4 and 5, and so on come in pairs that differ only in direction. The
            ' first Case assignment replaces the previous clue, and each later &= adds to it.
            Case 0
                'Betta è il numero successivo a Gino
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                ' Only Gino's number is given here; Betta's answer is Gino + 1, so with NumeroGino
                ' = 19 Betta ends on 20, the top of the line.
                LabelConsegna.Text = "Gino è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= "Betta è sul numero che viene subito dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 1
                'Betta è il numero precedente
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Gino è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= "Betta è sul numero che viene subito prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 2
                'Betta è subito dopo Gino
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Betta è sul numero subito dopo quello di Gino, che è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 3
                'Gino è subito dopo Betta
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Betta è sul numero subito prima di quello di Gino, che è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 4
                'Gino è il numero successivo a Betta
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= "Gino è sul numero che viene subito dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 5
                'Gino è il numero precedente
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= "Gino è sul numero che viene subito prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 6
                'Gino è subito dopo Betta
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Gino è sul numero subito dopo quello di Betta, che è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 7
                'Gino è subito prima di Betta
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Gino è sul numero subito prima di quello di Betta, che è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 8
                'Gino è subito dopo Betta
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Gino si mette sul numero subito dopo di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 9
                'Gino è subito prima di Betta
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Gino si mette sul numero subito prima di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 10
                'Betta è subito dopo di Gino
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Gino è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Betta si mette sul numero subito dopo di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 11
                'Betta è subito prima di Gino
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Gino è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Betta si mette sul numero subito prima di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 12
                'Betta è sul numero maggiore. Dove è Gino
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 13
                'Gino è sul numero maggiore dopo Betta
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 14
                'Gino è sul numero minore prima di Betta
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini.  "
                LabelConsegna.Text &= "Gino, che è sul numero minore, è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 15
                'Gino è sul numero maggiore dopo Betta
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. "
                ' Here the named number is the larger one, so the answer is one below it:
                ' NumeroGino = 5 gives NumeroBetta = 4.
                LabelConsegna.Text &= "Gino , che è sul numero maggiore, è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"

            Case 16
                'Betta è sul numero minore prima di Gino
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 17
                'Gino è sul numero minore prima di Betta
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 18
                'Betta è il numero minore prima di Gino
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini.  "
                LabelConsegna.Text &= "Betta, che è sul numero minore, è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"

            Case 19
                'Betta è sul numero maggiore dopo Gino. Dove è Gino
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. "
                LabelConsegna.Text &= "Betta, che è sul numero maggiore, è sul numero " + ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) + ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"

            ' Next(20) never reaches this branch. If it did, the numbers and the clue would keep
            ' the previous exercise's values.
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Runs once at load and sets up the right/wrong counter control.
    ''' </summary>
    Private Sub ImpostaImmaginiRinforzo()

        ' Impostazione finale dei valori
        CtrlEsattiErratiVerticale1.ColoreEtichette = Color.White
        CtrlEsattiErratiVerticale1.Azzera()
        'immagini di rinforzo
        CtrlEsattiErratiVerticale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)
    End Sub

    ''' <summary>
    ''' Reached only from PulsanteConferma when both typed numbers match. Conferma is disabled and
    ''' the boxes become read-only, so FSCommand stops writing marks to this row and only Avanti can
    ''' move on.
    ''' </summary>
    Public Sub RispostaEsatta()
        CtrlEsattiErratiVerticale1.Esatto()
        PulsanteConferma.Enabled = False
        PulsanteAvanti.Enabled = True
        TextBoxBetta.ReadOnly = True
        TextBoxGino.ReadOnly = True


        ' The sound plays before the row is stored, so it does not wait for the archive to grow.
        Call ModuloBase.SuonoSi()

        ' Aggiunta l'esercizio all'archivio dei fogli salvati
        ArchivioPerStampa(QuantiEserciziCompletati, 0) = LabelConsegna.Text + vbCr

        'impostazione dati per la stampa

        ArchivioPerStampa(QuantiEserciziCompletati, 0) = ArchivioPerStampa(QuantiEserciziCompletati, 0) + "Betta:   " + TextBoxBetta.Text + "          Gino: " + TextBoxGino.Text
        ' Tempo is split into quotient and remainder by 60. Tempo = 125 gives "2", a double quote,
        ' "5" and an apostrophe, i.e. 2"5'.
        ArchivioPerStampa(QuantiEserciziCompletati, 5) = (Tempo \ 60).ToString + """" + (Tempo Mod 60).ToString + "'"
        ' The row is filled before the index advances. The array starts with rows 0 to 100 and
        ' doubles when the next exercise's row is past them.
        QuantiEserciziCompletati = QuantiEserciziCompletati + 1
        If QuantiEserciziCompletati > ArchivioPerStampa.GetUpperBound(0) Then ArchivioPerStampa = AllargaArchivio(ArchivioPerStampa)
    End Sub

    ''' <summary>
    ''' Counts an error and plays the sound. Nothing is locked, so the child can drag or type again
    ''' on the same exercise.
    ''' </summary>
    Public Sub RispostaErrata()
        CtrlEsattiErratiVerticale1.Errato()
        Call ModuloBase.SuonoNo()
    End Sub

    ''' <summary>
    ''' Only the counters are cleared. Archived rows and QuantiEserciziCompletati stay, so a later
    ''' sheet still lists earlier exercises beside the restarted totals.
    ''' </summary>
    Private Sub mnuAzzera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAzzera.Click
        CtrlEsattiErratiVerticale1.Azzera()
    End Sub

    ''' <summary>
    ''' Avanti is enabled only by RispostaEsatta, so a new exercise always follows a stored row.
    ''' </summary>
    Private Sub PulsanteAvanti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        Call GeneraEsercizio()
    End Sub

#End Region

    'Stampa delle carte
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        ' Opens a visible document and leaves it open for the user.
        Call StampaScheda(False)
    End Sub

    Private Sub SalvaPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalvaPDFToolStripMenuItem.Click
        ' Builds the sheet in a hidden document, then saves it as PDF and closes it.
        Call StampaScheda(True)
    End Sub


    ''' <summary>
    ''' Builds the sheet: the date, the title (upper case when MinuscoloMaiuscoloCorsivo is 1), the
    ''' totals, then one block per archived row. Without OpenOffice it stops before creating
    ''' anything.
    ''' </summary>
    Private Sub StampaScheda(ByVal SePdf As Boolean)

        If Not LibBririvex.clsOO_Testo.ControllaPresenzaOpenOffice() Then
            MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End If


        Try
            If SePdf Then
                LibBririvex.clsOO_Testo.CreaDocumentoNascosto()
            Else
                LibBririvex.clsOO_Testo.CreaNuovoDocumento()
            End If

            LibBririvex.clsOO_Testo.InserisciData()
            Dim Titolo = "Più e meno uno"

            If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                LibBririvex.clsOO_Testo.InserisciTitolo(Titolo.ToUpper())
            Else
                LibBririvex.clsOO_Testo.InserisciTitolo(Titolo)
            End If
            Dim StringaRisultati As String
            ' Totals come from the counter control, not the archive, so they include wrong answers
            ' on exercises that were never completed.
            StringaRisultati = "Esatti: " + CtrlEsattiErratiVerticale1.QuantiEsatti.ToString() + "    Errati: " + CtrlEsattiErratiVerticale1.QuantiErrati.ToString()
            LibBririvex.clsOO_Testo.ScriviTesto(StringaRisultati, 0)


            ' Only rows 0 to QuantiEserciziCompletati - 1 are printed. The current unfinished
            ' exercise's row may already hold marks, but it is left out.
            For Riga As Integer = 0 To QuantiEserciziCompletati - 1
                If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                    ' The upper-case text is written back into the archive, so it stays upper case
                    ' for later prints and for every later sheet.
                    ArchivioPerStampa(Riga, 0) = ArchivioPerStampa(Riga, 0).ToUpper
                End If

                ' A new cursor at the end of the text before each block makes the empty line, clue
                ' and table follow the previous table.
                LibBririvex.clsOO_Testo.Crea_OggCursoreTesto()
                LibBririvex.clsOO_Testo.CursoreInFondo()
                LibBririvex.clsOO_Testo.ScriviTesto("", 0)
                'stampo le schede dell'esercizio
                LibBririvex.clsOO_Testo.ScriviTesto(ArchivioPerStampa(Riga, 0), 0)

                ' A five-row, two-column table; cell indices start at 1, with labels in column 1
                ' and archive columns 1 to 5 in column 2.
                LibBririvex.clsOO_Testo.InserisciTabella(5, 2)

                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(1, 1, "Trascinamento", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(2, 1, "Errori nel trascinamento", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(3, 1, "Errori num. Betta", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(4, 1, "Errori num. Gino", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(5, 1, "Tempo", 12)

                ' Archive cells never marked stay Nothing in the array, such as column 1 when the
                ' child only typed and never dragged.
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(1, 2, ArchivioPerStampa(Riga, 1), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(2, 2, ArchivioPerStampa(Riga, 2), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(3, 2, ArchivioPerStampa(Riga, 3), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(4, 2, ArchivioPerStampa(Riga, 4), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(5, 2, ArchivioPerStampa(Riga, 5), 12)
            Next

        Catch ex As Exception
            ' On failure only the hidden PDF document is closed; a visible document is left open
            ' as it is.
            MsgBox("Errore nella creazione del foglio: " & ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            If SePdf Then LibBririvex.clsOO_Testo.ChiudiDocumento()
            Exit Sub
        End Try

        ' Reached only when every row was written, so a PDF is never saved from a half-built
        ' sheet.
        If SePdf Then
            LibBririvex.clsOO_Testo.SalvaPDF()
            LibBririvex.clsOO_Testo.ChiudiDocumento()
        End If

    End Sub


    ''' <summary>
    ''' Any reading still going is stopped first, so pressing the button again restarts the clue
    ''' rather than overlapping it.
    ''' </summary>
    Private Sub ButtonParla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonParla.Click
        FormVoce.InterrompiLettura()
        FormVoce.Parla(LabelConsegna.Text)
    End Sub


    ''' <summary>
    ''' The movie sends "colpitobetta" or "colpitogino" with args naming the number under the
    ''' dropped sprite, or "niente". A correct drop snaps the sprite into place; a wrong one counts
    ''' an error and sends it home. Args outside the listed strings match no Case and leave the
    ''' sprite where Flash dropped it.
    ''' </summary>
    Private Sub AxShockwaveFlash1_FSCommand(ByVal sender As Object, ByVal e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles AxShockwaveFlash1.FSCommand
        Dim Campo As String
        Dim QualeNumero As Integer

        ' Any drop on a character marks column 1 of the current row. The row index is
        ' QuantiEserciziCompletati, which moves on at a correct answer; from then until Avanti
        ' Conferma is disabled and a drop only moves the rabbit, so every mark and error lands on
        ' the exercise in progress.
        Select Case e.command
            Case "colpitobetta"
                ' Assigned rather than appended, so column 1 holds a single "X" however many drops
                ' are made.
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                Campo = "betta"
                QualeNumero = NumeroBetta
                Select Case e.args
                    Case "niente"
                        ' A drop off the numbers sends Betta home without counting an error.
                        AxShockwaveFlash1.TSetProperty(Campo, 0, 30)
                        AxShockwaveFlash1.TSetProperty(Campo, 1, 25)

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"
                        ' CInt is applied only to strings the Case has already matched as 0 to 20,
                        ' so the conversion cannot fail.
                        If QualeNumero = CInt(e.args) Then
                            'giusto
                            Call SistemaOggetto(QualeNumero, Campo)
                        Else
                            'sbagliato
                            If PulsanteConferma.Enabled Then Call RispostaErrata()
                            AxShockwaveFlash1.TSetProperty(Campo, 0, 30)
                            AxShockwaveFlash1.TSetProperty(Campo, 1, 25)
                            ' Appended, so the string's length is the number of wrong drops: three
                            ' misses give "XXX".
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) = ArchivioPerStampa(QuantiEserciziCompletati, 2) + "X"
                        End If

                End Select

            Case "colpitogino"

                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                Campo = "gino"
                QualeNumero = NumeroGino
                Select Case e.args
                    Case "niente"
                        ' Gino goes back to his own home x of 200, matching GeneraEsercizio.
                        AxShockwaveFlash1.TSetProperty(Campo, 0, 200)
                        AxShockwaveFlash1.TSetProperty(Campo, 1, 25)

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"
                        ' A correct drop does not record anything. Only the typed numbers in
                        ' PulsanteConferma can finish the exercise.
                        If QualeNumero = CInt(e.args) Then
                            'giusto
                            Call SistemaOggetto(QualeNumero, Campo)
                        Else
                            'sbagliato
                            If PulsanteConferma.Enabled Then Call RispostaErrata()
                            AxShockwaveFlash1.TSetProperty(Campo, 0, 200)
                            AxShockwaveFlash1.TSetProperty(Campo, 1, 25)
                            ' Wrong Gino drops share column 2 with Betta's, so the sheet shows one
                            ' total for both characters.
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) = ArchivioPerStampa(QuantiEserciziCompletati, 2) + "X"
                        End If

                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Places a correctly dropped sprite over its number. The x values start at 35 and step by 127,
    ''' so number 7 lands at 35 + 7 × 127 = 924, and y is fixed at 785. NumeroControllo must be 0 to
    ''' 20 or the array index fails; the callers pass only matched values.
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

        AxShockwaveFlash1.TSetProperty(Oggetto, 0, PosizioniX(NumeroControllo))
        AxShockwaveFlash1.TSetProperty(Oggetto, 1, 785)
        ' Frame 2 starts the sprite's placed animation; TPlay runs it from there.
        AxShockwaveFlash1.TGotoFrame(Oggetto, 2)
        AxShockwaveFlash1.TPlay(Oggetto)
        Call ModuloBase.SuonoBlip()

    End Sub

    ''' <summary>
    ''' Only digits, Backspace (8), Ctrl+C (3) and Enter (13) get through; every other key is
    ''' discarded, so the box can hold only digits.
    ''' </summary>
    Private Sub TextBoxGino_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxGino.KeyPress
        If IsNumeric(e.KeyChar) = False And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the Gino box, so CInt in PulsanteConferma gets digits only.
    ''' </summary>
    Private Sub TextBoxBetta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBetta.KeyPress
        If IsNumeric(e.KeyChar) = False And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks that both boxes are filled, Gino first, before comparing. It returns on the first
    ''' empty one, so CInt never gets an empty string. Both numbers are always compared, and each
    ''' wrong one is coloured and marked separately, but RispostaErrata runs once however many are
    ''' wrong.
    ''' </summary>
    Private Sub PulsanteConferma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PulsanteConferma.Click
        Dim Esatto As Boolean = True
        'prima controlla che gli spazi siano riempiti 
        If TextBoxGino.Text.Trim = "" Then
            TextBoxGino.BackColor = Color.Yellow
            FormVoce.Parla("Scrivi nella casella il numero dove è Gino")
            Exit Sub
        End If
        If TextBoxBetta.Text.Trim = "" Then
            TextBoxBetta.BackColor = Color.Yellow
            FormVoce.Parla("Scrivi nella casella il numero dove è Betta")
            Exit Sub
        End If

        'poi esegue il controllo vero e proprio
        If CInt(TextBoxGino.Text) <> NumeroGino Then
            TextBoxGino.BackColor = Color.Orange
            ' One "X" per wrong attempt on Gino's number goes to column 4, and Betta's go to
            ' column 3.
            ArchivioPerStampa(QuantiEserciziCompletati, 4) = ArchivioPerStampa(QuantiEserciziCompletati, 4) + "X"
            Esatto = False
        End If

        If CInt(TextBoxBetta.Text) <> NumeroBetta Then
            TextBoxBetta.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 3) = ArchivioPerStampa(QuantiEserciziCompletati, 3) + "X"
            Esatto = False
        End If

        If Esatto Then
            ' The timer is stopped before RispostaEsatta reads Tempo, so the stored time is final.
            Timer1.Stop()
            Call RispostaEsatta()
        Else : Call RispostaErrata()
        End If
    End Sub

    ''' <summary>
    ''' Any edit clears the yellow or orange highlight left by PulsanteConferma.
    ''' </summary>
    Private Sub TextBoxGino_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGino.TextChanged
        TextBoxGino.BackColor = Color.White
    End Sub

    Private Sub TextBoxBetta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBetta.TextChanged
        TextBoxBetta.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Each tick adds one; the interval is set on Timer1 itself, and RispostaEsatta reads the total
    ''' as quotient and remainder of 60.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Tempo = Tempo + 1
    End Sub

    ''' <summary>
    ''' The movie path is relative to the program folder. The first exercise, which moves sprites
    ''' inside the movie, waits for a TimerAvvio tick instead of running right after the movie is
    ''' assigned.
    ''' </summary>
    Private Sub FormEs01_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        AxShockwaveFlash1.Movie = My.Application.Info.DirectoryPath + "\swf\linea1.swf"
        TimerAvvio.Start()
    End Sub

    ''' <summary>
    ''' Stopped first, so the timer fires once and only the first exercise is created here; later
    ''' ones come from Avanti.
    ''' </summary>
    Private Sub TimerAvvio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAvvio.Tick
        TimerAvvio.Stop()
        GeneraEsercizio()
    End Sub
End Class
