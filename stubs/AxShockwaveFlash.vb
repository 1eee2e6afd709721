' Stand-in for the Flash Player ActiveX control (AxShockwaveFlashObjects.AxShockwaveFlash), a
' renderer that is not rebuilt: it draws nothing and plays no movie. It keeps each clip's
' properties and frame as the forms set them, and LasciaConiglio raises FSCommand the way the
' movie does when the child drops a rabbit on the number line.
Imports System.ComponentModel

Namespace AxShockwaveFlashObjects

    Public Class _IShockwaveFlashEvents_FSCommandEvent
        Public command As String
        Public args As String

        Public Sub New(ByVal command As String, ByVal args As String)
            Me.command = command
            Me.args = args
        End Sub
    End Class

    Public Class AxShockwaveFlash
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Property 4, as in Flash, is the clip's current frame, counted from 1.
        ''' </summary>
        Private Const FrameCorrente As Integer = 4

        Private ReadOnly Proprieta As New Dictionary(Of String, String)
        Private ReadOnly InRiproduzione As New HashSet(Of String)

        Public Event FSCommand(ByVal sender As Object, ByVal e As _IShockwaveFlashEvents_FSCommandEvent)

        Public Property OcxState As AxHost.State
        Public Property Movie As String

        Public Sub TSetProperty(ByVal target As String, ByVal [property] As Integer, ByVal value As String)
            Proprieta(target & "/" & [property]) = value
        End Sub

        Public Function TGetProperty(ByVal target As String, ByVal [property] As Integer) As String
            Dim Valore As String = Nothing
            Proprieta.TryGetValue(target & "/" & [property], Valore)
            Return Valore
        End Function

        ''' <summary>
        ''' Goes to the frame, counted from 0, and stops there.
        ''' </summary>
        Public Sub TGotoFrame(ByVal target As String, ByVal frameNumber As Integer)
            TSetProperty(target, FrameCorrente, CStr(frameNumber + 1))
            InRiproduzione.Remove(target)
        End Sub

        Public Sub TPlay(ByVal target As String)
            InRiproduzione.Add(target)
        End Sub

        ''' <summary>
        ''' The movie's report of a drop: the rabbit's clip name and the number it landed on, as
        ''' text from "0" to "20", or "niente" when it landed on no number.
        ''' </summary>
        Public Sub LasciaConiglio(ByVal Clip As String, ByVal Numero As String)
            RaiseEvent FSCommand(Me, New _IShockwaveFlashEvents_FSCommandEvent("colpito" & Clip, Numero))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
