' Runs a number-line exercise in which three rabbits, Betta, Gino and Osvaldo, stand on three
' consecutive numbers from 0 to 20, and the child must place them from a written clue.
' GeneraEsercizio resets the controls and the Flash movie, then CreaProblema picks one of six
' orderings and one of four clue wordings. The child answers by dragging rabbits in the movie,
' reported through FSCommand, and by typing the numbers and pressing Conferma. The clue, typed
' answers, mistake marks and elapsed ticks are kept per exercise in ArchivioPerStampa, and
' StampaScheda writes them to an OpenOffice document or a PDF. The first exercise starts from
' TimerAvvio after the form is shown, and each later one starts from Avanti, which is enabled only
' after a correct answer.
Imports LibreriaMatematica.ConvertiDaCifreInLettere

Public Class FormEs04
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three target numbers for the current exercise, set together by one of the six ordering
    ''' methods. They are always consecutive and always within 0 to 20.
    ''' </summary>
    Dim NumeroBetta As Integer = 0
    Dim NumeroGino As Integer = 0
    Dim NumeroOsvaldo As Integer = 0

    'dimensionata a (numero esercizi,variabili di stampa)
    'variabili: 0 esercizio, 1 corretto, 2 errori trascinamento, 3 errori numeri,4 tempo
    Dim ArchivioPerStampa(100, 4) As String
    ''' <summary>
    ''' Both the number of correctly finished exercises and the ArchivioPerStampa row being filled
    ''' for the current one. Error marks for the exercise in progress go into this row before it is
    ''' counted.
    ''' </summary>
    Dim QuantiEserciziCompletati As Integer = 0

    ''' <summary>
    ''' Single generator shared by CreaProblema and the six ordering methods, which pick the
    ''' ordering, the lowest number and the clue wording.
    ''' </summary>
    Dim MioRandom As New Random

    ''' <summary>
    ''' Counts Timer1 ticks since GeneraEsercizio last reset it. It is stored in column 4 when the
    ''' answer is correct.
    ''' </summary>
    Dim Tempo As Integer = 0

    ''' <summary>
    ''' Paints the background gradient through the shared library instead of a plain form colour.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        LibBririvex.clsColoriForm.SfumaFormOrizzontale(30, Me, e.Graphics)
    End Sub

    ''' <summary>
    ''' Stops any speech still playing before returning to the menu, so that reading does not go on
    ''' after this form closes.
    ''' </summary>
    Private Sub mnuEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        FormVoce.InterrompiLettura()
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only sets up the form here. The first exercise is not generated in Load, because it needs
    ''' the Flash movie, which is assigned later in the Shown handler.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Randomize()
        ImpostaForm(Me)

        Me.CtrlEsattiErratiVerticale1.Azzera()
        Me.ImpostaImmaginiRinforzo()

        ' The speak button appears only when speech synthesis is enabled in the settings.
        Me.ButtonParla.Visible = My.Settings.UtilizzaSintesiVocale

        ' Rebuilds each label font through the shared helper while keeping the size set in the
        ' designer.
        Me.Label1.Font = ModuloBase.CreaFont(CInt(Me.Label1.Font.Size))
        Me.Label2.Font = ModuloBase.CreaFont(CInt(Me.Label2.Font.Size))

        Me.LabelConsegna.Font = ModuloBase.CreaFont(CInt(Me.LabelConsegna.Font.Size))

    End Sub

    ''' <summary>
    ''' Starts a fresh exercise. The answer state, the three text boxes, the counter faces and the
    ''' rabbit positions are reset before a new problem is drawn, and the tick count then restarts
    ''' from zero.
    ''' </summary>
    Private Sub GeneraEsercizio()
        Tempo = 0

        ' Avanti stays disabled until RispostaEsatta enables it, so a new exercise cannot begin
        ' before the current one is solved.
        Me.PulsanteAvanti.Enabled = False

        Me.PulsanteConferma.Enabled = True

        ' At this point every box holds text, because Conferma only succeeds when all three are
        ' filled. Clearing them therefore raises TextChanged, which also turns any orange
        ' background back to white.
        Me.TextBoxGino.Text = ""
        Me.TextBoxGino.ReadOnly = False
        Me.TextBoxBetta.Text = ""
        Me.TextBoxBetta.ReadOnly = False
        Me.TextBoxOsvaldo.Text = ""
        Me.TextBoxOsvaldo.ReadOnly = False

        CtrlEsattiErratiVerticale1.NessunaFaccia()

        ' Property 0 and property 1 are the x and y of each movie clip in Flash's property
        ' numbering. These are the same starting spots that FSCommand restores when a drag misses:
        ' Betta at 30, Gino at 200 and Osvaldo at 370, all with y 25.
        AxShockwaveFlash1.TSetProperty("betta", 0, 30)
        AxShockwaveFlash1.TSetProperty("betta", 1, 25)
        AxShockwaveFlash1.TSetProperty("gino", 0, 200)
        AxShockwaveFlash1.TSetProperty("gino", 1, 25)
        AxShockwaveFlash1.TSetProperty("osvaldo", 0, 370)
        AxShockwaveFlash1.TSetProperty("osvaldo", 1, 25)

        ' Frame 0 resets each rabbit's animation. SistemaOggetto later plays it from frame 2 once
        ' the rabbit is placed correctly.
        AxShockwaveFlash1.TGotoFrame("betta", 0)
        AxShockwaveFlash1.TGotoFrame("gino", 0)
        AxShockwaveFlash1.TGotoFrame("osvaldo", 0)

        CreaProblema()

        Timer1.Start()

    End Sub

    ''' <summary>
    ''' The six cases are the six possible orders of the rabbits from the lowest to the highest
    ''' number, and each method name gives that order by initials. For example, GOB means Gino
    ''' lowest, Osvaldo middle and Betta highest.
    ''' </summary>
    Private Sub CreaProblema()

        Select Case MioRandom.Next(6)
            Case 0
                GOB()
            Case 1
                GBO()
            Case 2
                BOG()
            Case 3
                BGO()
            Case 4
                OGB()
            Case 5
                OBG()
        End Select


    End Sub

    ''' <summary>
    ''' Gino gets n from 0 to 18, then Osvaldo gets n+1 and Betta n+2, so the highest number is at
    ''' most 20. For example, n = 4 gives Gino 4, Osvaldo 5 and Betta 6. The clue names the middle
    ''' rabbit and gives the two outer numbers in words, in one of two orders, then adds one hint
    ''' that tells which outer rabbit is which.
    ''' </summary>
    Private Sub GOB()

        NumeroGino = MioRandom.Next(19)
        NumeroOsvaldo = NumeroGino + 1
        NumeroBetta = NumeroGino + 2

        ' Cases 0 and 1 give Betta's number first, and cases 2 and 3 give Gino's first. Cases 0
        ' and 2 hint with the larger number, and cases 1 and 3 with the smaller. The same scheme
        ' of four wordings is used by all six ordering methods.
        Select Case MioRandom.Next(4)
            Case 0
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Betta è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Gino è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Betta è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Gino è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' Gino n, Betta n+1, Osvaldo n+2, with n from 0 to 18. Betta is the rabbit in the middle.
    ''' </summary>
    Private Sub GBO()

        NumeroGino = MioRandom.Next(19)
        NumeroBetta = NumeroGino + 1
        NumeroOsvaldo = NumeroGino + 2

        Select Case MioRandom.Next(4)
            Case 0
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Gino è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Gino è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' Betta n, Osvaldo n+1, Gino n+2. This is the reverse of GOB, so the hints now put Betta on
    ''' the smaller number and Gino on the larger.
    ''' </summary>
    Private Sub BOG()

        NumeroBetta = MioRandom.Next(19)
        NumeroOsvaldo = NumeroBetta + 1
        NumeroGino = NumeroBetta + 2

        Select Case MioRandom.Next(4)
            Case 0
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Betta è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Gino è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Betta è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Gino è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' Betta n, Gino n+1, Osvaldo n+2. Gino is in the middle, and the outer pair is Betta and
    ''' Osvaldo.
    ''' </summary>
    Private Sub BGO()

        NumeroBetta = MioRandom.Next(19)
        NumeroGino = NumeroBetta + 1
        NumeroOsvaldo = NumeroBetta + 2

        Select Case MioRandom.Next(4)
            Case 0
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Betta è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Betta è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' Osvaldo n, Gino n+1, Betta n+2. This is the reverse of BGO, with Osvaldo now on the smaller
    ''' number.
    ''' </summary>
    Private Sub OGB()

        NumeroOsvaldo = MioRandom.Next(19)
        NumeroGino = NumeroOsvaldo + 1
        NumeroBetta = NumeroOsvaldo + 2

        Select Case MioRandom.Next(4)
            Case 0
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Betta è sul numeromaggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Betta è sul numeromaggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' Osvaldo n, Betta n+1, Gino n+2. Betta is in the middle, with Osvaldo lowest and Gino
    ''' highest.
    ''' </summary>
    Private Sub OBG()

        NumeroOsvaldo = MioRandom.Next(19)
        NumeroBetta = NumeroOsvaldo + 1
        NumeroGino = NumeroOsvaldo + 2

        Select Case MioRandom.Next(4)
            Case 0
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text += "Gino è sul numeromaggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Osvaldo è sul numero minore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text += "Gino è sul numeromaggiore. "
                LabelConsegna.Text += "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' The three Stringa functions turn a rabbit's current number into words with the imported
    ''' NumeroInLettere, using the Declino format. They are called while the clue text is being
    ''' built.
    ''' </summary>
    Private Function StringaNumeroBetta()
        Return NumeroInLettere(NumeroBetta, EnumFormatoNumeroInLettere.Declino)
    End Function

    Private Function StringaNumeroGino()
        Return NumeroInLettere(NumeroGino, EnumFormatoNumeroInLettere.Declino)
    End Function

    Private Function StringaNumeroOsvaldo()
        Return NumeroInLettere(NumeroOsvaldo, EnumFormatoNumeroInLettere.Declino)
    End Function

    ''' <summary>
    ''' Makes the counter labels white, resets the counter, and loads the right and wrong images
    ''' chosen in the settings.
    ''' </summary>
    Private Sub ImpostaImmaginiRinforzo()

        Me.CtrlEsattiErratiVerticale1.ColoreEtichette = Color.White

        CtrlEsattiErratiVerticale1.Azzera()

        CtrlEsattiErratiVerticale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)


    End Sub

    ''' <summary>
    ''' Called only from PulsanteConferma_Click when all three typed numbers match. It locks the
    ''' answer, enables Avanti, and completes the current archive row before moving to the next one.
    ''' </summary>
    Public Sub RispostaEsatta()
        CtrlEsattiErratiVerticale1.Esatto()

        PulsanteConferma.Enabled = False
        Me.PulsanteAvanti.Enabled = True

        ' The boxes become read-only so that the answer just stored cannot be changed before
        ' Avanti starts the next exercise.
        Me.TextBoxBetta.ReadOnly = True
        Me.TextBoxGino.ReadOnly = True
        Me.TextBoxOsvaldo.ReadOnly = True

        ModuloBase.SuonoSi()

        ' Column 0 holds the clue followed by the three typed values, separated by a carriage
        ' return. This is the text printed above each table in StampaScheda.
        ArchivioPerStampa(QuantiEserciziCompletati, 0) = Me.LabelConsegna.Text & vbCr
        ArchivioPerStampa(QuantiEserciziCompletati, 0) += "Betta:   " & Me.TextBoxBetta.Text & "          Gino: " & Me.TextBoxGino.Text & "          Osvaldo: " & Me.TextBoxOsvaldo.Text
        ' Stores whole minutes and the remainder of the tick count, separated by a double-quote
        ' mark and ending with an apostrophe. For example, Tempo = 125 gives 2, then ", then 5,
        ' then '.
        ArchivioPerStampa(QuantiEserciziCompletati, 4) = (Tempo \ 60).ToString & """" & (Tempo Mod 60).ToString & "'"

        QuantiEserciziCompletati += 1
        ' The row index has moved past the last row of the array, so AllargaArchivio is called
        ' before the next exercise writes to row QuantiEserciziCompletati.
        If QuantiEserciziCompletati > ArchivioPerStampa.GetUpperBound(0) Then ArchivioPerStampa = AllargaArchivio(ArchivioPerStampa)

    End Sub

    ''' <summary>
    ''' Counts a wrong answer and plays the error sound. The exercise stays open and Timer1 keeps
    ''' running.
    ''' </summary>
    Public Sub RispostaErrata()
        CtrlEsattiErratiVerticale1.Errato()

        ModuloBase.SuonoNo()
    End Sub

    ''' <summary>
    ''' Clears only the right and wrong counter. The rows already stored in ArchivioPerStampa are
    ''' kept and will still be printed.
    ''' </summary>
    Private Sub mnuAzzera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAzzera.Click
        CtrlEsattiErratiVerticale1.Azzera()
    End Sub

    ''' <summary>
    ''' Avanti is enabled only by RispostaEsatta, so this always follows a completed exercise.
    ''' </summary>
    Private Sub PulsanteAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()

    End Sub

    ''' <summary>
    ''' Both menu items share StampaScheda. False opens a visible document, and True builds a hidden
    ''' one that is saved as PDF.
    ''' </summary>
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    Private Sub SalvaPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalvaPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub

    ''' <summary>
    ''' Writes a sheet containing the date, a title, the right and wrong totals, and then, for each
    ''' completed exercise, its stored text followed by a table of the four recorded fields. With no
    ''' completed exercises, only the heading part is written.
    ''' </summary>
    Private Sub StampaScheda(SePdf As Boolean)

        ' Stops before creating anything when OpenOffice cannot be found, so the library's
        ' document calls below are never reached without it.
        If LibBririvex.clsOO_Testo.ControllaPresenzaOpenOffice = False Then
            'non trovato OpenOffice installato
            MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End If

        Try
            ' The document is created inside the Try. If filling it fails part way, the failure is
            ' shown and the PDF is closed without being saved.
            If SePdf Then
                LibBririvex.clsOO_Testo.CreaDocumentoNascosto()
            Else
                LibBririvex.clsOO_Testo.CreaNuovoDocumento()
            End If

            LibBririvex.clsOO_Testo.InserisciData()

            Dim TitoloScheda As String
            TitoloScheda = "Tra..."

            ' When the setting equals 1, the title is written in capitals. The same setting turns
            ' each exercise's text to capitals in the loop below.
            If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                LibBririvex.clsOO_Testo.InserisciTitolo(TitoloScheda.ToUpper)
            Else
                LibBririvex.clsOO_Testo.InserisciTitolo(TitoloScheda)
            End If

            Dim StringaEsatti As String
            StringaEsatti = "Esatti: " & CtrlEsattiErratiVerticale1.QuantiEsatti.ToString & "    Errati: " & CtrlEsattiErratiVerticale1.QuantiErrati.ToString
            LibBririvex.clsOO_Testo.ScriviTesto(StringaEsatti, 0)

            For i As Integer = 0 To QuantiEserciziCompletati - 1 Step 1

                If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                    ' This overwrites the stored text in place, so the row stays in capitals after
                    ' printing.
                    ArchivioPerStampa(i, 0) = ArchivioPerStampa(i, 0).ToUpper()
                End If

                ' A new cursor is created and moved to the end for each exercise, so each block is
                ' appended after the previous table instead of being written where the last table
                ' ended.
                LibBririvex.clsOO_Testo.Crea_OggCursoreTesto()
                LibBririvex.clsOO_Testo.CursoreInFondo()

                LibBririvex.clsOO_Testo.ScriviTesto("", 0)
                LibBririvex.clsOO_Testo.ScriviTesto(ArchivioPerStampa(i, 0), 0)

                ' In the cell calls below, the first index runs from 1 to 4 over the four fields.
                ' The second index selects the heading text (1) or the stored value from columns 1
                ' to 4 of the row (2).
                LibBririvex.clsOO_Testo.InserisciTabella(4, 2)

                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(1, 1, "Trascinamento", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(2, 1, "Errori nel trascinamento", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(3, 1, "Errori numeri", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(4, 1, "Tempo", 12)

                ' Columns 1 to 3 hold strings of X marks, one per mistake of that kind, or nothing
                ' when none was made.
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(1, 2, ArchivioPerStampa(i, 1), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(2, 2, ArchivioPerStampa(i, 2), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(3, 2, ArchivioPerStampa(i, 3), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(4, 2, ArchivioPerStampa(i, 4), 12)

            Next


        Catch ex As Exception
            ' Only the hidden PDF document is closed on failure. A visible document is left open,
            ' partly filled, for the user.
            MsgBox("Errore nella creazione del foglio: " & ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            If SePdf Then LibBririvex.clsOO_Testo.ChiudiDocumento()
            Exit Sub
        End Try

        ' Saving and closing happen only after the whole loop has succeeded. An error has already
        ' left the method through the Catch block.
        If SePdf Then
            LibBririvex.clsOO_Testo.SalvaPDF()
            LibBririvex.clsOO_Testo.ChiudiDocumento()
        End If

    End Sub

    ''' <summary>
    ''' Any reading in progress is stopped first, so that repeated presses restart the clue instead
    ''' of overlapping it.
    ''' </summary>
    Private Sub ButtonParla_Click(sender As Object, e As EventArgs) Handles ButtonParla.Click
        FormVoce.InterrompiLettura()
        FormVoce.Parla(LabelConsegna.Text)
    End Sub

    ''' <summary>
    ''' Handles messages sent by the Flash movie when a rabbit is dropped. The command names the
    ''' rabbit, and args is "niente" or the number it was dropped on. Args matching no case are
    ''' ignored, so CInt only ever receives one of the listed strings from "0" to "20".
    ''' </summary>
    Private Sub AxShockwaveFlash1_FSCommand(ByVal sender As Object, ByVal e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles AxShockwaveFlash1.FSCommand

        Dim mioOggetto As String

        Dim numero As Integer

        Select Case e.command

            Case "colpitobetta"

                ' Any drag marks column 1 with "X", so the printed sheet shows that dragging was
                ' used for this exercise. After a right answer, until Avanti, Conferma is disabled
                ' and a drop only moves the rabbit.
                If PulsanteConferma.Enabled Then Me.ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                mioOggetto = "betta"
                numero = NumeroBetta
                Select Case e.args

                    ' The drop was not on a number, so the rabbit returns to its starting spot
                    ' without a mistake being recorded.
                    Case "niente"

                        AxShockwaveFlash1.TSetProperty(mioOggetto, 0, 30)
                        AxShockwaveFlash1.TSetProperty(mioOggetto, 1, 25)

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"

                        ' A correct drop snaps the rabbit onto its number but does not finish the
                        ' exercise. Only Conferma with the typed numbers can call RispostaEsatta.
                        If numero = CInt(e.args) Then
                            SistemaOggetto(numero, mioOggetto)
                        Else
                            ' While the exercise is open, a wrong drop counts as a wrong answer
                            ' and adds one X to column 2. After a correct answer, it only sends
                            ' the rabbit back to the start.
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            Me.AxShockwaveFlash1.TSetProperty(mioOggetto, 0, 30)
                            Me.AxShockwaveFlash1.TSetProperty(mioOggetto, 1, 25)

                            If PulsanteConferma.Enabled Then Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 2) = Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 2) & "X"

                        End If

                End Select

            ' This branch works the same way as Betta's, but uses Gino's number and his starting
            ' spot at x 200.
            Case "colpitogino"

                If PulsanteConferma.Enabled Then Me.ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                mioOggetto = "gino"
                numero = NumeroGino
                Select Case e.args

                    Case "niente"

                        AxShockwaveFlash1.TSetProperty(mioOggetto, 0, 200)
                        AxShockwaveFlash1.TSetProperty(mioOggetto, 1, 25)

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"

                        If numero = CInt(e.args) Then
                            SistemaOggetto(numero, mioOggetto)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            Me.AxShockwaveFlash1.TSetProperty(mioOggetto, 0, 200)
                            Me.AxShockwaveFlash1.TSetProperty(mioOggetto, 1, 25)

                            If PulsanteConferma.Enabled Then Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 2) = Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 2) & "X"

                        End If

                End Select

            ' This branch works the same way as Betta's, but uses Osvaldo's number and his
            ' starting spot at x 370.
            Case "colpitoosvaldo"

                If PulsanteConferma.Enabled Then Me.ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                mioOggetto = "osvaldo"
                numero = NumeroOsvaldo
                Select Case e.args

                    Case "niente"

                        AxShockwaveFlash1.TSetProperty(mioOggetto, 0, 370)
                        AxShockwaveFlash1.TSetProperty(mioOggetto, 1, 25)

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"


                        If numero = CInt(e.args) Then
                            SistemaOggetto(numero, mioOggetto)
                        Else
                            If PulsanteConferma.Enabled Then RispostaErrata()
                            Me.AxShockwaveFlash1.TSetProperty(mioOggetto, 0, 370)
                            Me.AxShockwaveFlash1.TSetProperty(mioOggetto, 1, 25)

                            If PulsanteConferma.Enabled Then Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 2) = Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 2) & "X"

                        End If

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Moves a rabbit onto its number and plays its animation from frame 2, with a blip.
    ''' NumeroControllo must be between 0 and 20, which holds because the caller has already matched
    ''' it against the accepted args.
    ''' </summary>
    Private Sub SistemaOggetto(NumeroControllo As Integer, Oggetto As String)

        Dim PosizioniX(0 To 20) As Integer

        ' The x positions go up by 127 for each number, starting from 35. For example, number 3
        ' gives 35 + 3 × 127 = 416.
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
        ' Every placed rabbit gets the same y of 785, whatever its number. Only the x changes.
        AxShockwaveFlash1.TSetProperty(Oggetto, 1, 785)
        AxShockwaveFlash1.TGotoFrame(Oggetto, 2)
        AxShockwaveFlash1.TPlay(Oggetto)
        SuonoBlip()

    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace (8), Ctrl+C (3) and Enter (13), so the box can only hold
    ''' digits. All other keys, including the paste shortcut, are discarded.
    ''' </summary>
    Private Sub TextBoxGino_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxGino.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 3 And Not Asc(e.KeyChar) = 13 Then e.Handled = True
    End Sub

    Private Sub TextBoxBetta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBetta.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 3 And Not Asc(e.KeyChar) = 13 Then e.Handled = True
    End Sub

    Private Sub TextBoxOsvaldo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxOsvaldo.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 3 And Not Asc(e.KeyChar) = 13 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' First checks that each box is filled, in the order Gino, Betta, Osvaldo. An empty box is
    ''' marked yellow with a spoken prompt, and the method returns without counting a mistake.
    ''' </summary>
    Private Sub PulsanteConferma_Click(sender As Object, e As EventArgs) Handles PulsanteConferma.Click

        Dim Esatto As Boolean = True

        If Me.TextBoxGino.Text.Trim = "" Then
            Me.TextBoxGino.BackColor = Color.Yellow
            FormVoce.Parla("Scrivi nella casella il numero dove è Gino")
            Exit Sub
        End If

        If Me.TextBoxBetta.Text.Trim = "" Then
            Me.TextBoxBetta.BackColor = Color.Yellow
            FormVoce.Parla("Scrivi nella casella il numero dove è Betta")
            Exit Sub
        End If

        If Me.TextBoxOsvaldo.Text.Trim = "" Then
            Me.TextBoxOsvaldo.BackColor = Color.Yellow
            FormVoce.Parla("Scrivi nella casella il numero dove è Osvaldo")
            Exit Sub
        End If

        ' Each wrong box turns orange and adds its own X to column 3, so a single press can add up
        ' to three marks. All three boxes are checked before the result is decided.
        If CInt(Me.TextBoxGino.Text) <> NumeroGino Then
            Me.TextBoxGino.BackColor = Color.Orange
            Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 3) = Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 3) & "X"
            Esatto = False
        End If

        If CInt(Me.TextBoxBetta.Text) <> NumeroBetta Then
            Me.TextBoxBetta.BackColor = Color.Orange
            Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 3) = Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 3) & "X"
            Esatto = False
        End If

        If CInt(Me.TextBoxOsvaldo.Text) <> NumeroOsvaldo Then
            Me.TextBoxOsvaldo.BackColor = Color.Orange
            Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 3) = Me.ArchivioPerStampa(Me.QuantiEserciziCompletati, 3) & "X"
            Esatto = False
        End If

        ' Timer1 stops only on a correct answer, so the stored time includes every failed attempt.
        If Esatto Then
            Timer1.Stop()
            RispostaEsatta()
        Else
            RispostaErrata()
        End If

    End Sub

    ''' <summary>
    ''' Any edit turns the box white again, which removes the yellow or orange mark that
    ''' PulsanteConferma left on it.
    ''' </summary>
    Private Sub TextBoxGino_TextChanged(sender As Object, e As EventArgs) Handles TextBoxGino.TextChanged
        Me.TextBoxGino.BackColor = Color.White
    End Sub

    Private Sub TextBoxBetta_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBetta.TextChanged
        Me.TextBoxBetta.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Runs from GeneraEsercizio until the correct confirmation. Its value is read only by
    ''' RispostaEsatta.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Tempo += 1
    End Sub

    ''' <summary>
    ''' The movie file is loaded from the swf folder next to the executable. The first exercise is
    ''' then deferred through TimerAvvio, so that GeneraEsercizio's Flash calls run after the movie
    ''' has been assigned.
    ''' </summary>
    Private Sub FormEs04_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        AxShockwaveFlash1.Movie = My.Application.Info.DirectoryPath & "\swf\linea2.swf"

        TimerAvvio.Start()

    End Sub

    ''' <summary>
    ''' The timer is stopped before anything else, so this runs only once and produces exactly one
    ''' first exercise.
    ''' </summary>
    Private Sub TimerAvvio_Tick(sender As Object, e As EventArgs) Handles TimerAvvio.Tick

        TimerAvvio.Stop()
        GeneraEsercizio()

    End Sub

    ''' <summary>
    ''' This works the same way as the other two TextChanged handlers, clearing Osvaldo's highlight
    ''' as soon as the text changes.
    ''' </summary>
    Private Sub TextBoxOsvaldo_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOsvaldo.TextChanged
        Me.TextBoxOsvaldo.BackColor = Color.White
    End Sub

End Class
