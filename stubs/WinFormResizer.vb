' Replacement for the form resizer FengariSystem.Windows.Forms.WinFormResizer, which can't be had:
' when the Target form loads, it scales the form's controls and their fonts to the screen the form
' is shown on, in proportion to the reference screen the form was drawn on.
Imports System.ComponentModel

Namespace FengariSystem.Windows.Forms

    Public Class WinFormResizer
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Target As Form
        Public Property ReferenceWidth As Integer
        Public Property ReferenceHeight As Integer
        Public Property ReferenceDpi As Integer
        Public Property SaveTargetBounds As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            AddHandler Target.Load, AddressOf Ridimensiona
        End Sub

        ''' <summary>
        ''' Bounds scale with the screen's width and height against the reference ones. Fonts
        ''' scale with the smaller of the two, and with the reference dpi against this screen's,
        ''' so that text keeps its size against the controls.
        ''' </summary>
        Private Sub Ridimensiona(ByVal sender As Object, ByVal e As EventArgs)
            Dim Schermo As Rectangle = Screen.FromControl(Target).Bounds
            Dim Fattore As New SizeF(CSng(Schermo.Width / ReferenceWidth), CSng(Schermo.Height / ReferenceHeight))
            Dim Dpi As Single
            Using Grafica As Graphics = Target.CreateGraphics()
                Dpi = Grafica.DpiY
            End Using
            Dim FattoreFont As Single = Math.Min(Fattore.Width, Fattore.Height) * ReferenceDpi / Dpi
            For Each Controllo As Control In Target.Controls
                Controllo.Scale(Fattore)
                ScalaFont(Controllo, FattoreFont)
            Next
        End Sub

        ''' <summary>
        ''' The children go first, while the font they may inherit is still unscaled.
        ''' </summary>
        Private Shared Sub ScalaFont(ByVal Controllo As Control, ByVal Fattore As Single)
            For Each Figlio As Control In Controllo.Controls
                ScalaFont(Figlio, Fattore)
            Next
            Controllo.Font = New Font(Controllo.Font.FontFamily, Controllo.Font.Size * Fattore, Controllo.Font.Style)
        End Sub

    End Class

End Namespace
