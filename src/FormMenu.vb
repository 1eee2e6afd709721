''' <summary>
''' The start screen: each button hides the menu and shows the default instance of its screen,
''' whose own Esci shows the menu again.
''' </summary>
Public Class FormMenu

    Private Sub Apri(ByVal Schermata As Form)
        Me.Hide()
        Schermata.Show()
    End Sub

    Private Sub PulsanteEs01_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEs01.Click
        Apri(FormEs01)
    End Sub

    Private Sub PulsanteEs02_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEs02.Click
        Apri(FormEs02)
    End Sub

    Private Sub PulsanteEs03_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEs03.Click
        Apri(FormEs03)
    End Sub

    Private Sub PulsanteEs04_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEs04.Click
        Apri(FormEs04)
    End Sub

    Private Sub PulsanteEs05_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEs05.Click
        Apri(FormEs05)
    End Sub

    Private Sub PulsanteEs06_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEs06.Click
        Apri(FormEs06)
    End Sub

    Private Sub PulsanteConfigura_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteConfigura.Click
        Apri(FormConfigura)
    End Sub

    ''' <summary>
    ''' The menu is the main form, so closing it ends the program and saves My.Settings.
    ''' </summary>
    Private Sub PulsanteEsci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteEsci.Click
        Me.Close()
    End Sub

End Class
