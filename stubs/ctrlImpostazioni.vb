' Replacement for libSvMsp.ctrlImpostazioni, the maker's speech settings control, which can't be
' had: switches speech on and off, picks the voice among those of MiaVoceImpostazioni and its speed
' from -10 to 10. The highlight settings are kept and do nothing more.
Imports Microsoft.Speech.Synthesis

Namespace libSvMsp

    Public Class ctrlImpostazioni
        Inherits UserControl

        Private ReadOnly CasellaSintesi As New CheckBox With {.Text = "Usa la sintesi vocale", .AutoSize = True, .Location = New Point(10, 10)}
        Private ReadOnly SceltaVoce As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 60), .Width = 300}
        Private ReadOnly Velocita As New TrackBar With {.Minimum = -10, .Maximum = 10, .Location = New Point(10, 120), .Width = 300}
        Private mSintetizzatore As SpeechSynthesizer

        Public Sub New()
            Controls.AddRange(New Control() {CasellaSintesi,
                New Label With {.Text = "Voce", .AutoSize = True, .Location = New Point(10, 40)}, SceltaVoce,
                New Label With {.Text = "Velocità", .AutoSize = True, .Location = New Point(10, 100)}, Velocita})
        End Sub

        Public Property ColoreEvidenziaCarattere As Color
        Public Property ColoreEvidenziaSfondo As Color
        Public Property EvidenziaParolaDuranteLaLettura As Boolean
        Public Property ImpostaLetturaSincronizzata As Boolean
        Public Property MantieniEvidenziatoDuranteLettura As Boolean
        Public Property ModalitaEvidenziare As Integer

        ''' <summary>
        ''' The synthesizer whose installed voices fill the list.
        ''' </summary>
        Public Property MiaVoceImpostazioni As SpeechSynthesizer
            Get
                Return mSintetizzatore
            End Get
            Set(ByVal value As SpeechSynthesizer)
                mSintetizzatore = value
                SceltaVoce.Items.Clear()
                For Each Voce As InstalledVoice In value.GetInstalledVoices()
                    SceltaVoce.Items.Add(Voce.VoiceInfo.Name)
                Next
            End Set
        End Property

        Public Property PermettiDisabilitareSintesi As Boolean
            Get
                Return CasellaSintesi.Enabled
            End Get
            Set(ByVal value As Boolean)
                CasellaSintesi.Enabled = value
            End Set
        End Property

        Public Property UsaSintesiVocale As Boolean
            Get
                Return CasellaSintesi.Checked
            End Get
            Set(ByVal value As Boolean)
                CasellaSintesi.Checked = value
            End Set
        End Property

        ''' <summary>
        ''' A name that is not among the voices leaves the choice as it was.
        ''' </summary>
        Public Property NomeVoce As String
            Get
                Return SceltaVoce.Text
            End Get
            Set(ByVal value As String)
                SceltaVoce.SelectedItem = value
            End Set
        End Property

        Public Property VelocitaVoce As Integer
            Get
                Return Velocita.Value
            End Get
            Set(ByVal value As Integer)
                Velocita.Value = value
            End Set
        End Property

    End Class

End Namespace
