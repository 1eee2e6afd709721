' Replacement for LibBririvex.ctrlImpostaRinforzo, from the maker's control library, which can't be
' had: switches the reinforcement sounds on and off and picks the yes and no sounds among the files
' in the folder suoni and the yes and no images among those in immagini, beside the program.
Imports System.IO

Namespace LibBririvex

    Public Class ctrlImpostaRinforzo
        Inherits UserControl

        Private ReadOnly CasellaSuoni As New CheckBox With {.Text = "Suoni di rinforzo", .AutoSize = True, .Location = New Point(10, 10)}
        Private ReadOnly SceltaSuonoSi As ComboBox = Scelta("suoni", "Suono esatto", 40)
        Private ReadOnly SceltaSuonoNo As ComboBox = Scelta("suoni", "Suono errato", 90)
        Private ReadOnly SceltaImmagineSi As ComboBox = Scelta("immagini", "Immagine esatto", 140)
        Private ReadOnly SceltaImmagineNo As ComboBox = Scelta("immagini", "Immagine errato", 190)

        Public Sub New()
            Controls.Add(CasellaSuoni)
        End Sub

        ''' <summary>
        ''' A caption and, under it, a list of the files in the folder beside the program.
        ''' </summary>
        Private Function Scelta(ByVal Cartella As String, ByVal Titolo As String, ByVal Alto As Integer) As ComboBox
            Controls.Add(New Label With {.Text = Titolo, .AutoSize = True, .Location = New Point(10, Alto)})
            Dim Lista As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, Alto + 20), .Width = 250}
            Dim Percorso As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Cartella)
            If Directory.Exists(Percorso) Then
                For Each File As String In Directory.GetFiles(Percorso)
                    Lista.Items.Add(Path.GetFileName(File))
                Next
            End If
            Controls.Add(Lista)
            Return Lista
        End Function

        Public Property SuoniAttivi As Boolean
            Get
                Return CasellaSuoni.Checked
            End Get
            Set(ByVal value As Boolean)
                CasellaSuoni.Checked = value
            End Set
        End Property

        Public Property NomeSuonoSi As String
            Get
                Return SceltaSuonoSi.Text
            End Get
            Set(ByVal value As String)
                SceltaSuonoSi.SelectedItem = value
            End Set
        End Property

        Public Property NomeSuonoNo As String
            Get
                Return SceltaSuonoNo.Text
            End Get
            Set(ByVal value As String)
                SceltaSuonoNo.SelectedItem = value
            End Set
        End Property

        Public Property NomeImmagineSi As String
            Get
                Return SceltaImmagineSi.Text
            End Get
            Set(ByVal value As String)
                SceltaImmagineSi.SelectedItem = value
            End Set
        End Property

        Public Property NomeImmagineNo As String
            Get
                Return SceltaImmagineNo.Text
            End Get
            Set(ByVal value As String)
                SceltaImmagineNo.SelectedItem = value
            End Set
        End Property

    End Class

End Namespace
