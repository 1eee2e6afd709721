Imports LibBririvex
Imports LibreriaMatematica

''' <summary>
''' One exercise form. A Flash number line holds three draggable rabbit clips named betta, gino and
''' osvaldo, shown alongside a clue, three answer boxes and a right/wrong counter. Row n of
''' ArchivioPerStampa holds exercise n for export: column 0 the clue and answers, 1 the dragged
''' mark, 2 the wrong drops, 3 the wrong numbers, 4 the time. It starts with rows 0 to 100 and
''' doubles when they are all filled.
''' </summary>
Public Class FormEs05

#Region "Dichiarazioni"

    'TESTO-CONSEGNA-STAMPA
    '   Dichiara variabili
    'Numeri che verranno utilizzati nel testo-consegna
    Dim NumeroBetta As Integer = 0
    Dim NumeroGino As Integer = 0
    Dim NumeroOsvaldo As Integer = 0
    ''' <summary>
    ''' NumeroNo is the one slot between the outer rabbits that the clue excludes, and it is never a
    ''' rabbit's answer.
    ''' </summary>
    Dim NumeroNo As Integer = 0
    'Variabili necessarie per archiviare gli esercizi da stampare
    Dim ArchivioPerStampa(100, 4) As String
    'Serve per archiviare le prove da visualizzare
    Dim QuantiEserciziCompletati As Integer = 0


    'GENERAZIONE CASUALE DELL'ESERCIZIO
    'Variabile globale per poter generare numeri casuali
    Dim MioRandom As New Random
    'Serve per mantenere il tempo in secondi tra avvio del problema e risposta
    Dim Tempo As Integer = 0

#End Region

#Region "Tema"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        LibBririvex.clsColoriForm.SfumaFormOrizzontale(LibBririvex.clsColoriForm.QualiColori.BluSfumatura, Me, e.Graphics)
    End Sub
#End Region

#Region "Menu"
    ''' <summary>
    ''' Speech is stopped and the menu form shown again before this form closes.
    ''' </summary>
    Private Sub mnuEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEsci.Click

        FormVoce.InterrompiLettura()

        FormMenu.Show()

        Me.Close()
    End Sub

#End Region

#Region "Load form"
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Resetta il generatore di numeri casuali
        Randomize()


        'Imposta le caratteristiche generali maximizzato e prepara la stringa da visualizzare
        ModuloBase.ImpostaForm(Me)

        'Resetta il controllo trascinatore (esercizio a trascinamento singolo)
        CtrlEsattiErratiVerticale1.Azzera()

        'Impostale immagini se deve partecipare il rinforzo
        ImpostaImmaginiRinforzo()

        'Abilita o disabilita il pulsante per la sintesi vocale in base alla scelta del genitore
        ButtonParla.Visible = My.Settings.UtilizzaSintesiVocale

        Label1.Font = CreaFont(Label1.Font.Size)
        Label2.Font = CreaFont(Label2.Font.Size)

        LabelConsegna.Font = CreaFont(LabelConsegna.Font.Size)
    End Sub
#End Region

#Region "Generazione casuale dell'esercizio"
    ''' <summary>
    ''' Starts a new problem. It resets the clock, buttons and boxes, moves each clip back to its
    ''' start, hides the rabbits, draws new numbers, and only then starts counting seconds.
    ''' </summary>
    Private Sub GeneraEsercizio()

        'Resetta il timer
        Tempo = 0

        'Disabilita il pulsante Avanti e abilita Conferma
        PulsanteAvanti.Enabled = False
        PulsanteConferma.Enabled = True

        'Toglie il testo nella textbox e abilita la digitazione
        TextBoxGino.Text = ""
        TextBoxGino.ReadOnly = False
        TextBoxBetta.Text = ""
        TextBoxBetta.ReadOnly = False
        TextBoxOsvaldo.Text = ""
        TextBoxOsvaldo.ReadOnly = False

        'Azzera il controllo per segnalare giusto o sbagliato trascinando
        CtrlEsattiErratiVerticale1.NessunaFaccia()

        'Sistema riga
        AxShockwaveFlash1.TSetProperty("betta", 0, 30)
        ' In Flash property numbering, 0 is the horizontal and 1 the vertical position. The start
        ' points 30, 200 and 370, all at height 25, are repeated in the "niente" and wrong-drop
        ' branches of FSCommand, so change them together.
        AxShockwaveFlash1.TSetProperty("betta", 1, 25)
        AxShockwaveFlash1.TSetProperty("gino", 0, 200)
        AxShockwaveFlash1.TSetProperty("gino", 1, 25)
        AxShockwaveFlash1.TSetProperty("osvaldo", 0, 370)
        AxShockwaveFlash1.TSetProperty("osvaldo", 1, 25)

        'Fa sparire i coniglietti
        AxShockwaveFlash1.TGotoFrame("betta", 0)
        AxShockwaveFlash1.TGotoFrame("gino", 0)
        AxShockwaveFlash1.TGotoFrame("osvaldo", 0)

        ' The clock starts after the clue text is set, and Tempo was zeroed at the top, so the
        ' time measures solving from the clue's appearance.
        CreaProblema()

        'Fa partire il timer
        Timer1.Start()

    End Sub


    Private Sub CreaProblema()

        ' Next(12) yields 0 to 11, one value per arrangement. The count comes from three choices
        ' of middle rabbit, two orders of the outer pair, and the excluded number on either side
        ' of the middle one. Each routine's name lists the rabbits left to right with the
        ' underscore in the excluded slot, so GO_B is Gino, Osvaldo, excluded, Betta.
        Select Case MioRandom.Next(12)
            Case Is = 0
                GO_B()
            Case Is = 1
                G_OB()
            Case Is = 2
                GB_O()
            Case Is = 3
                G_BO()
            Case Is = 4
                B_OG()
            Case Is = 5
                BO_G()
            Case Is = 6
                B_GO()
            Case Is = 7
                BG_O()
            Case Is = 8
                O_GB()
            Case Is = 9
                OG_B()
            Case Is = 10
                O_BG()
            Case Is = 11
                OB_G()
        End Select

    End Sub

    Private Sub GO_B()
        ' MioNum is 0 to 17, so the largest position, MioNum + 3, is at most 20. That is the last
        ' index of PosizioniX in SistemaOggetto and the last number FSCommand accepts, so widening
        ' this range means widening both. In GO_B with MioNum 5, Gino is 5, Osvaldo 6, NumeroNo 7
        ' and Betta 8. The clue puts Osvaldo between 5 and 8 but not on 7, so only 6 fits.
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroGino = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroOsvaldo = MioNum + 1
        ' The two inner slots lie between the outer rabbits. Excluding NumeroNo leaves exactly one
        ' of them for the middle rabbit, so the clue has a single answer.
        NumeroNo = MioNum + 2
        NumeroBetta = MioNum + 3
        Dim variante As Integer
        ' variante picks one of four wordings. They differ in which outer number is named first
        ' and whether the larger or the smaller number is pinned to a rabbit. Every wording fixes
        ' the same answer.
        variante = MioRandom.Next(4)


        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub G_OB()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroGino = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroNo = MioNum + 1
        NumeroOsvaldo = MioNum + 2
        NumeroBetta = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)


        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub GB_O()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroGino = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroBetta = MioNum + 1
        NumeroNo = MioNum + 2
        NumeroOsvaldo = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)


        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select


    End Sub

    Private Sub G_BO()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroGino = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroNo = MioNum + 1
        NumeroBetta = MioNum + 2
        NumeroOsvaldo = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)

        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Gino è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub B_OG()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroBetta = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroNo = MioNum + 1
        NumeroOsvaldo = MioNum + 2
        NumeroGino = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)


        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select


    End Sub

    Private Sub BO_G()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroBetta = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroOsvaldo = MioNum + 1
        NumeroNo = MioNum + 2
        NumeroGino = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)
        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Osvaldo è tra Gino e Betta che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Osvaldo non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select


    End Sub

    Private Sub B_GO()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroBetta = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroNo = MioNum + 1
        NumeroGino = MioNum + 2
        NumeroOsvaldo = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)

        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub BG_O()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroBetta = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroGino = MioNum + 1
        NumeroNo = MioNum + 2
        NumeroOsvaldo = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)


        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub O_GB()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroOsvaldo = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroNo = MioNum + 1
        NumeroGino = MioNum + 2
        NumeroBetta = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)

        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub OG_B()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroOsvaldo = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroGino = MioNum + 1
        NumeroNo = MioNum + 2
        NumeroBetta = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)

        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroBetta() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Betta è sul numero maggiore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Gino è tra Osvaldo e Betta che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroBetta() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Gino non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub O_BG()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroOsvaldo = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroNo = MioNum + 1
        NumeroBetta = MioNum + 2
        NumeroGino = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)


        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    Private Sub OB_G()
        Dim MioNum As Integer = MioRandom.Next(18)


        'Mette un valore nelle figurine
        NumeroOsvaldo = MioNum

        'Gli altri numeri sono assegnati in ordine stabilito
        NumeroBetta = MioNum + 1
        NumeroNo = MioNum + 2
        NumeroGino = MioNum + 3
        Dim variante As Integer
        variante = MioRandom.Next(4)

        'Costruisce la consegna dell'esercizio in base al numeri estratto per la variabile
        'TESTO-CONSEGNA-STAMPA

        Select Case variante
            Case 0
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 1
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroOsvaldo() & " e " & StringaNumeroGino() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 2
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Osvaldo è sul numero minore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
            Case 3
                LabelConsegna.Text = "Betta è tra Gino e Osvaldo che sono sui numeri " & StringaNumeroGino() & " e " & StringaNumeroOsvaldo() & ". "
                LabelConsegna.Text &= "Gino è sul numero maggiore. "
                LabelConsegna.Text &= "Betta non è sul numero " & StringaNumeroNo() & ". "
                LabelConsegna.Text &= "Dove sono i coniglietti? "
        End Select

    End Sub

    ''' <summary>
    ''' Clue numbers are written as words through NumeroInLettere. Typed and dropped answers are
    ''' compared against the integer fields, not these strings.
    ''' </summary>
    Private Function StringaNumeroBetta()
        Return ConvertiDaCifreInLettere.NumeroInLettere(NumeroBetta)
    End Function

    Private Function StringaNumeroGino()
        Return ConvertiDaCifreInLettere.NumeroInLettere(NumeroGino)
    End Function

    Private Function StringaNumeroOsvaldo()
        Return ConvertiDaCifreInLettere.NumeroInLettere(NumeroOsvaldo)
    End Function

    Private Function StringaNumeroNo()
        Return ConvertiDaCifreInLettere.NumeroInLettere(NumeroNo)
    End Function
#End Region

#Region "Risposte"
    ''' <summary>
    ''' Clears the counter and loads the reward images chosen in settings. Load calls Azzera just
    ''' before this, and the call repeats it.
    ''' </summary>
    Private Sub ImpostaImmaginiRinforzo()

        'Rende bianche le scritte di esatti e errati
        CtrlEsattiErratiVerticale1.ColoreEtichette = Color.White

        'Resetta il controllo
        CtrlEsattiErratiVerticale1.Azzera()

        'Imposta i simboli di esatto ed errato
        CtrlEsattiErratiVerticale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)

    End Sub

    ''' <summary>
    ''' Locks the three boxes and swaps Conferma for Avanti, so the answer cannot change after it is
    ''' archived below.
    ''' </summary>
    Public Sub RispostaEsatta()

        'Segna esatto
        CtrlEsattiErratiVerticale1.Esatto()

        'Disabilita il pulsante di conferma
        PulsanteConferma.Enabled = False

        'Abilita il pulsante Avanti
        PulsanteAvanti.Enabled = True

        'Disabilita cella
        TextBoxBetta.ReadOnly = True
        TextBoxGino.ReadOnly = True
        TextBoxOsvaldo.ReadOnly = True

        'Suona si
        SuonoSi()

        ' TESTO-CONSEGNA-STAMPA
        ArchivioPerStampa(QuantiEserciziCompletati, 0) = LabelConsegna.Text & vbCr
        ' Column 0 holds the clue, a carriage return and the three typed numbers. Column 4 holds
        ' the time as minutes, a double quote, seconds and an apostrophe, so Tempo 125 is stored
        ' as 2"5'.
        ArchivioPerStampa(QuantiEserciziCompletati, 0) &= "Betta:   " & TextBoxBetta.Text & "          Gino: " + TextBoxGino.Text + "          Osvaldo: " + TextBoxOsvaldo.Text
        'TEMPO DI RISOLUZIONE
        ArchivioPerStampa(QuantiEserciziCompletati, 4) = (Tempo \ 60).ToString & """" & (Tempo Mod 60).ToString & "'"

        ' The index advances only after the row is written. Everything FSCommand and Conferma
        ' marked while this exercise was open is already in the same row.
        QuantiEserciziCompletati += 1
        If QuantiEserciziCompletati > ArchivioPerStampa.GetUpperBound(0) Then ArchivioPerStampa = AllargaArchivio(ArchivioPerStampa)


    End Sub

    ''' <summary>
    ''' Used for both wrong drops and wrong confirmations. Buttons and boxes stay as they are, so
    ''' the child can try again on the same problem.
    ''' </summary>
    Public Sub RispostaErrata()

        'Segna errato
        CtrlEsattiErratiVerticale1.Errato()

        'Suona no
        ModuloBase.SuonoNo()


    End Sub
#End Region

#Region "Menu strip"
    ''' <summary>
    ''' Only the right/wrong counter is cleared. ArchivioPerStampa and QuantiEserciziCompletati keep
    ''' their contents, so a later export still lists earlier exercises.
    ''' </summary>
    Private Sub mnuAzzera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAzzera.Click
        'Azzera il controllo per segnalare giusto o sbagliato trascinando (esercizio a trascinamento singolo)
        CtrlEsattiErratiVerticale1.Azzera()
    End Sub

#End Region

#Region "Pulsante avanti"
    Private Sub PulsanteAvanti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click

        GeneraEsercizio()

    End Sub
#End Region

#Region "MultiRealizzazione; stampa e sintesi vocale"

    'TESTO-CONSEGNA-STAMPA
    'sezione per la stampa

#Region "Stampa"
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click

        StampaScheda(False)

    End Sub

    Private Sub SalvaPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaPDFToolStripMenuItem.Click

        StampaScheda(True)

    End Sub

    Private Sub StampaScheda(ByVal SePdf As Boolean)

        Dim StringaStampa As String
        Dim ConsegnaStampa As String
        Dim Riga As Integer

        ' OpenOffice is checked before any document is created. Without it the method shows a
        ' message and returns having written nothing.
        If LibBririvex.clsOO_Testo.ControllaPresenzaOpenOffice() = False Then
            MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End If

        Try

            ' The PDF path builds a hidden document, then saves and closes it after the Try block;
            ' if filling it threw, it is closed unsaved. The visible document from
            ' CreaNuovoDocumento is not closed here.
            If SePdf Then
                LibBririvex.clsOO_Testo.CreaDocumentoNascosto()
            Else
                LibBririvex.clsOO_Testo.CreaNuovoDocumento()
            End If

            LibBririvex.clsOO_Testo.InserisciData()

            ConsegnaStampa = "Tra... ma non..."

            If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                LibBririvex.clsOO_Testo.InserisciTitolo(ConsegnaStampa.ToUpper)
            Else
                LibBririvex.clsOO_Testo.InserisciTitolo(ConsegnaStampa)
            End If

            ' The totals come from the counter control. They include wrong drops as well as wrong
            ' confirmations, since both call RispostaErrata, and cover everything since the last
            ' Azzera.
            StringaStampa = "Esatti: " & CtrlEsattiErratiVerticale1.QuantiEsatti.ToString & "    Errati: " & CtrlEsattiErratiVerticale1.QuantiErrati.ToString
            LibBririvex.clsOO_Testo.ScriviTesto(StringaStampa, 0)


            ' Rows 0 to QuantiEserciziCompletati - 1 are exactly the exercises closed by
            ' RispostaEsatta, so the one in progress is not exported.
            For Riga = 0 To QuantiEserciziCompletati - 1
                'TESTO-CONSEGNA-STAMPA
                If My.Settings.MinuscoloMaiuscoloCorsivo = 1 Then
                    ' The uppercase text is written back into ArchivioPerStampa. Later exports in
                    ' this session therefore print that row in uppercase even if the setting
                    ' changes.
                    ArchivioPerStampa(Riga, 0) = ArchivioPerStampa(Riga, 0).ToUpper
                End If
                LibBririvex.clsOO_Testo.Crea_OggCursoreTesto()
                LibBririvex.clsOO_Testo.CursoreInFondo()
                LibBririvex.clsOO_Testo.ScriviTesto("")
                LibBririvex.clsOO_Testo.ScriviTesto(ArchivioPerStampa(Riga, 0), 0)

                'Stampa tabella
                LibBririvex.clsOO_Testo.InserisciTabella(4, 2)

                ' The table has four rows and two columns. The first index runs 1 to 4 over the
                ' labels, and the second picks the label (1) or the stored value (2). Value rows 1
                ' to 4 map to archive columns 1 to 4.
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(1, 1, "Trascinamento", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(2, 1, "Errori nel trascinamento", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(3, 1, "Errori numeri", 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(4, 1, "Tempo", 12)

                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(1, 2, ArchivioPerStampa(Riga, 1), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(2, 2, ArchivioPerStampa(Riga, 2), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(3, 2, ArchivioPerStampa(Riga, 3), 12)
                LibBririvex.clsOO_Testo.InserisciTestoCentratoCella(4, 2, ArchivioPerStampa(Riga, 4), 12)


            Next Riga


        Catch ex As Exception
            MsgBox("Errore nella creazione del foglio: " & ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            If SePdf Then LibBririvex.clsOO_Testo.ChiudiDocumento()
            Exit Sub
        End Try

        If SePdf Then
            LibBririvex.clsOO_Testo.SalvaPDF()
            LibBririvex.clsOO_Testo.ChiudiDocumento()

        End If


    End Sub
#End Region

#Region "Multirealizzazione"
    Private Sub ButtonParla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonParla.Click

        FormVoce.InterrompiLettura()
        ' Any reading in progress is stopped before the clue is read again.
        FormVoce.Parla(LabelConsegna.Text)

    End Sub

#End Region

#End Region

#Region "Esercizi"
    Private Sub AxShockwaveFlash1_FSCommand(ByVal sender As System.Object, ByVal e As AxShockwaveFlashObjects._IShockwaveFlashEvents_FSCommandEvent) Handles AxShockwaveFlash1.FSCommand

        'Attraverso un comando di trasmissione di Macromedia Flash e di un'istruzione in 
        'Actionscript, senti l'invio di una stringa
        'sé sei qui, hai catturato un messaggio inviato dal video Flash

        'da vedere se il mouse ha colpito in punto dell'area attiva

        Select Case e.command

            ' Column 1 gets an X as soon as any drop of this rabbit is reported, whatever its
            ' outcome. Column 2 gets one more X for each drop on a wrong number. Both go to row
            ' QuantiEserciziCompletati, the unfinished exercise. After a right answer, until Avanti,
            ' Conferma is disabled and a drop only moves the rabbit.
            Case "colpitobetta"

                'Mette una x fra le note nella tabella dell'esercizio
                ' TESTO-CONSEGNA-STAMPA
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                Dim NumeroControllo As Integer
                Dim NomeOggetto As String
                Dim Numero As Integer

                NomeOggetto = "betta"

                NumeroControllo = Me.NumeroBetta

                ' An argument of "niente" only sends the rabbit back, counting neither right nor
                ' wrong. Strings other than "niente" and "0" to "20" match no case and are
                ' ignored, so CInt below only ever sees those numbers.
                Select Case e.args
                    Case Is = "niente"
                        'Fa ritornare al posto iniziale la figurina se non e' stato premuto Conferma e non sta finendo con il posto
                        AxShockwaveFlash1.TSetProperty(NomeOggetto, 0, 30)
                        AxShockwaveFlash1.TSetProperty(NomeOggetto, 1, 25)

                    Case Is = "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"


                        Numero = CInt(e.args)

                        ' HA SCELTO IL NUMERO GIUSTO
                        If NumeroControllo = Numero Then

                            'Sistema oggetto
                            SistemaOggetto(NumeroControllo, NomeOggetto)

                        Else

                            'ha sbagliato numero

                            'Segna errato
                            If PulsanteConferma.Enabled Then RispostaErrata()

                            'Fa ritornare al posto iniziale
                            AxShockwaveFlash1.TSetProperty(NomeOggetto, 0, 30)
                            AxShockwaveFlash1.TSetProperty(NomeOggetto, 1, 25)

                            'inserisce la nota che ha finito non nella posizione giusta
                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) = ArchivioPerStampa(QuantiEserciziCompletati, 2) + "X"

                        End If
                End Select

            Case "colpitogino"

                'Mette una x fra le note nella tabella dell'esercizio
                'TESTO-CONSEGNA-STAMPA
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                Dim NomeOggetto As String
                Dim Numero As Integer
                Dim NumeroControllo As Integer

                NomeOggetto = "gino"

                NumeroControllo = Me.NumeroGino

                Select Case e.args

                    Case Is = "niente"
                        'Fa ritornare al posto iniziale la figurina se non e' stato premuto Conferma e non sta finendo con il posto
                        AxShockwaveFlash1.TSetProperty(NomeOggetto, 0, 200)
                        AxShockwaveFlash1.TSetProperty(NomeOggetto, 1, 25)

                    Case Is = "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"


                        Numero = CInt(e.args)

                        ' HA SCELTO IL NUMERO GIUSTO
                        If NumeroControllo = Numero Then

                            'Sistema oggetto
                            SistemaOggetto(NumeroControllo, NomeOggetto)

                        Else

                            'ha sbagliato numero
                            'Segna errato
                            If PulsanteConferma.Enabled Then RispostaErrata()

                            'Fa ritornare al posto iniziale
                            AxShockwaveFlash1.TSetProperty(NomeOggetto, 0, 200)
                            AxShockwaveFlash1.TSetProperty(NomeOggetto, 1, 25)

                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) = ArchivioPerStampa(QuantiEserciziCompletati, 2) + "X"

                        End If

                End Select

            Case "colpitoosvaldo"

                'Mette una x fra le note nella tabella dell'esercizio
                'TESTO-CONSEGNA-STAMPA
                If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 1) = "X"

                Dim NomeOggetto As String
                Dim Numero As Integer
                Dim NumeroControllo As Integer

                NomeOggetto = "osvaldo"

                NumeroControllo = Me.NumeroOsvaldo

                Select Case e.args

                    Case Is = "niente"
                        'Fa ritornare al posto iniziale la figurina se non e' stato premuto Conferma e non sta finendo con il posto
                        AxShockwaveFlash1.TSetProperty(NomeOggetto, 0, 370)
                        AxShockwaveFlash1.TSetProperty(NomeOggetto, 1, 25)

                    Case Is = "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"

                        Numero = CInt(e.args)

                        ' HA SCELTO IL NUMERO GIUSTO
                        If NumeroControllo = Numero Then
                            'Sistema oggetto
                            SistemaOggetto(NumeroControllo, NomeOggetto)

                        Else
                            'ha sbagliato numero
                            'Segna errato
                            If PulsanteConferma.Enabled Then RispostaErrata()

                            'Fa ritornare al posto iniziale
                            AxShockwaveFlash1.TSetProperty(NomeOggetto, 0, 370)
                            AxShockwaveFlash1.TSetProperty(NomeOggetto, 1, 25)

                            If PulsanteConferma.Enabled Then ArchivioPerStampa(QuantiEserciziCompletati, 2) = ArchivioPerStampa(QuantiEserciziCompletati, 2) + "X"

                        End If

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Places a rabbit that was dropped on its correct number. It neither counts a correct answer
    ''' nor advances the exercise; that happens only through PulsanteConferma. NumeroControllo must
    ''' be 0 to 20, the bounds of PosizioniX.
    ''' </summary>
    Private Sub SistemaOggetto(ByVal NumeroControllo As Integer, ByVal Oggetto As String)

        Dim PosizioniX(0 To 20) As Integer

        ' Slot n sits at 35 + 127 * n on the movie's horizontal axis, so slot 6 is 35 + 762 = 797.
        ' The entries must stay evenly spaced and cover 0 to 20, the range the clue numbers and
        ' the FSCommand cases allow.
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

        'Mette in perfetto ordine l'oggetto
        'mette l'oggetto fermo
        AxShockwaveFlash1.TSetProperty(Oggetto, 0, PosizioniX(NumeroControllo))
        ' A correct drop snaps the clip to the exact slot on row 785 rather than leaving it where
        ' it was released.
        AxShockwaveFlash1.TSetProperty(Oggetto, 1, 785)

        'Fa apparire il coniglietto fermo
        AxShockwaveFlash1.TGotoFrame(Oggetto, 2)
        'E' importante mandare il coniglietto sul frame fermo perchè altrimenti quando muove mouse
        'lo fa scattare in avanti o indietro

        'lo fa andare nell'ordine giusto
        AxShockwaveFlash1.TPlay(Oggetto)

        SuonoBlip()

    End Sub

    Private Sub TextBoxGino_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxGino.KeyPress
        ' Lets through digits, backspace (8), Ctrl+C (3) and Enter (13). With MaxLength 2, two
        ' digits cover every answer from 0 to 20.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBoxBetta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBetta.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBoxOsvaldo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxOsvaldo.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 3 And Asc(e.KeyChar) <> 13 Then
            e.Handled = True
        End If
    End Sub


    Private Sub PulsanteConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteConferma.Click
        Dim Esito As Boolean

        Esito = True

        ' The checks run in the order Gino, Betta, Osvaldo and stop at the first empty box,
        ' colouring it yellow and speaking a prompt. Nothing is counted or archived until all
        ' three boxes are filled.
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
        If TextBoxOsvaldo.Text.Trim = "" Then
            TextBoxOsvaldo.BackColor = Color.Yellow
            FormVoce.Parla("Scrivi nella casella il numero dove è Osvaldo")
            Exit Sub
        End If

        ' Each wrong number turns its box orange and adds an X to column 3, so one press can add
        ' up to three. All three boxes are checked before the outcome is decided, so every wrong
        ' box is marked at once.
        If CInt(TextBoxGino.Text) <> NumeroGino Then
            TextBoxGino.BackColor = Color.Orange
            ' TESTO-CONSEGNA-STAMPA
            ArchivioPerStampa(QuantiEserciziCompletati, 3) = ArchivioPerStampa(QuantiEserciziCompletati, 3) + "X"
            Esito = False
        End If

        If CInt(TextBoxBetta.Text) <> NumeroBetta Then
            TextBoxBetta.BackColor = Color.Orange
            ' TESTO-CONSEGNA-STAMPA
            ArchivioPerStampa(QuantiEserciziCompletati, 3) = ArchivioPerStampa(QuantiEserciziCompletati, 3) + "X"
            Esito = False
        End If

        If CInt(TextBoxOsvaldo.Text) <> NumeroOsvaldo Then
            TextBoxOsvaldo.BackColor = Color.Orange
            ' TESTO-CONSEGNA-STAMPA
            ArchivioPerStampa(QuantiEserciziCompletati, 3) = ArchivioPerStampa(QuantiEserciziCompletati, 3) + "X"
            Esito = False
        End If

        'Se tutto bene
        If Esito = True Then

            ' The clock stops only on a fully correct answer. After a wrong one, Tempo keeps
            ' counting toward the same exercise.
            Timer1.Stop()

            RispostaEsatta()

        Else

            RispostaErrata()

        End If

    End Sub


    Private Sub TextBoxGino_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxGino.TextChanged
        ' Typing clears the yellow or orange highlight set by PulsanteConferma.
        TextBoxGino.BackColor = Color.White
    End Sub

    Private Sub TextBoxBetta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBetta.TextChanged
        TextBoxBetta.BackColor = Color.White
    End Sub
#End Region

#Region "Tempo"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'mantiene il numero di secondi trascorsi
        Tempo += 1
    End Sub
#End Region

#Region "Avvio"
    Private Sub FormEs05_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'FT-flash-xml
        AxShockwaveFlash1.Movie = My.Application.Info.DirectoryPath & "\swf\" & "linea2" & ".swf"
        ' GeneraEsercizio moves clips inside the movie, so the first problem is created from
        ' TimerAvvio after Movie is set here, not in Load.
        TimerAvvio.Start()
    End Sub

    Private Sub TimerAvvio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAvvio.Tick
        ' Stopping first makes TimerAvvio fire once, 500 ms after Shown.
        TimerAvvio.Stop()
        'FT-flash-xml
        GeneraEsercizio()
    End Sub
#End Region

    Private Sub TextBoxOsvaldo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxOsvaldo.TextChanged
        TextBoxOsvaldo.BackColor = Color.White
    End Sub
End Class
