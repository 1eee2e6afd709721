Imports System.IO
Imports LibBririvex
Imports libSvMsp
Imports ProbleminiLinea.Tests.Programma

''' <summary>
''' The menu, the settings screen, and the worksheet without LibreOffice.
''' </summary>
Public Class ProveProgramma

    ''' <summary>
    ''' The settings are reset before every test, since xUnit builds a new instance each time.
    ''' </summary>
    Public Sub New()
        ImpostazioniIniziali()
    End Sub

    ''' <summary>
    ''' Each button of the menu opens its screen, whose Esci brings the menu back; the menu's Esci
    ''' ends the program and saves the settings.
    ''' </summary>
    <Fact>
    Public Sub IlMenuApreOgniSchermata()
        Esegui(Sub()
                   ' Each name gives both the menu button and the form; only Configura names its
                   ' Esci item differently.
                   For Each Schermata As String In {"Es01", "Es02", "Es03", "Es04", "Es05", "Es06", "Configura"}
                       Dim Principale As Form = Menu()
                       Controllo(Of Button)(Principale, "Pulsante" & Schermata).PerformClick()
                       ' The menu hides while a screen is open.
                       Assert.False(Principale.Visible)
                       Dim Aperta As Form = Programma.Schermata("Form" & Schermata)
                       Assert.True(Aperta.Visible)
                       Voce(Aperta, If(Schermata = "Configura", "EsciToolStripMenuItem", "mnuEsci")).PerformClick()
                       ' A screen's Esci disposes it and shows the menu again.
                       Assert.True(Aperta.IsDisposed)
                       Assert.True(Principale.Visible)
                   Next
                   ' Changed just before exit, so that only the save on exit can explain the value
                   ' read back later.
                   Impostazioni.VelocitaVoce = 7
                   Controllo(Of Button)(Menu(), "PulsanteEsci").PerformClick()
               End Sub)
        ' Esci ends the program's Application.Run, and Programma signals Finito and starts the
        ' program again.
        Assert.True(Finito.WaitOne(10000))
        Esegui(Sub()
                   ' Reload rereads the stored settings, so 7 proves they were saved rather than
                   ' only kept in memory.
                   Impostazioni.Reload()
                   Assert.Equal(7, Impostazioni.VelocitaVoce)
               End Sub)
    End Sub

    ''' <summary>
    ''' FormConfigura's Esci keeps the three tabs' choices; upper case then reaches the worksheet,
    ''' the voice and its speed reach the speech engine, and cursive the clue's font.
    ''' </summary>
    <Fact>
    Public Sub LeImpostazioniArrivanoAgliEsercizi()
        Esegui(Sub()
                   Controllo(Of Button)(Menu(), "PulsanteConfigura").PerformClick()
                   Dim Configura As Form = Schermata("FormConfigura")
                   ' This choice is stored as MinuscoloMaiuscoloCorsivo 1, upper case.
                   Controllo(Of RadioButton)(Configura, "RadioButton6").Checked = True
                   Dim Rinforzo As ctrlImpostaRinforzo = Controllo(Of ctrlImpostaRinforzo)(Configura, "CtrlImpostaRinforzo1")
                   Rinforzo.SuoniAttivi = False
                   Rinforzo.NomeSuonoSi = "blip.wav"
                   Rinforzo.NomeImmagineNo = "si.png"
                   Dim Voce As ctrlImpostazioni = Controllo(Of ctrlImpostazioni)(Configura, "CtrlImpostazioni1")
                   Voce.NomeVoce = "it+f3"
                   Voce.VelocitaVoce = 5
                   ' Only Esci copies the three tabs' choices into the settings, as the asserts
                   ' below check.
                   Programma.Voce(Configura, "EsciToolStripMenuItem").PerformClick()
                   Assert.Equal(1, Impostazioni.MinuscoloMaiuscoloCorsivo)
                   Assert.False(Impostazioni.SuoniRinforzo)
                   Assert.Equal("blip.wav", Impostazioni.SuoniRinforzoSi)
                   ' The sound for a wrong answer wasn't touched, so it keeps its value.
                   Assert.Equal("no.wav", Impostazioni.SuoniRinforzoNo)
                   Assert.Equal("si.png", Impostazioni.ImmagineRinforzoNo)
                   Assert.True(Impostazioni.UtilizzaSintesiVocale)
                   Assert.Equal("it+f3", Impostazioni.NomeVoce)
                   Assert.Equal(5, Impostazioni.VelocitaVoce)
               End Sub)

        Dim Esercizio As Form = ApriEsercizio(1)
        Dim Cartella As String = Finto("soffice")
        Try
            Dim Consegna As String = Esegui(Function()
                                                Dim Testo As String = Controllo(Of Label)(Esercizio, "LabelConsegna").Text
                                                Risolvi(Esercizio)
                                                Voce(Esercizio, "ApriFoglioOpenOfficeToolStripMenuItem").PerformClick()
                                                Return Testo
                                            End Function)
            Dim Foglio As String = ProveEsercizi.Foglio(Cartella).Root.Value
            ' Upper case applies to the title and the clue in the worksheet.
            Assert.Contains("PIÙ E MENO UNO", Foglio)
            Assert.Contains(Spazi(Consegna.ToUpper()), Spazi(Foglio))

            Cartella = Finto("espeak-ng", True)
            Esegui(Sub() Controllo(Of Button)(Esercizio, "ButtonParla").PerformClick())
            Dim Argomenti As String = Path.Combine(Cartella, "espeak-ng.args")
            Attendi(Function() File.Exists(Argomenti) AndAlso File.ReadAllText(Argomenti).EndsWith(vbLf))
            ' The chosen voice and speed 5 arrive as espeak-ng's arguments.
            Assert.Equal("-v it+f3 -s 250 -a 100", File.ReadAllText(Argomenti).Trim())
        Finally
            Finto(Nothing)
        End Try

        Esegui(Sub() Impostazioni.MinuscoloMaiuscoloCorsivo = 2)
        ' ApriEsercizio closes the earlier form, so the reopened exercise reads setting 2,
        ' cursive.
        Esercizio = ApriEsercizio(1)
        Assert.Equal("Ecolier_court", Esegui(Function() Controllo(Of Label)(Esercizio, "LabelConsegna").Font.Name))
    End Sub

    ''' <summary>
    ''' Without soffice on the PATH, both worksheet items show the form's message and write nothing.
    ''' </summary>
    <Fact>
    Public Sub SenzaLibreOfficeNessunFoglio()
        Dim Esercizio As Form = ApriEsercizio(3)
        Dim Pdf As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Tutti i numeri.pdf")
        File.Delete(Pdf)
        Esegui(Sub() Risolvi(Esercizio))
        Dim Vuota As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Vuota)
        ' Only an empty folder is on the PATH, so no soffice can be found.
        Environment.SetEnvironmentVariable("PATH", Vuota)
        Try
            For Each Comando As String In {"ApriFoglioOpenOfficeToolStripMenuItem", "SalvaPDFToolStripMenuItem"}
                ' Avvia doesn't wait, because the message box blocks the click until it closes;
                ' Esegui would wait for it.
                Avvia(Sub() Voce(Esercizio, Comando).PerformClick())
                Attendi(Function() Application.OpenForms.Cast(Of Form).Any(Function(F) F.Text = "Azione annullata"))
                ' Closing the box lets the click return before the next item.
                Esegui(Sub() Application.OpenForms.Cast(Of Form).Single(Function(F) F.Text = "Azione annullata").Close())
            Next
            Threading.Thread.Sleep(500)
            ' After a pause, neither item has written the PDF.
            Assert.False(File.Exists(Pdf))
        Finally
            Finto(Nothing)
        End Try
    End Sub

End Class
