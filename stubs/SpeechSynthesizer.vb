' Stand-in for the speech engine Microsoft.Speech.Synthesis.SpeechSynthesizer, which can't be had:
' it hands the text to Debian's espeak-ng, found on the PATH, in its Italian voice, at a speed taken
' from Rate, without waiting for the reading to end.
Imports System.Collections.ObjectModel
Imports System.Text

Namespace Microsoft.Speech.Synthesis

    Public Class VoiceInfo
        Public Property Name As String
    End Class

    Public Class InstalledVoice
        Public Property VoiceInfo As VoiceInfo
    End Class

    Public Class SpeechSynthesizer

        ''' <summary>
        ''' espeak-ng's Italian voices, the only ones this stand-in offers.
        ''' </summary>
        Private Shared ReadOnly Voci() As String = {"it", "it+f3", "it+m3"}

        Private Voce As String = Voci(0)
        Private Lettura As Process

        ''' <summary>
        ''' From -10 to 10; 0 is espeak-ng's normal speed of 175 words a minute.
        ''' </summary>
        Public Property Rate As Integer
        Public Property Volume As Integer = 100
        Public Property TtsVolume As Integer = 100

        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            Return New ReadOnlyCollection(Of InstalledVoice)(Voci.Select(Function(Nome) New InstalledVoice With {.VoiceInfo = New VoiceInfo With {.Name = Nome}}).ToList())
        End Function

        Public Sub SelectVoice(ByVal name As String)
            If Not Voci.Contains(name) Then Throw New ArgumentException("Voce non installata: " & name)
            Voce = name
        End Sub

        Public Sub SpeakAsync(ByVal textToSpeak As String)
            Dim Avvio As New ProcessStartInfo("espeak-ng", "-v " & Voce & " -s " & (175 + Rate * 15) & " -a " & Volume) With {
                .UseShellExecute = False, .RedirectStandardInput = True}
            Lettura = Process.Start(Avvio)
            Dim Testo() As Byte = Encoding.UTF8.GetBytes(textToSpeak)
            Lettura.StandardInput.BaseStream.Write(Testo, 0, Testo.Length)
            Lettura.StandardInput.Close()
        End Sub

        Public Sub SpeakAsyncCancelAll()
            If Lettura IsNot Nothing AndAlso Not Lettura.HasExited Then Lettura.Kill()
            Lettura = Nothing
        End Sub

    End Class

End Namespace
