Imports System.IO
Imports System.Media

''' <summary>
''' Routines that every exercise form shares: its set-up, the font of its texts and the
''' reinforcement sounds, played from the folder suoni beside the program.
''' </summary>
Module ModuloBase

    ''' <summary>
    ''' Each form opens maximized.
    ''' </summary>
    Public Sub ImpostaForm(ByVal Modulo As Form)
        Modulo.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' MinuscoloMaiuscoloCorsivo 2 writes in a school cursive; 0 and 1 keep the forms' own family.
    ''' </summary>
    Public Function CreaFont(ByVal Dimensione As Single) As Font
        If My.Settings.MinuscoloMaiuscoloCorsivo = 2 Then
            Return New Font("Ecolier_court", Dimensione)
        End If
        Return New Font("Tahoma", Dimensione)
    End Function

    ''' <summary>
    ''' The archive of solved exercises with twice the rows, the filled ones kept: the columns stay
    ''' the same, so copying it as one long run of cells keeps every row in its place.
    ''' </summary>
    Public Function AllargaArchivio(ByVal Archivio(,) As String) As String(,)
        Dim Nuovo(Archivio.GetUpperBound(0) * 2 + 1, Archivio.GetUpperBound(1)) As String
        Array.Copy(Archivio, Nuovo, Archivio.Length)
        Return Nuovo
    End Function

    Public Sub SuonoSi()
        If My.Settings.SuoniRinforzo Then Suona(My.Settings.SuoniRinforzoSi)
    End Sub

    Public Sub SuonoNo()
        If My.Settings.SuoniRinforzo Then Suona(My.Settings.SuoniRinforzoNo)
    End Sub

    Public Sub SuonoBlip()
        Suona("blip.wav")
    End Sub

    Private Sub Suona(ByVal NomeFile As String)
        Dim Suono As New SoundPlayer(Path.Combine(My.Application.Info.DirectoryPath, "suoni", NomeFile))
        Suono.Play()
    End Sub

End Module
