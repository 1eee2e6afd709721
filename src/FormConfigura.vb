''' <summary>
''' Configuration form that loads the reinforcement sound and image choices, the voice synthesis
''' options and a three-way letter-style choice from My.Settings into its controls when shown. It
''' writes them back when the exit menu item is clicked, then shows FormMenu and closes. Closing by
''' any path calls FormVoce.ImpostaVoce, but only the exit item saves settings first.
''' </summary>
Friend Class FormConfigura

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click

        ' Settings are assigned before Me.Close, so the FormClosing handler already runs with the
        ' updated values.
        My.Settings.SuoniRinforzo = CtrlImpostaRinforzo1.SuoniAttivi
        My.Settings.SuoniRinforzoSi = CtrlImpostaRinforzo1.NomeSuonoSi
        My.Settings.SuoniRinforzoNo = CtrlImpostaRinforzo1.NomeSuonoNo
        My.Settings.ImmagineRinforzoSi = CtrlImpostaRinforzo1.NomeImmagineSi
        My.Settings.ImmagineRinforzoNo = CtrlImpostaRinforzo1.NomeImmagineNo
        Call RecuperaMaiuscoMinuscoloCorsivo()
        ' An exception from any of the voice properties is swallowed, which skips the remaining
        ' voice assignments while the form still closes.
        Try
            My.Settings.UtilizzaSintesiVocale = CtrlImpostazioni1.UsaSintesiVocale
            My.Settings.NomeVoce = CtrlImpostazioni1.NomeVoce
            My.Settings.VelocitaVoce = CtrlImpostazioni1.VelocitaVoce
        Catch ex As Exception

        End Try
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub FormConfigura_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormVoce.ImpostaVoce()
    End Sub
    ''' <summary>
    ''' Loading on Shown refreshes the controls from settings each time the form is displayed.
    ''' </summary>
    Private Sub FormConfigura_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Call ImpostaMaiuscoMinuscoloCorsivo()
        Call ImpostaControlliVoce()
        Call ImpostaControlliSuoni()
    End Sub

    ''' <summary>
    ''' Maps the checked button to 0, 1 or 2; with none checked the stored value stays unchanged.
    ''' </summary>
    Private Sub RecuperaMaiuscoMinuscoloCorsivo()
        If RadioButton5.Checked = True Then
            My.Settings.MinuscoloMaiuscoloCorsivo = 0
        End If
        If RadioButton6.Checked = True Then
            My.Settings.MinuscoloMaiuscoloCorsivo = 1
        End If
        If RadioButton7.Checked = True Then
            My.Settings.MinuscoloMaiuscoloCorsivo = 2
        End If
    End Sub

    Private Sub ImpostaMaiuscoMinuscoloCorsivo()
        ' Values outside 0–2 match no case and leave all three buttons as they were.
        Select Case My.Settings.MinuscoloMaiuscoloCorsivo
            Case 0
                RadioButton5.Checked = True
            Case 1
                RadioButton6.Checked = True
            Case 2
                RadioButton7.Checked = True
        End Select
    End Sub

    Private Sub ImpostaControlliVoce()
        CtrlImpostazioni1.NomeVoce = My.Settings.NomeVoce
        CtrlImpostazioni1.VelocitaVoce = My.Settings.VelocitaVoce
        CtrlImpostazioni1.UsaSintesiVocale = My.Settings.UtilizzaSintesiVocale
    End Sub

    Private Sub ImpostaControlliSuoni()
        CtrlImpostaRinforzo1.SuoniAttivi = My.Settings.SuoniRinforzo
        CtrlImpostaRinforzo1.NomeSuonoSi = My.Settings.SuoniRinforzoSi
        CtrlImpostaRinforzo1.NomeSuonoNo = My.Settings.SuoniRinforzoNo
        CtrlImpostaRinforzo1.NomeImmagineSi = My.Settings.ImmagineRinforzoSi
        CtrlImpostaRinforzo1.NomeImmagineNo = My.Settings.ImmagineRinforzoNo
    End Sub

End Class
