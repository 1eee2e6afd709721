' Runs a number-line exercise in which two rabbits, Betta and Gino, sit on positions 0 to 20 of a
' Shockwave Flash movie, and the pupil must drag them there and type both numbers. CreaProblema
' picks the two positions and writes a clue in LabelConsegna. The movie reports drops through
' FSCommand, which compares them with NumeroBetta and NumeroGino; PulsanteConferma checks the
' typed numbers. Wrong drags and wrong numbers are counted in CtrlEsattiErratiVerticale1 and
' marked in the current row of ArchivioPerStampa, and a right answer closes that row. StampaScheda
' turns the rows into an OpenOffice document or PDF, and PulsanteConferma.Enabled tells the
' handlers whether the current exercise is still being scored.
Imports LibBririvex
Public Class FormEs06
    ''' <summary>
    ''' Correct positions of the two rabbits for the current exercise. CreaProblema sets them, and
    ''' both the FSCommand handler and PulsanteConferma_Click compare against them.
    ''' </summary>
    Private NumeroBetta As Integer = 0
    Private NumeroGino As Integer = 0
    ''' <summary>
    ''' One row per exercise, indexed by QuantiEserciziCompletati. Column 0 holds the clue and typed
    ''' answers, 1 holds "X" once any drag happened, 2 holds one X per wrong drop, 3 and 4 hold one
    ''' X per wrong Betta and Gino number, and 5 holds the time. Rows run from 0 to 100.
    ''' </summary>
    Dim ArchivioPerStampa(100, 5) As String
    ''' <summary>
    ''' Doubles as the count of finished exercises and as the row that the exercise in progress
    ''' writes its marks into.
    ''' </summary>
    Private QuantiEserciziCompletati As Integer = 0
    Dim MioRandom As New Random
    ''' <summary>
    ''' Counts Timer1 ticks since GeneraEsercizio reset it; RispostaEsatta splits the count by 60
    ''' for the printed time.
    ''' </summary>
    Private Tempo As Integer = 0
    ''' <summary>
    ''' Upper bound on NumeroBetta + NumeroGino, enforced by the retry loops in CreaProblema.
    ''' </summary>
    Private NumeroMassimoLinea As Integer = 20

    ''' <summary>
    ''' Delegates every repaint of the form background to clsColoriForm.SfumaFormOrizzontale with
    ''' the RossoSP scheme, drawing on the supplied Graphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        LibBririvex.clsColoriForm.SfumaFormOrizzontale(LibBririvex.clsColoriForm.QualiColori.RossoSP, Me, e.Graphics)
    End Sub
    ''' <summary>
    ''' Stops any speech in progress before returning to FormMenu, so reading does not continue
    ''' after this form closes.
    ''' </summary>
    Private Sub mnuEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        FormVoce.InterrompiLettura()
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' usiamo il generatore di numeri casuali
        Randomize()
        ' ImpostaImmaginiRinforzo also calls Azzera, so the counter is cleared twice on load.
        ImpostaForm(Me)
        CtrlEsattiErratiVerticale1.Azzera()
        ImpostaImmaginiRinforzo()
        ' The speak button only appears when speech synthesis is enabled in settings.
        ButtonParla.Visible = My.Settings.UtilizzaSintesiVocale
        ' Each label gets a font from ModuloBase.CreaFont at its designer size, so only the face
        ' changes, not the size.
        Me.Label1.Font = ModuloBase.CreaFont(CInt(Label1.Font.Size))
        Me.Label2.Font = ModuloBase.CreaFont(CInt(Label2.Font.Size))
        Me.LabelConsegna.Font = ModuloBase.CreaFont(CInt(LabelConsegna.Font.Size))

    End Sub

    ''' <summary>
    ''' Starts a new exercise and must run before any drop or Conferma is scored. It re-enables
    ''' Conferma, clears and unlocks both boxes, blanks the faces and resets the elapsed-time count.
    ''' </summary>
    Private Sub GeneraEsercizio()
        Tempo = 0
        Me.PulsanteAvanti.Enabled = False
        Me.PulsanteConferma.Enabled = True
        Me.TextBoxGino.Text = ""
        Me.TextBoxGino.ReadOnly = False
        Me.TextBoxBetta.Text = ""
        Me.TextBoxBetta.ReadOnly = False
        CtrlEsattiErratiVerticale1.NessunaFaccia()
        ' In Flash property index 0 is _x and 1 is _y. These lines put Betta back at (30,25) and
        ' Gino at (200,25); FSCommand uses the same coordinates to return a rabbit after a miss.
        AxShockwaveFlash1.TSetProperty("betta", 0, 30)
        AxShockwaveFlash1.TSetProperty("betta", 1, 25)
        AxShockwaveFlash1.TSetProperty("gino", 0, 200)
        AxShockwaveFlash1.TSetProperty("gino", 1, 25)
        ' Frame 0 resets both clips before the new clue is shown.
        AxShockwaveFlash1.TGotoFrame("betta", 0)
        AxShockwaveFlash1.TGotoFrame("gino", 0)
        CreaProblema()
        Timer1.Start()
    End Sub
    Private Function NumeroInLettere(Numero As Integer) As String
        Return LibreriaMatematica.ConvertiDaCifreInLettere.NumeroInLettere(Numero, LibreriaMatematica.ConvertiDaCifreInLettere.EnumFormatoNumeroInLettere.Minuscolo1)
    End Function
    ''' <summary>
    ''' Picks which rabbit sits on the lower number, draws both positions, and builds the clue text.
    ''' Only the relative order and the gap are stated, plus one absolute position, so the pupil
    ''' must add or subtract.
    ''' </summary>
    Private Sub CreaProblema()
        '-------capire chi sta davanti
        Select Case MioRandom.Next(2)
            Case 0
                'Se devo far sedere prima gino...
                NumeroGino = MioRandom.Next(19)
                NumeroBetta = MioRandom.Next(19)
                Do While (NumeroGino + NumeroBetta > NumeroMassimoLinea) Or (NumeroGino >= NumeroBetta)
                    NumeroGino = MioRandom.Next(19)
                    NumeroBetta = MioRandom.Next(19)
                Loop
                'a questo punto creiamo il testo in modo randomico
                Select Case MioRandom.Next(4)
                    Case 0
                        'diciamo a che numero è gino
                        LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino) & ". "
                        ' A gap of 1 uses the singular wording; any other gap is spelled in words
                        ' through NumeroInLettere. With Gino on 5 and Betta on 12 the clue says
                        ' Betta is seven numbers after.
                        If NumeroBetta - NumeroGino = 1 Then
                            Me.LabelConsegna.Text &= "Betta è un numero dopo."
                        Else
                            LabelConsegna.Text &= "Betta è " & NumeroInLettere(NumeroBetta - NumeroGino) & " numeri dopo."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 1
                        'diciamo a che numero è betta
                        LabelConsegna.Text = "Betta è sul numero " & NumeroBetta & ". "
                        If NumeroBetta - NumeroGino = 1 Then
                            Me.LabelConsegna.Text &= " Gino è un numero prima."
                        Else
                            LabelConsegna.Text &= " Gino è " & NumeroInLettere(NumeroBetta - NumeroGino) & " numeri prima."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 2
                        'betta è tot numeri dopo di gino
                        If NumeroBetta - NumeroGino = 1 Then
                            LabelConsegna.Text = "Betta è un numero dopo Gino,"
                        Else
                            LabelConsegna.Text = "Betta è  " & NumeroInLettere(NumeroBetta - NumeroGino) & " numeri dopo Gino,"
                        End If
                        LabelConsegna.Text &= " che è sul numero " & NumeroInLettere(NumeroGino) & "."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"

                    Case 3
                        'gino è tot numeri prima di betta
                        If NumeroBetta - NumeroGino = 1 Then
                            LabelConsegna.Text = "Gino è un numero prima di Betta,"
                        Else
                            LabelConsegna.Text = "Gino è  " & NumeroInLettere(NumeroBetta - NumeroGino) & " numeri prima di Betta,"
                        End If
                        LabelConsegna.Text &= " che è sul numero " & NumeroInLettere(NumeroBetta) & "."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 4
                        'speziamo variando: betta si siede di tot numeri dopo gino
                        LabelConsegna.Text = "Gino è sul numero " & NumeroInLettere(NumeroGino) & ". "
                        If NumeroBetta - NumeroGino = 1 Then
                            LabelConsegna.Text &= " Betta si siede un numero dopo di lui."
                        Else
                            LabelConsegna.Text &= " Betta si siede " & NumeroInLettere(NumeroBetta - NumeroGino) & " numeri dopo di lui."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"

                    Case 5
                        'riguardiamo: gino si siede di tot numeri prima di betta
                        LabelConsegna.Text = "Betta è sul numero " & NumeroBetta & ". "
                        If NumeroBetta - NumeroGino = 1 Then
                            LabelConsegna.Text &= " Gino si siede un numero prima di lei."
                        Else
                            LabelConsegna.Text &= "Gino si siede  " & NumeroInLettere(NumeroBetta - NumeroGino) & " numeri prima di lei."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 6
                        'numero maggiore
                        If NumeroBetta - NumeroGino = 1 Then
                            LabelConsegna.Text = "Betta e Gino sono a distanza di un numero. "
                        Else
                            LabelConsegna.Text = "Betta e Gino sono a distanza di " & NumeroBetta - NumeroGino & " numeri. "
                        End If
                        LabelConsegna.Text &= " Betta è sul numero maggiore."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 7
                        'numero minore
                        If NumeroBetta - NumeroGino = 1 Then
                            LabelConsegna.Text = "Betta e Gino sono a distanza di un numero. "
                        Else
                            LabelConsegna.Text = "Betta e Gino sono a distanza di " & NumeroBetta - NumeroGino & " numeri. "
                        End If

                        LabelConsegna.Text &= " Gino è sul numero minore."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                End Select

            ' Fine se devo far sedere prima gino
            Case 1
                ' Same rejection loop with the roles swapped: Betta must be strictly lower and the
                ' sum at most 20, so Betta is always below 10 here.
                NumeroBetta = MioRandom.Next(19)
                NumeroGino = MioRandom.Next(19)
                Do While (NumeroBetta + NumeroGino > NumeroMassimoLinea) Or (NumeroBetta >= NumeroGino)
                    NumeroBetta = MioRandom.Next(19)
                    NumeroGino = MioRandom.Next(19)
                Loop
                'a questo punto creiamo il testo in modo randomico
                Select Case MioRandom.Next(4)
                    Case 0
                        'diciamo a che numero è betta
                        LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta) & ". "
                        ' With Betta on 3 and Gino on 4 the gap is 1, so the singular "un numero
                        ' dopo" wording is used.
                        If NumeroGino - NumeroBetta = 1 Then
                            Me.LabelConsegna.Text &= "Gino è un numero dopo."
                        Else
                            LabelConsegna.Text &= "Gino è " & NumeroInLettere(NumeroGino - NumeroBetta) & " numeri dopo."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 1
                        'diciamo a che numero è Gino
                        LabelConsegna.Text = "Gino è sul numero " & NumeroGino & ". "
                        If NumeroGino - NumeroBetta = 1 Then
                            Me.LabelConsegna.Text &= " Betta è un numero prima."
                        Else
                            LabelConsegna.Text &= " Betta è " & NumeroInLettere(NumeroGino - NumeroBetta) & " numeri prima."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 2
                        'Gino è tot numeri dopo di betta
                        If NumeroGino - NumeroBetta = 1 Then
                            LabelConsegna.Text = "Gino è un numero dopo Betta,"
                        Else
                            LabelConsegna.Text = "Gino è  " & NumeroInLettere(NumeroGino - NumeroBetta) & " numeri dopo Betta,"
                        End If
                        LabelConsegna.Text &= " che è sul numero " & NumeroInLettere(NumeroBetta) & "."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 3
                        'betta è tot numeri prima di gino
                        If NumeroGino - NumeroBetta = 1 Then
                            LabelConsegna.Text = "Betta è un numero prima di Gino,"
                        Else
                            LabelConsegna.Text = "Betta è  " & NumeroInLettere(NumeroGino - NumeroBetta) & " numeri prima di Gino,"
                        End If
                        LabelConsegna.Text &= " che è sul numero " & NumeroInLettere(NumeroGino) & "."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 4
                        'speziamo variando: gino si siede di tot numeri dopo di betta
                        LabelConsegna.Text = "Betta è sul numero " & NumeroInLettere(NumeroBetta) & ". "
                        If NumeroGino - NumeroBetta = 1 Then
                            LabelConsegna.Text &= " Gino si siede un numero dopo di lei."
                        Else
                            LabelConsegna.Text &= " Gino si siede " & NumeroInLettere(NumeroGino - NumeroBetta) & " numeri dopo di lei."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 5
                        'riguardiamo: betta si siede di tot numeri prima di gino
                        LabelConsegna.Text = "Gino è sul numero " & NumeroGino & ". "
                        If NumeroGino - NumeroBetta = 1 Then
                            LabelConsegna.Text &= " Betta si siede un numero prima di lui."
                        Else
                            LabelConsegna.Text &= "Betta si siede  " & NumeroInLettere(NumeroGino - NumeroBetta) & " numeri prima di lui."
                        End If
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                    Case 6
                        'numero maggiore
                        If NumeroGino - NumeroBetta = 1 Then
                            LabelConsegna.Text = "Gino e Betta sono a distanza di un numero. "
                        Else
                            LabelConsegna.Text = "Gino e Betta sono a distanza di " & NumeroGino - NumeroBetta & " numeri. "
                        End If
                        LabelConsegna.Text &= " Gino è sul numero maggiore."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"

                    Case 7
                        'numero minore
                        If NumeroGino - NumeroBetta = 1 Then
                            LabelConsegna.Text = "Gino e Betta sono a distanza di un numero. "
                        Else
                            LabelConsegna.Text = "Gino e Betta sono a distanza di " & NumeroGino - NumeroBetta & " numeri. "
                        End If
                        LabelConsegna.Text &= " Betta è sul numero minore."
                        LabelConsegna.Text &= " Dove sono i coniglietti?"
                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Sets the face colours and the two reinforcement images from user settings, and resets the
    ''' counts.
    ''' </summary>
    Private Sub ImpostaImmaginiRinforzo()
        CtrlEsattiErratiVerticale1.ColoreEtichette = Color.White
        CtrlEsattiErratiVerticale1.Azzera()
        CtrlEsattiErratiVerticale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)
    End Sub
    ''' <summary>
    ''' Closes the current exercise. Disabling Conferma also tells the FSCommand handler to stop
    ''' scoring drops until Avanti calls GeneraEsercizio.
    ''' </summary>
    Public Sub RispostaEsatta()
        CtrlEsattiErratiVerticale1.Esatto()
        PulsanteConferma.Enabled = False
        PulsanteAvanti.Enabled = True
        Me.TextBoxBetta.ReadOnly = True
        Me.TextBoxGino.ReadOnly = True
        SuonoSi()
        ' The stored text is the clue plus both typed numbers, which at this point equal the
        ' correct positions.
        ArchivioPerStampa(QuantiEserciziCompletati, 0) = LabelConsegna.Text & vbCr
        ArchivioPerStampa(QuantiEserciziCompletati, 0) &= "Betta:   " & TextBoxBetta.Text & "          Gino: " & TextBoxGino.Text
        ' Minutes and remainder ticks joined with a double quote and a single quote. With Tempo at
        ' 135 the cell reads 2"15'.
        ArchivioPerStampa(QuantiEserciziCompletati, 5) = (Tempo \ 60).ToString & """" & (Tempo Mod 60).ToString & "'"
        ' Advancing the index is what moves later X marks into a fresh row.
        QuantiEserciziCompletati += 1
        ' When the next row index would pass the upper bound, the array is handed to
        ' AllargaArchivio and replaced by its result.
        If QuantiEserciziCompletati > ArchivioPerStampa.GetUpperBound(0) Then ArchivioPerStampa = AllargaArchivio(ArchivioPerStampa)
    End Sub
    ''' <summary>
    ''' Only counts and sounds the mistake; the exercise stays open, and the boxes and Conferma keep
    ''' their state.
    ''' </summary>
    Public Sub RispostaErrata()
        CtrlEsattiErratiVerticale1.Errato()
        SuonoNo()
    End Sub
    Private Sub mnuAzzera_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAzzera.Click
        ' Clears only the on-screen counts; ArchivioPerStampa and QuantiEserciziCompletati are
        ' left as they are.
        CtrlEsattiErratiVerticale1.Azzera()
    End Sub
    Private Sub PulsanteAvanti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    Private Sub SalvaPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SalvaPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub
    ''' <summary>
    ''' Builds the worksheet: a title, the overall right and wrong counts, then the clue and a 5x2
    ''' table per finished exercise, filled from columns 1 to 5 of ArchivioPerStampa. A PDF export
    ''' uses a hidden document that is saved and closed at the end; otherwise the new document is
    ''' left open.
    ''' </summary>
    Private Sub StampaScheda(SePdf As Boolean)
        ' If OpenOffice cannot be found, the export stops before any document is created.
        If clsOO_Testo.ControllaPresenzaOpenOffice = False Then
            MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End If
        Dim Descrizione As String
        Try
            If SePdf Then
                clsOO_Testo.CreaDocumentoNascosto()
            Else
                clsOO_Testo.CreaNuovoDocumento()
            End If
            clsOO_Testo.InserisciData()
            Descrizione = "Più e meno due"
            ' A setting value of 1 switches printed text to upper case.
            If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                clsOO_Testo.InserisciTitolo(Descrizione.ToUpper)
            Else
                clsOO_Testo.InserisciTitolo(Descrizione)
            End If
            Descrizione = "Esatti: " & CtrlEsattiErratiVerticale1.QuantiEsatti.ToString & "    Errati: " & CtrlEsattiErratiVerticale1.QuantiErrati.ToString
            clsOO_Testo.ScriviTesto(Descrizione, 0)
            ' Only completed rows are printed; the row of the exercise in progress is not.
            For I As Integer = 0 To QuantiEserciziCompletati - 1
                ' The upper-case text is written back into the archive, so the change stays for
                ' later exports.
                If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then ArchivioPerStampa(I, 0) = ArchivioPerStampa(I, 0).ToUpper
                ' The cursor is recreated and moved to the end on each pass so the blank line,
                ' text and table follow the previous table.
                clsOO_Testo.Crea_OggCursoreTesto()
                clsOO_Testo.CursoreInFondo()
                clsOO_Testo.ScriviTesto("", 0)
                clsOO_Testo.ScriviTesto(ArchivioPerStampa(I, 0), 0)
                clsOO_Testo.InserisciTabella(5, 2)
                clsOO_Testo.InserisciTestoCentratoCella(1, 1, "Trascinamento", 12)
                clsOO_Testo.InserisciTestoCentratoCella(2, 1, "Errori nel trascinamento", 12)
                clsOO_Testo.InserisciTestoCentratoCella(3, 1, "Errori num. Betta", 12)
                clsOO_Testo.InserisciTestoCentratoCella(4, 1, "Errori num. Gino", 12)
                clsOO_Testo.InserisciTestoCentratoCella(5, 1, "Tempo", 12)

                clsOO_Testo.InserisciTestoCentratoCella(1, 2, ArchivioPerStampa(I, 1), 12)
                clsOO_Testo.InserisciTestoCentratoCella(2, 2, ArchivioPerStampa(I, 2), 12)
                clsOO_Testo.InserisciTestoCentratoCella(3, 2, ArchivioPerStampa(I, 3), 12)
                clsOO_Testo.InserisciTestoCentratoCella(4, 2, ArchivioPerStampa(I, 4), 12)
                clsOO_Testo.InserisciTestoCentratoCella(5, 2, ArchivioPerStampa(I, 5), 12)

            Next
        Catch ex As Exception
            MsgBox("Errore nella creazione del foglio: " & ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            ' A hidden PDF document is closed on failure; a visible one is left open for the user.
            If SePdf Then clsOO_Testo.ChiudiDocumento()
            Exit Sub
        End Try
        ' Reached only when the export above succeeded; a failure is shown and ends it.
        If SePdf Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        End If

    End Sub

    ''' <summary>
    ''' Cuts off any reading in progress so the clue is spoken from the start.
    ''' </summary>
    Private Sub ButtonParla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonParla.Click
        FormVoce.InterrompiLettura()
        FormVoce.Parla(LabelConsegna.Text)
    End Sub
    'Varibili nel codice di Flash
    Private Sub AxShockwaveFlash1_FSCommand(ByVal sender As Object, ByVal e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles AxShockwaveFlash1.FSCommand
        Dim ControlloBetta As Integer
        Dim ControlloGino As Integer
        Dim StrBetta As String
        Dim StrGino As String
        Select Case e.command
            Case "colpitobetta"
                ' Marks that a drag happened at all, whatever the outcome. After a right answer,
                ' until Avanti, Conferma is disabled and a drop only moves the rabbit.
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"
                StrBetta = "betta"
                ControlloBetta = NumeroBetta
                Select Case e.args
                    ' "niente" sends the rabbit back to its start position without counting an
                    ' error.
                    Case "niente"
                        AxShockwaveFlash1.TSetProperty(StrBetta, 0, 30)
                        AxShockwaveFlash1.TSetProperty(StrBetta, 1, 25)
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14",
                         "15", "16", "17", "18", "19", "20"
                        ' A drop on the correct number snaps the rabbit into place through
                        ' SistemaOggetto. A wrong drop is counted and marked only while Conferma
                        ' is enabled, but the rabbit is always sent back.
                        If ControlloBetta = CInt(e.args) Then
                            SistemaOggetto(ControlloBetta, StrBetta)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            AxShockwaveFlash1.TSetProperty(StrBetta, 0, 30)
                            AxShockwaveFlash1.TSetProperty(StrBetta, 1, 25)
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) &= "X"

                        End If
                End Select
            Case "colpitogino"
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"
                StrGino = "gino"
                ControlloGino = NumeroGino
                Select Case e.args
                    Case "niente"
                        AxShockwaveFlash1.TSetProperty(StrGino, 0, 200)
                        AxShockwaveFlash1.TSetProperty(StrGino, 1, 25)
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14",
                         "15", "16", "17", "18", "19", "20"
                        If ControlloGino = CInt(e.args) Then
                            SistemaOggetto(ControlloGino, StrGino)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            AxShockwaveFlash1.TSetProperty(StrGino, 0, 200)
                            AxShockwaveFlash1.TSetProperty(StrGino, 1, 25)
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) &= "X"

                        End If
                End Select
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Snaps a rabbit onto a number. The x table grows by 127 per step from 35, so number 3 maps to
    ''' x 416, and every placement uses y 785. After moving, the clip jumps to frame 2 and plays,
    ''' and a blip sounds. NumeroControllo must be 0 to 20 to index the table.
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
        AxShockwaveFlash1.TGotoFrame(Oggetto, 2)
        AxShockwaveFlash1.TPlay(Oggetto)
        SuonoBlip()
    End Sub

    Private Sub TextBoxGino_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxGino.KeyPress
        ' Lets through digits, backspace (8), Ctrl+C (3) and Enter (13) and swallows every other
        ' key.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxBetta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBetta.KeyPress
        ' Same filter as the Gino box.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks both typed numbers. An empty box is marked yellow and read aloud, and the check stops
    ''' before any scoring. A wrong number is marked orange and gets an X in column 4 (Gino) or 3
    ''' (Betta).
    ''' </summary>
    Private Sub PulsanteConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteConferma.Click
        Dim Esatto As Boolean = True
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

        ' Both boxes are checked before deciding, so a single press can mark both wrong, but it
        ' counts only one error on the counter.
        If CInt(TextBoxGino.Text) <> Me.NumeroGino Then
            TextBoxGino.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 4) = ArchivioPerStampa(QuantiEserciziCompletati, 4) & "X"
            Esatto = False
        End If
        If CInt(TextBoxBetta.Text) <> Me.NumeroBetta Then
            TextBoxBetta.BackColor = Color.Orange
            ArchivioPerStampa(QuantiEserciziCompletati, 3) = ArchivioPerStampa(QuantiEserciziCompletati, 3) & "X"
            Esatto = False
        End If
        If Esatto Then
            ' Only a right answer stops the clock, so Tempo keeps running across wrong attempts.
            Timer1.Stop()
            Me.RispostaEsatta()
        Else
            Me.RispostaErrata()
        End If
    End Sub

    Private Sub TextBoxGino_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGino.TextChanged
        ' Any edit clears the yellow or orange warning colour.
        TextBoxGino.BackColor = Color.White
    End Sub

    Private Sub TextBoxBetta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBetta.TextChanged
        TextBoxBetta.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Runs between GeneraEsercizio and a right answer; see Tempo for how the count is printed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Tempo += 1
    End Sub

    Private Sub FormEs06_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The movie is loaded from the swf folder next to the executable once the form is visible.
        AxShockwaveFlash1.Movie = My.Application.Info.DirectoryPath & "\swf\linea1.swf"
        TimerAvvio.Start()
    End Sub

    ''' <summary>
    ''' A one-shot timer: its first tick stops it and starts the first exercise, so the movie has
    ''' one timer interval to load before GeneraEsercizio addresses its betta and gino clips.
    ''' </summary>
    Private Sub TimerAvvio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAvvio.Tick
        TimerAvvio.Stop()
        GeneraEsercizio()
    End Sub
End Class
