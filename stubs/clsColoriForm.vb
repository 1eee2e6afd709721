' Replacement for LibBririvex.clsColoriForm, from the maker's control library, which can't be had:
' paints a form's background as a horizontal gradient between two colours.
Imports System.Drawing.Drawing2D

Namespace LibBririvex

    Public Class clsColoriForm

        Public Enum QualiColori
            GiallinoChiaro
            Azzurri
            BluNotte
            BluSfumatura
            RossoSP
        End Enum

        ''' <summary>
        ''' Fills the form's client area from the first colour on the left to the second on the
        ''' right. A value outside QualiColori gets the grey pair.
        ''' </summary>
        Public Shared Sub SfumaFormOrizzontale(ByVal Colori As QualiColori, ByVal Modulo As Form, ByVal Grafica As Graphics)
            Dim Sinistra, Destra As Color
            Select Case Colori
                Case QualiColori.GiallinoChiaro
                    Sinistra = Color.FromArgb(255, 255, 224) : Destra = Color.FromArgb(240, 200, 80)
                Case QualiColori.Azzurri
                    Sinistra = Color.FromArgb(200, 230, 255) : Destra = Color.FromArgb(40, 120, 220)
                Case QualiColori.BluNotte
                    Sinistra = Color.FromArgb(25, 25, 112) : Destra = Color.FromArgb(0, 0, 40)
                Case QualiColori.BluSfumatura
                    Sinistra = Color.FromArgb(70, 130, 200) : Destra = Color.FromArgb(10, 40, 110)
                Case QualiColori.RossoSP
                    Sinistra = Color.FromArgb(200, 40, 40) : Destra = Color.FromArgb(90, 0, 0)
                Case Else
                    Sinistra = Color.Gainsboro : Destra = Color.DimGray
            End Select
            Dim Area As Rectangle = Modulo.ClientRectangle
            If Area.Width = 0 OrElse Area.Height = 0 Then Return
            Using Pennello As New LinearGradientBrush(Area, Sinistra, Destra, LinearGradientMode.Horizontal)
                Grafica.FillRectangle(Pennello, Area)
            End Using
        End Sub

    End Class

End Namespace
