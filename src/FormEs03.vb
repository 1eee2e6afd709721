' Runs a number-line exercise on the numbers 0 to 20. A prompt tells where the two rabbits, Betta
' and Gino, stand, using one number and a relation. The child drags each rabbit onto its number in
' the Flash movie and types both numbers. GeneraEsercizio resets the controls, parks both rabbits
' on the left and has CreaProblema set NumeroBetta, NumeroGino and the LabelConsegna text. The
' FSCommand handler checks each drop against those fields and PulsanteConferma_Click checks the
' typed numbers, and only a correct typed pair completes an exercise. Each completed exercise is
' kept in ArchivioPerStampa, which StampaScheda writes to a text document or a PDF.
Imports LibBririvex
Imports LibreriaMatematica

Public Class FormEs03
    ''' <summary>
    ''' Target number for Betta in the current exercise. CreaProblema always sets it together with
    ''' NumeroGino, and every branch keeps both within 0..20, the range the drop handler and
    ''' SistemaOggetto accept.
    ''' </summary>
    Private NumeroBetta As Integer = 0
    Private NumeroGino As Integer = 0
    ''' <summary>
    ''' One row per exercise, indexed by QuantiEserciziCompletati. Column 0 holds the prompt and the
    ''' typed answers and column 1 an X once a drag was tried. Column 2 gets one X per wrong drop,
    ''' columns 3 and 4 one X per wrong typed number for Betta and for Gino, and column 5 the time.
    ''' StampaScheda prints columns 1 to 5 as table rows in that order.
    ''' </summary>
    Private ArchivioPerStampa(100, 5) As String
    ''' <summary>
    ''' Number of exercises answered correctly. It is also the row the current exercise writes its
    ''' marks into, so it advances only in RispostaEsatta, after the row is filled.
    ''' </summary>
    Private QuantiEserciziCompletati As Integer = 0
    Private MioRandom As New Random
    ''' <summary>
    ''' Timer1 ticks since GeneraEsercizio reset it. It grows only while Timer1 runs, and the timer
    ''' is stopped on a correct answer.
    ''' </summary>
    Private Tempo As Integer = 0
    ''' <summary>
    ''' Gap between the larger and the smaller target. Only CreaProblema3 prompts set it, and there
    ''' it is always at least 2. StringaDifferenza reads it.
    ''' </summary>
    Private Differenza As Integer = 0


    ''' <summary>
    ''' Repaints the whole background with a horizontal gradient through clsColoriForm on every
    ''' paint.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        clsColoriForm.SfumaFormOrizzontale(clsColoriForm.QualiColori.BluNotte, Me, e.Graphics)
    End Sub


    ''' <summary>
    ''' Stops any speech before leaving so it does not carry on over the menu, and shows FormMenu
    ''' before this form closes.
    ''' </summary>
    Private Sub mnuEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        FormVoce.InterrompiLettura()
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares the controls only. The first exercise is not made here but on TimerAvvio's tick,
    ''' after the form is shown and the movie is loaded.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Randomize()
        ModuloBase.ImpostaForm(Me)
        CtrlEsattiErratiVerticale1.Azzera()
        ImpostaImmaginiRinforzo()
        ' The speak button appears only when speech synthesis is enabled in the settings.
        ButtonParla.Visible = My.Settings.UtilizzaSintesiVocale
        ' Each label keeps its designer size, but its font is replaced by the one CreaFont builds
        ' for that size.
        Label1.Font = CreaFont(Label1.Font.Size)
        Label2.Font = CreaFont(Label2.Font.Size)
        LabelConsegna.Font = CreaFont(LabelConsegna.Font.Size)
    End Sub


    ''' <summary>
    ''' Starts a new exercise. It resets the time and the answer boxes, enables Conferma but not
    ''' Avanti until the answer is right, and clears the result face. It then moves both rabbits
    ''' back to their start before drawing new numbers and starting Timer1.
    ''' </summary>
    Private Sub GeneraEsercizio()
        Tempo = 0
        PulsanteAvanti.Enabled = False
        PulsanteConferma.Enabled = True
        TextBoxGino.Text = ""
        TextBoxGino.ReadOnly = False
        TextBoxBetta.Text = ""
        TextBoxBetta.ReadOnly = False
        CtrlEsattiErratiVerticale1.NessunaFaccia()
        'Metto i due personaggi nel frame dell'errore, cioo' sulla sinistra
        AxShockwaveFlash1.TSetProperty("betta", 0, 30)
        AxShockwaveFlash1.TSetProperty("betta", 1, 25)
        ' Gino starts at X 200 and Betta at X 30, both at Y 25. Property 0 is X and 1 is Y. The
        ' FSCommand handler sends a rabbit back to these same coordinates, so both places must
        ' change together.
        AxShockwaveFlash1.TSetProperty("gino", 0, 200)
        AxShockwaveFlash1.TSetProperty("gino", 1, 25)

        ' Frame 0 undoes the frame 2 animation that SistemaOggetto starts on a correct drop.
        AxShockwaveFlash1.TGotoFrame("betta", 0)
        AxShockwaveFlash1.TGotoFrame("gino", 0)

        ' The numbers and prompt are set before Timer1 starts, so Tempo counts only from when the
        ' new prompt is shown.
        CreaProblema()
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' One draw of 0..19 weights the problem kinds. A draw of 0 (1 in 20) gives equal numbers, 1–2
    ''' (2 in 20) neighbours, and 3–4 (2 in 20) a gap of exactly two. The remaining 5–19 (15 in 20)
    ''' go to CreaProblema3, which makes a random gap of at least two.
    ''' </summary>
    Private Sub CreaProblema()
        Select Case MioRandom.Next(20)
            Case 0
                CreaProblema0()
            Case 1 To 2
                CreaProblema1()
            Case 3 To 4
                CreaProblema2()
            Case Else
                CreaProblema3()
        End Select
    End Sub

    ''' <summary>
    ''' Both rabbits share one number drawn from 0..20. The four cases differ only in the wording
    ''' and in which rabbit is named first.
    ''' </summary>
    Private Sub CreaProblema0()

        Select Case MioRandom.Next(4)
            Case 0
                NumeroGino = MioRandom.Next(21)
                NumeroBetta = NumeroGino
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta è sullo stesso numero."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 1
                NumeroGino = MioRandom.Next(21)
                NumeroBetta = NumeroGino
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino è sullo stesso numero."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 2
                NumeroGino = MioRandom.Next(21)
                NumeroBetta = NumeroGino
                LabelConsegna.Text = "Betta e Gino sono sullo stesso numero, che è il numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 3
                NumeroGino = MioRandom.Next(21)
                NumeroBetta = NumeroGino
                LabelConsegna.Text = "Gino e Betta sono sullo stesso numero, che è il numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
        End Select
    End Sub

    ''' <summary>
    ''' Neighbour problems, where the two numbers differ by 1. A "+1" partner draws the given number
    ''' with Next(20), which gives 0..19, and a "−1" partner draws it with Next(1, 21), which gives
    ''' 1..20, so both stay inside 0..20. Example: case 1 draws Gino 1 and sets Betta 0, never −1.
    ''' The 20 cases vary the given rabbit, the direction and the phrasing.
    ''' </summary>
    Private Sub CreaProblema1()
        Select Case MioRandom.Next(20)
            Case 0
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Betta è sul numero che viene subito dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 1
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Betta è sul numero che viene subito prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 2
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Betta è sul numero subito dopo quello di Gino, che è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 3
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Betta è sul numero subito prima di quello di Gino, che è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 4
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Gino è sul numero che viene subito dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 5
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Gino è sul numero che viene subito prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 6
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Gino è sul numero subito dopo quello di Betta, che è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 7
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Gino è sul numero subito prima di quello di Betta, che è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 8
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino si mette sul numero subito dopo di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 9
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino si mette sul numero subito prima di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 10
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta si mette sul numero subito dopo di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 11
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta si mette sul numero subito prima di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 12
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 13
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 14
                NumeroGino = MioRandom.Next(20)
                NumeroBetta = NumeroGino + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini.  "
                LabelConsegna.Text &= "Gino, che è sul numero minore, è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 15
                NumeroGino = MioRandom.Next(1, 21)
                NumeroBetta = NumeroGino - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. "
                LabelConsegna.Text &= "Gino , che è sul numero maggiore, è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 16
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 17
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 18
                NumeroBetta = MioRandom.Next(20)
                NumeroGino = NumeroBetta + 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini.  "
                LabelConsegna.Text &= "Betta, che è sul numero minore, è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 19
                NumeroBetta = MioRandom.Next(1, 21)
                NumeroGino = NumeroBetta - 1
                LabelConsegna.Text = "Betta e Gino sono su numeri vicini. "
                LabelConsegna.Text &= "Betta, che è sul numero maggiore, è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
        End Select
    End Sub


    ''' <summary>
    ''' Same layout as CreaProblema1 but with a gap of 2. Next(19) gives 0..18 for a "+2" partner
    ''' and Next(2, 21) gives 2..20 for a "−2" partner. Example: case 4 with Betta 18 sets Gino 20,
    ''' the last number.
    ''' </summary>
    Private Sub CreaProblema2()
        Select Case MioRandom.Next(20)

            Case 0
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Betta è due numeri dopo dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 1
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Betta è due numeri prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 2
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Betta è due numeri dopo rispetto a Gino, che è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 3
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Betta è due numeri prima rispetto a Gino, che è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 4
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Gino è due numeri dopo."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 5
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= "Gino è due numeri prima."
                LabelConsegna.Text &= " Dove sono i coniglietti? "
            Case 6
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Gino è due numeri dopo Betta, che è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 7
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Gino è due numeri prima rispetto a Betta, che è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 8
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino si mette due numeri dopo di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 9
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Gino si mette due numeri prima di lei."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 10
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta si mette due numeri dopo di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 11
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Betta si mette due numeri prima di lui."
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 12
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 13
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 14
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = NumeroGino + 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri.  "
                LabelConsegna.Text &= "Gino, che è sul numero minore, è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 15
                NumeroGino = MioRandom.Next(2, 21)
                NumeroBetta = NumeroGino - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. "
                LabelConsegna.Text &= "Gino , che è sul numero maggiore, è sul numero " & NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 16
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 17
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 18
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = NumeroBetta + 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri.  "
                LabelConsegna.Text &= "Betta, che è sul numero minore, è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
            Case 19
                NumeroBetta = MioRandom.Next(2, 21)
                NumeroGino = NumeroBetta - 2
                LabelConsegna.Text = "Betta e Gino sono a distanza di due numeri. "
                LabelConsegna.Text &= "Betta, che è sul numero maggiore, è sul numero " & NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo) & ". "
                LabelConsegna.Text &= " Dove sono i coniglietti?"
        End Select
    End Sub

    ''' <summary>
    ''' Draws both numbers from 0..20, then redraws only Gino until the two are neither equal nor
    ''' neighbours. Every Betta leaves at least 18 valid Gino values, so the loop soon ends. The
    ''' larger rabbit then chooses the wording.
    ''' </summary>
    Private Sub CreaProblema3()
        NumeroBetta = MioRandom.Next(21)
        NumeroGino = MioRandom.Next(21)
        ' Example: Betta 7, Gino 8 gives Betta − Gino = −1 but Gino − Betta = 1, so Gino is
        ' redrawn. Gino 5 passes all three tests and ends the loop.
        Do While NumeroBetta = NumeroGino Or NumeroBetta - NumeroGino = 1 Or NumeroGino - NumeroBetta = 1
            NumeroGino = MioRandom.Next(21)
        Loop

        ' Example: Betta 7, Gino 3 goes to BettaMaggiore with Differenza 4. Equal numbers cannot
        ' reach this point, so the Else branch always means Gino is strictly larger.
        If NumeroBetta > NumeroGino Then
            BettaMaggiore()
        Else
            GinoMaggiore()
        End If
    End Sub

    ''' <summary>
    ''' Sets Differenza first because StringaDifferenza reads the field. Each prompt states the gap,
    ''' one rabbit's number and whether that rabbit is larger or smaller, which fixes both numbers.
    ''' </summary>
    Private Sub BettaMaggiore()
        Differenza = NumeroBetta - NumeroGino
        Select Case MioRandom.Next(2)
            Case 0
                LabelConsegna.Text = "Betta e Gino sono a distanza di " & StringaDifferenza() & " numeri. "
                LabelConsegna.Text &= "Betta, che è sul " & StringaNumeroBetta() & ", è sul numero maggiore. "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta e Gino sono a distanza di " & StringaDifferenza() & " numeri. "
                LabelConsegna.Text &= "Gino, che è sul " & StringaNumeroGino() & ", è sul numero minore. "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select
    End Sub
    ''' <summary>
    ''' Mirror of BettaMaggiore for Gino on the larger number, so the subtraction is reversed to
    ''' keep Differenza positive.
    ''' </summary>
    Private Sub GinoMaggiore()
        Differenza = NumeroGino - NumeroBetta
        Select Case MioRandom.Next(2)
            Case 0
                LabelConsegna.Text = "Betta e Gino sono a distanza di " & StringaDifferenza() & " numeri. "
                LabelConsegna.Text &= "Betta, che è sul " & StringaNumeroBetta() & ", è sul numero minore. "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta e Gino sono a distanza di " & StringaDifferenza() & " numeri. "
                LabelConsegna.Text &= "Gino, che è sul " & StringaNumeroGino() & ", è sul numero maggiore. "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select
    End Sub

    ''' <summary>
    ''' These helpers declare no return type, so they return Object. The result is joined straight
    ''' into the prompt text by &amp;.
    ''' </summary>
    Private Function StringaNumeroBetta()
        Return NumeroInLettere(NumeroBetta, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo)
    End Function
    Private Function StringaNumeroGino()
        Return NumeroInLettere(NumeroGino, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo)
    End Function
    Private Function StringaDifferenza()
        Return NumeroInLettere(Differenza, ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo)
    End Function
    ''' <summary>
    ''' Sets the counter's label colour, clears its counts and loads the right and wrong images
    ''' named in the settings.
    ''' </summary>
    Private Sub ImpostaImmaginiRinforzo()
        CtrlEsattiErratiVerticale1.ColoreEtichette = Color.White
        CtrlEsattiErratiVerticale1.Azzera()
        CtrlEsattiErratiVerticale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)
    End Sub
    ''' <summary>
    ''' Completes the current exercise. It locks both boxes and Conferma so the answer cannot
    ''' change, enables Avanti, then fills the current row and moves on to the next one. In this
    ''' form it is reached from PulsanteConferma_Click once both typed numbers match; correct drops
    ''' alone never call it.
    ''' </summary>
    Public Sub RispostaEsatta()
        CtrlEsattiErratiVerticale1.Esatto()
        PulsanteConferma.Enabled = False
        PulsanteAvanti.Enabled = True
        TextBoxBetta.ReadOnly = True
        TextBoxGino.ReadOnly = True
        SuonoSi()

        ' vbCr splits the prompt from the typed answers in the stored text.
        ArchivioPerStampa(QuantiEserciziCompletati, 0) = LabelConsegna.Text & vbCr
        ArchivioPerStampa(QuantiEserciziCompletati, 0) &= "Betta:   " & TextBoxBetta.Text & "          Gino: " & TextBoxGino.Text
        ' Stores whole sixties of ticks, a double quote, the remaining ticks and an apostrophe.
        ' Example: Tempo 75 gives 1"15'.
        ArchivioPerStampa(QuantiEserciziCompletati, 5) = Tempo \ 60 & """" & Tempo Mod 60 & "'"

        QuantiEserciziCompletati += 1
        ' Once the count passes the last row index (100 at first), the array is replaced by what
        ' AllargaArchivio returns. This happens before the next exercise writes into the new row.
        If QuantiEserciziCompletati > ArchivioPerStampa.GetUpperBound(0) Then ArchivioPerStampa = AllargaArchivio(ArchivioPerStampa)
    End Sub


    ''' <summary>
    ''' Counts a mistake and plays the error sound. It leaves Conferma enabled and Timer1 running,
    ''' so the same exercise can be tried again.
    ''' </summary>
    Public Sub RispostaErrata()
        CtrlEsattiErratiVerticale1.Errato()
        SuonoNo()
    End Sub

    ''' <summary>
    ''' Clears only the right and wrong counter. Rows already in ArchivioPerStampa stay and are
    ''' still printed.
    ''' </summary>
    Private Sub mnuAzzera_Click(sender As Object, e As System.EventArgs) Handles mnuAzzera.Click
        CtrlEsattiErratiVerticale1.Azzera()
    End Sub


    ''' <summary>
    ''' Avanti is enabled only by RispostaEsatta, so a new exercise always follows a completed one.
    ''' </summary>
    Private Sub PulsanteAvanti_Click(sender As Object, e As EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub

    ''' <summary>
    ''' Opens the document visibly and leaves it open for the user.
    ''' </summary>
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    ''' <summary>
    ''' Builds the document hidden, then saves it as PDF and closes it.
    ''' </summary>
    Private Sub SalvaPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalvaPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub
    ''' <summary>
    ''' Writes the date, the title and the right and wrong counts. For each completed exercise it
    ''' then adds a blank line, the stored text and a 5-by-2 table of marks and time.
    ''' </summary>
    Private Sub StampaScheda(ByVal SePdf As Boolean)
        Dim Titolo, Righe As String
        Dim indice As Integer
        Dim Errore As Exception

        ' The export stops with a message if the office suite cannot be found, and nothing is
        ' created.
        If clsOO_Testo.ControllaPresenzaOpenOffice = False Then
            MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
        Else
            Try
                'Apre OpenOffice
                If SePdf Then
                    ' Hidden creation is paired with ChiudiDocumento, both after saving and in the
                    ' Catch block.
                    clsOO_Testo.CreaDocumentoNascosto()
                Else
                    clsOO_Testo.CreaNuovoDocumento()
                End If

                'Mette la data
                clsOO_Testo.InserisciData()

                'Mette il titolo
                Titolo = "Tutti i numeri"
                ' A setting value of 1 makes the title and the exercise text uppercase; any other
                ' value leaves them as written.
                If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                    clsOO_Testo.InserisciTitolo(Titolo.ToUpper)
                Else
                    clsOO_Testo.InserisciTitolo(Titolo)
                End If

                'Mette i risultati
                Righe = ("Esatti: " & CtrlEsattiErratiVerticale1.QuantiEsatti.ToString & "    Errati: " & CtrlEsattiErratiVerticale1.QuantiErrati.ToString)
                ' The counts come from the counter control, so they reflect mnuAzzera resets,
                ' unlike the list of exercises below.
                clsOO_Testo.ScriviTesto(Righe, 0)

                'Mette nel documento gli esercizi completati
                For indice = 0 To QuantiEserciziCompletati - 1
                    'Maiuscolo Minuscolo Corsivo
                    If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                        ' Overwrites the stored text in place, so that row stays uppercase in any
                        ' later export.
                        ArchivioPerStampa(indice, 0) = ArchivioPerStampa(indice, 0).ToUpper
                    End If
                    ' These cursor calls run again for every exercise, because a table has been
                    ' inserted since the previous text was written.
                    clsOO_Testo.Crea_OggCursoreTesto()
                    clsOO_Testo.CursoreInFondo()
                    clsOO_Testo.ScriviTesto("", 0)
                    clsOO_Testo.ScriviTesto(ArchivioPerStampa(indice, 0), 0)

                    'Mette i risultati dei trascinamenti
                    clsOO_Testo.InserisciTabella(5, 2)

                    ' Column 1 holds the fixed labels and column 2 the stored values. Rows 1–5
                    ' match archive columns 1–5.
                    clsOO_Testo.InserisciTestoCentratoCella(1, 1, "Trascinamento", 12)
                    clsOO_Testo.InserisciTestoCentratoCella(2, 1, "Errori nel trascinamento", 12)
                    clsOO_Testo.InserisciTestoCentratoCella(3, 1, "Errori num. Betta", 12)
                    clsOO_Testo.InserisciTestoCentratoCella(4, 1, "Errori num. Gino", 12)
                    clsOO_Testo.InserisciTestoCentratoCella(5, 1, "Tempo", 12)
                    clsOO_Testo.InserisciTestoCentratoCella(1, 2, ArchivioPerStampa(indice, 1), 12)
                    clsOO_Testo.InserisciTestoCentratoCella(2, 2, ArchivioPerStampa(indice, 2), 12)
                    clsOO_Testo.InserisciTestoCentratoCella(3, 2, ArchivioPerStampa(indice, 3), 12)
                    clsOO_Testo.InserisciTestoCentratoCella(4, 2, ArchivioPerStampa(indice, 4), 12)
                    clsOO_Testo.InserisciTestoCentratoCella(5, 2, ArchivioPerStampa(indice, 5), 12)
                Next

            Catch Errore
                ' Any failure in the steps above lands here. A hidden PDF document is closed so it
                ' is not left open, and the method returns without saving.
                MsgBox("Errore nella creazione del foglio: " & Errore.Message, MsgBoxStyle.Critical, "Azione annullata")
                If SePdf Then clsOO_Testo.ChiudiDocumento()
                Exit Sub
            End Try

            ' Reached only when every step above succeeded; a failure is shown and ends the export.
            If SePdf Then
                clsOO_Testo.SalvaPDF()
                clsOO_Testo.ChiudiDocumento()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops any reading in progress, then reads the current prompt aloud.
    ''' </summary>
    Private Sub ButtonParla_Click(sender As Object, e As EventArgs) Handles ButtonParla.Click
        FormVoce.InterrompiLettura()
        FormVoce.Parla(LabelConsegna.Text)
    End Sub

    ''' <summary>
    ''' Handles messages from the movie. The command names which rabbit was dropped, and the
    ''' argument is either "niente" or a number from "0" to "20". Any other command or argument
    ''' changes nothing. Marks and error calls happen only while Conferma is enabled, so a drop
    ''' after a right answer still moves a rabbit but records nothing.
    ''' </summary>
    Private Sub AxShockwaveFlash1_FSCommand(sender As Object, e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles AxShockwaveFlash1.FSCommand
        Dim Oggetto As String
        Dim NumeroOggetto As Integer

        Select Case e.command
            Case "colpitobetta"
                ' Any drop marks column 1, even one on no number, so this column records that a
                ' drag was tried. After a right answer, until Avanti, Conferma is disabled and a drop
                ' only moves the rabbit.
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"
                Oggetto = "betta"
                NumeroOggetto = NumeroBetta
                ' "niente" sends Betta back to her start (30, 25) without counting an error.
                Select Case e.args
                    Case "niente"
                        AxShockwaveFlash1.TSetProperty(Oggetto, 0, 30)
                        AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"
                        ' A correct drop only snaps the rabbit into place; the exercise still
                        ' needs the typed numbers and Conferma. Example: with NumeroBetta 5, args
                        ' "7" calls RispostaErrata, returns Betta to her start and adds one more X
                        ' to column 2.
                        If NumeroOggetto = CInt(e.args) Then
                            SistemaOggetto(NumeroOggetto, Oggetto)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            'Riporto il personaggio al suo posto sulla sinistra
                            AxShockwaveFlash1.TSetProperty(Oggetto, 0, 30)
                            AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)

                            'Scrivo nel file del risultato
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) &= "X"
                        End If
                End Select
            ' Same handling as Betta's branch, but Gino's start is X 200.
            Case "colpitogino"
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"
                Oggetto = "gino"
                NumeroOggetto = NumeroGino
                Select Case e.args
                    Case "niente"
                        AxShockwaveFlash1.TSetProperty(Oggetto, 0, 200)
                        AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"
                        ' Example: with NumeroGino 12, args "12" snaps Gino onto the number 12
                        ' position and plays the blip.
                        If NumeroOggetto = CInt(e.args) Then
                            SistemaOggetto(NumeroOggetto, Oggetto)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            'Riporto il personaggio al suo posto sulla sinistra
                            AxShockwaveFlash1.TSetProperty(Oggetto, 0, 200)
                            AxShockwaveFlash1.TSetProperty(Oggetto, 1, 25)

                            'Scrivo nel file del risultato
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) &= "X"
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Snaps a correctly dropped rabbit onto its number. NumeroControllo must be in 0..20, because
    ''' it indexes PosizioniX directly.
    ''' </summary>
    Private Sub SistemaOggetto(NumeroControllo As Integer, Oggetto As String)
        ' X positions of the numbers 0..20 in the movie. Each step adds 127 to the 35 of number 0,
        ' so number 3 is at 416 and number 20 at 2575.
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

        ' Every number shares Y 785. Frame 2 and TPlay start the rabbit's animation once it sits
        ' on its number, then a blip sounds.
        AxShockwaveFlash1.TSetProperty(Oggetto, 0, PosizioniX(NumeroControllo))
        AxShockwaveFlash1.TSetProperty(Oggetto, 1, 785)
        AxShockwaveFlash1.TGotoFrame(Oggetto, 2)
        AxShockwaveFlash1.TPlay(Oggetto)
        SuonoBlip()
    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace (8), Ctrl+C (3) and Enter (13). Setting Handled drops
    ''' any other key, so the box receives digits and no other typed characters.
    ''' </summary>
    Private Sub TextBoxGino_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxGino.KeyPress
        If Not IsNumeric(e.KeyChar) And
            Not Asc(e.KeyChar) = 8 And
            Not Asc(e.KeyChar) = 3 And
            Not Asc(e.KeyChar) = 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as Gino's box.
    ''' </summary>
    Private Sub TextBoxBetta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxBetta.KeyPress
        If Not IsNumeric(e.KeyChar) And
           Not Asc(e.KeyChar) = 8 And
           Not Asc(e.KeyChar) = 3 And
           Not Asc(e.KeyChar) = 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty box stops the check with a yellow highlight and a spoken hint, and Gino's box is
    ''' checked first. Otherwise both numbers are compared before deciding, so each wrong box gets
    ''' its own orange highlight and mark. Example: targets Gino 4 and Betta 6, typed 4 and 7, gives
    ''' one X in column 3 and RispostaErrata.
    ''' </summary>
    Private Sub PulsanteConferma_Click(sender As Object, e As EventArgs) Handles PulsanteConferma.Click
        Dim CasellaGiusta As Boolean = True

        'Controllo se ho scritto i due numeri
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

        If CInt(TextBoxGino.Text) <> NumeroGino Then
            TextBoxGino.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 4) &= "X"
            CasellaGiusta = False
        End If
        If CInt(TextBoxBetta.Text) <> NumeroBetta Then
            TextBoxBetta.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 3) &= "X"
            CasellaGiusta = False
        End If
        If CasellaGiusta Then
            ' Timer1 is stopped before RispostaEsatta reads Tempo, so the stored time ends at the
            ' correct answer.
            Timer1.Stop()
            RispostaEsatta()

        Else
            RispostaErrata()
        End If
    End Sub

    ''' <summary>
    ''' Any edit clears a yellow or orange highlight back to white.
    ''' </summary>
    Private Sub TextBoxGino_TextChanged(sender As Object, e As EventArgs) Handles TextBoxGino.TextChanged
        TextBoxGino.BackColor = Color.White
    End Sub

    Private Sub TextBoxBetta_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBetta.TextChanged
        TextBoxBetta.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Advances the exercise time once per tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Tempo += 1
    End Sub

    ''' <summary>
    ''' The movie is loaded only once the form is shown. The first exercise waits for TimerAvvio so
    ''' it starts after this handler.
    ''' </summary>
    Private Sub FormEs03_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        AxShockwaveFlash1.Movie = My.Application.Info.DirectoryPath & "\swf\linea1.swf"
        TimerAvvio.Start()
    End Sub

    ''' <summary>
    ''' The timer stops at once so it fires only one time. Every later exercise comes from Avanti.
    ''' </summary>
    Private Sub TimerAvvio_Tick(sender As Object, e As EventArgs) Handles TimerAvvio.Tick
        TimerAvvio.Stop()
        GeneraEsercizio()
    End Sub
End Class
