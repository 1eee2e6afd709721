Imports Microsoft.Speech.Synthesis

''' <summary>
''' Holds the program's one speech synthesizer. It is used through its default instance and never
''' shown.
''' </summary>
Public Class FormVoce
    Inherits System.Windows.Forms.Form

    Private Voce As New SpeechSynthesizer

    Public Sub New()
        ImpostaVoce()
    End Sub

    ''' <summary>
    ''' Applies the voice and speed kept in My.Settings. A voice that is not installed leaves the
    ''' current one.
    ''' </summary>
    Public Sub ImpostaVoce()
        Try
            Voce.SelectVoice(My.Settings.NomeVoce)
        Catch ex As ArgumentException
        End Try
        Voce.Rate = My.Settings.VelocitaVoce
    End Sub

    ''' <summary>
    ''' Starts reading the text and returns at once; only with speech on in the settings.
    ''' </summary>
    Public Sub Parla(ByVal Testo As String)
        If My.Settings.UtilizzaSintesiVocale Then Voce.SpeakAsync(Testo)
    End Sub

    Public Sub InterrompiLettura()
        Voce.SpeakAsyncCancelAll()
    End Sub

End Class
