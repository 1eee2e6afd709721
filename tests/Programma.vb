Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' Runs the program on a thread of its own, through its own start, and runs the tests' steps on
''' that thread, where its forms and their default instances live. When the menu's Esci ends the
''' program, it is started again for the next test.
''' </summary>
Friend NotInheritable Class Programma

    Private Shared Marshal As Control
    Public Shared ReadOnly Finito As New AutoResetEvent(False)

    Shared Sub New()
        Dim Pronto As New ManualResetEvent(False)
        Dim Controllo As Control = Nothing
        ' The thread must not touch this class's shared fields before this constructor ends.
        Dim Filo As New Thread(Sub()
                                   Controllo = New Control()
                                   Dim Maniglia As IntPtr = Controllo.Handle
                                   ' As in the program, My.Settings is first used on this thread, so its
                                   ' saving on exit follows this thread's My.Application.
                                   Dim Prima As Integer = Global.ProbleminiLinea.My.MySettings.Default.VelocitaVoce
                                   Pronto.Set()
                                   Do
                                       Global.ProbleminiLinea.My.MyProject.Application.Run(New String() {})
                                       Finito.Set()
                                   Loop
                               End Sub)
        Filo.IsBackground = True
        Filo.SetApartmentState(ApartmentState.STA)
        Filo.Start()
        Pronto.WaitOne()
        Marshal = Controllo
    End Sub

    Public Shared Function Esegui(Of T)(ByVal Passo As Func(Of T)) As T
        Return DirectCast(Marshal.Invoke(Passo), T)
    End Function

    Public Shared Sub Esegui(ByVal Passo As Action)
        Marshal.Invoke(Passo)
    End Sub

    ''' <summary>
    ''' Starts the step on the program's thread without waiting, for a step that opens a message box.
    ''' </summary>
    Public Shared Sub Avvia(ByVal Passo As Action)
        Marshal.BeginInvoke(Passo)
    End Sub

    ''' <summary>
    ''' Polls the condition on the program's thread, which runs its timers in between.
    ''' </summary>
    Public Shared Sub Attendi(ByVal Condizione As Func(Of Boolean), Optional ByVal Secondi As Integer = 60)
        Dim Limite As Date = Date.Now.AddSeconds(Secondi)
        Do Until Esegui(Condizione)
            Assert.True(Date.Now < Limite, "condizione non raggiunta")
            Thread.Sleep(50)
        Loop
    End Sub

    Public Shared ReadOnly Property Impostazioni As Global.ProbleminiLinea.My.MySettings
        Get
            Return Global.ProbleminiLinea.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Sets the settings the tests rely on, since the runner keeps them from one run to the next.
    ''' </summary>
    Public Shared Sub ImpostazioniIniziali()
        Esegui(Sub()
                   Impostazioni.MinuscoloMaiuscoloCorsivo = 0
                   Impostazioni.UtilizzaSintesiVocale = True
                   Impostazioni.SuoniRinforzo = True
                   Impostazioni.VelocitaVoce = 0
               End Sub)
    End Sub

    ''' <summary>
    ''' Closes whatever screen an earlier test left open and shows the menu, on the program's thread.
    ''' </summary>
    Public Shared Function Menu() As Form
        For Each Aperta As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Aperta.GetType().Name <> "FormMenu" Then Aperta.Close()
        Next
        Dim Principale As Form = Global.ProbleminiLinea.My.MyProject.Forms.FormMenu
        Principale.Show()
        Return Principale
    End Function

    ''' <summary>
    ''' Opens the exercise from the menu and waits for its first clue.
    ''' </summary>
    Public Shared Function ApriEsercizio(ByVal Numero As Integer) As Form
        Dim Esercizio As Form = Esegui(Function()
                                           Controllo(Of Button)(Menu(), "PulsanteEs0" & Numero).PerformClick()
                                           Return Schermata("FormEs0" & Numero)
                                       End Function)
        Attendi(Function() Controllo(Of Label)(Esercizio, "LabelConsegna").Text.Trim() <> "")
        Return Esercizio
    End Function

    ''' <summary>
    ''' The open form of that class.
    ''' </summary>
    Public Shared Function Schermata(ByVal Classe As String) As Form
        Return Application.OpenForms.Cast(Of Form).Single(Function(F) F.GetType().Name = Classe)
    End Function

    Public Shared Function Controllo(Of T As Control)(ByVal Schermata As Form, ByVal Nome As String) As T
        Return DirectCast(Schermata.Controls.Find(Nome, True).Single(), T)
    End Function

    ''' <summary>
    ''' A menu item of the form, at the top or one level down.
    ''' </summary>
    Public Shared Function Voce(ByVal Schermata As Form, ByVal Nome As String) As ToolStripItem
        Dim Voci = Controllo(Of MenuStrip)(Schermata, "MainMenu1").Items.Cast(Of ToolStripMenuItem)
        Return Voci.Concat(Voci.SelectMany(Function(V) V.DropDownItems.Cast(Of ToolStripMenuItem))).Single(Function(V) V.Name = Nome)
    End Function

    ''' <summary>
    ''' A private field of the form, such as a rabbit's number.
    ''' </summary>
    Public Shared Function Campo(ByVal Schermata As Form, ByVal Nome As String) As Object
        Return Schermata.GetType().GetField(Nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Schermata)
    End Function

    ''' <summary>
    ''' The rabbits of the exercise, by the names of their boxes and clips.
    ''' </summary>
    Public Shared Function Conigli(ByVal Esercizio As Form) As String()
        If Esercizio.Controls.Find("TextBoxOsvaldo", True).Any() Then Return {"Betta", "Gino", "Osvaldo"}
        Return {"Betta", "Gino"}
    End Function

    ''' <summary>
    ''' Types the right numbers and confirms, on the program's thread.
    ''' </summary>
    Public Shared Sub Risolvi(ByVal Esercizio As Form)
        For Each Coniglio As String In Conigli(Esercizio)
            Controllo(Of TextBox)(Esercizio, "TextBox" & Coniglio).Text = CStr(Campo(Esercizio, "Numero" & Coniglio))
        Next
        Controllo(Of Button)(Esercizio, "PulsanteConferma").PerformClick()
    End Sub

    ''' <summary>
    ''' The text with each run of white space made one space, as the worksheet writes it.
    ''' </summary>
    Public Shared Function Spazi(ByVal Testo As String) As String
        Return Regex.Replace(Testo, "\s+", " ").Trim()
    End Function

    ''' <summary>
    ''' Puts a script of that name first on the PATH, which appends its arguments to Nome.args and,
    ''' when LeggeTesto, its input to Nome.testo, in the folder it gives back. Finto(Nothing) puts
    ''' the PATH back.
    ''' </summary>
    Private Shared ReadOnly PathOriginale As String = Environment.GetEnvironmentVariable("PATH")

    Public Shared Function Finto(ByVal Nome As String, Optional ByVal LeggeTesto As Boolean = False) As String
        Environment.SetEnvironmentVariable("PATH", PathOriginale)
        If Nome Is Nothing Then Return Nothing
        Dim Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Cartella)
        Dim Script As String = Path.Combine(Cartella, Nome)
        File.WriteAllText(Script, "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & Script & ".args""" & vbLf &
                          If(LeggeTesto, "cat >> """ & Script & ".testo""" & vbLf, ""))
        Process.Start("chmod", "+x """ & Script & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Cartella & Path.PathSeparator & PathOriginale)
        Return Cartella
    End Function

End Class
