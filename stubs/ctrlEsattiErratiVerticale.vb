' Replacement for LibBririvex.ctrlEsattiErratiVerticale, from the maker's control library, which
' can't be had: counts right and wrong answers, shows them one under the other, and shows the yes
' or the no image from the folder immagini beside the program.
Imports System.IO

Namespace LibBririvex

    Public Class ctrlEsattiErratiVerticale
        Inherits UserControl

        Private ReadOnly EtichettaEsatti As New Label With {.AutoSize = True, .BackColor = Color.Transparent}
        Private ReadOnly EtichettaErrati As New Label With {.AutoSize = True, .BackColor = Color.Transparent}
        Private ReadOnly Faccia As New PictureBox With {.SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.Transparent, .Visible = False}
        Private mStringaEsatti As String = "Esatti"
        Private mStringaErrati As String = "Errati"
        Private mEsatti, mErrati As Integer
        Private ImmagineSi, ImmagineNo As String

        Public Sub New()
            Controls.AddRange(New Control() {EtichettaEsatti, EtichettaErrati, Faccia})
            DimensioneFont = 10
            Scrivi()
        End Sub

        Public Property StringaEsatti As String
            Get
                Return mStringaEsatti
            End Get
            Set(ByVal value As String)
                mStringaEsatti = value
                Scrivi()
            End Set
        End Property

        Public Property StringaErrati As String
            Get
                Return mStringaErrati
            End Get
            Set(ByVal value As String)
                mStringaErrati = value
                Scrivi()
            End Set
        End Property

        Public Property ColoreEtichette As Color
            Get
                Return EtichettaEsatti.ForeColor
            End Get
            Set(ByVal value As Color)
                EtichettaEsatti.ForeColor = value
                EtichettaErrati.ForeColor = value
            End Set
        End Property

        Public Property DimensioneFont As Single
            Get
                Return EtichettaEsatti.Font.Size
            End Get
            Set(ByVal value As Single)
                EtichettaEsatti.Font = New Font(Font.FontFamily, value)
                EtichettaErrati.Font = EtichettaEsatti.Font
                Disponi()
            End Set
        End Property

        Public ReadOnly Property QuantiEsatti As Integer
            Get
                Return mEsatti
            End Get
        End Property

        Public ReadOnly Property QuantiErrati As Integer
            Get
                Return mErrati
            End Get
        End Property

        ''' <summary>
        ''' Names the yes and the no image, read from the folder immagini beside the program.
        ''' </summary>
        Public Sub ImpostaImmagini(ByVal NomeSi As String, ByVal NomeNo As String)
            ImmagineSi = NomeSi
            ImmagineNo = NomeNo
        End Sub

        Public Sub Esatto()
            mEsatti += 1
            Scrivi()
            MostraFaccia(ImmagineSi)
        End Sub

        Public Sub Errato()
            mErrati += 1
            Scrivi()
            MostraFaccia(ImmagineNo)
        End Sub

        Public Sub NessunaFaccia()
            Faccia.Visible = False
        End Sub

        Public Sub Azzera()
            mEsatti = 0
            mErrati = 0
            Scrivi()
        End Sub

        Private Sub MostraFaccia(ByVal Nome As String)
            Dim Percorso As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "immagini", Nome)
            If Faccia.Image IsNot Nothing Then Faccia.Image.Dispose()
            Faccia.Image = Image.FromFile(Percorso)
            Faccia.Visible = True
        End Sub

        Private Sub Scrivi()
            EtichettaEsatti.Text = mStringaEsatti & ": " & mEsatti
            EtichettaErrati.Text = mStringaErrati & ": " & mErrati
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Disponi()
        End Sub

        ''' <summary>
        ''' The two counts at the top, one under the other, and the image below them.
        ''' </summary>
        Private Sub Disponi()
            EtichettaEsatti.Location = New Point(0, 0)
            EtichettaErrati.Location = New Point(0, EtichettaEsatti.PreferredHeight + 4)
            Dim Alto As Integer = EtichettaErrati.Bottom + 4
            Faccia.Bounds = New Rectangle(0, Alto, Width, Math.Max(0, Height - Alto))
        End Sub

    End Class

End Namespace
