' Replacement for LibBririvex.clsOO_Testo, the maker's OpenOffice Writer library, which can't be
' had: it builds the text document itself, as a flat OpenDocument file (.fodt), and hands the
' showing and the PDF to LibreOffice's soffice, found on the PATH.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace LibBririvex

    Public Class clsOO_Testo

        Private Shared ReadOnly office As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:office:1.0"
        Private Shared ReadOnly style As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:style:1.0"
        Private Shared ReadOnly text As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:text:1.0"
        Private Shared ReadOnly table As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:table:1.0"
        Private Shared ReadOnly fo As XNamespace = "urn:oasis:names:tc:opendocument:xmlns:xsl-fo-compatible:1.0"

        Private Shared Stili As XElement
        Private Shared Corpo As XElement
        Private Shared Titolo As String
        Private Shared File As String

        ''' <summary>
        ''' True when soffice is a file in one of the PATH's folders.
        ''' </summary>
        Public Shared Function ControllaPresenzaOpenOffice() As Boolean
            Return PercorsoSoffice() IsNot Nothing
        End Function

        Private Shared Function PercorsoSoffice() As String
            For Each Cartella As String In Environment.GetEnvironmentVariable("PATH").Split(Path.PathSeparator)
                Dim Percorso As String = Path.Combine(Cartella, "soffice")
                If IO.File.Exists(Percorso) Then Return Percorso
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' A visible document: once the form has finished writing it, when the application next
        ''' goes idle, it is saved and opened in LibreOffice Writer.
        ''' </summary>
        Public Shared Sub CreaNuovoDocumento()
            CreaDocumentoNascosto()
            AddHandler Application.Idle, AddressOf MostraDocumento
        End Sub

        Public Shared Sub CreaDocumentoNascosto()
            Stili = New XElement(office + "automatic-styles",
                Stile("Titolo", "paragraph", New XElement(style + "paragraph-properties", New XAttribute(fo + "text-align", "center")),
                      New XElement(style + "text-properties", New XAttribute(fo + "font-size", "18pt"), New XAttribute(fo + "font-weight", "bold"))),
                Stile("Cella", "table-cell", New XElement(style + "table-cell-properties", New XAttribute(fo + "border", "0.5pt solid #000000"))))
            Corpo = New XElement(office + "text")
            Titolo = "Scheda"
            File = Nothing
        End Sub

        Private Shared Function Stile(ByVal Nome As String, ByVal Famiglia As String, ByVal ParamArray Proprieta() As XElement) As XElement
            Return New XElement(style + "style", New XAttribute(style + "name", Nome), New XAttribute(style + "family", Famiglia), Proprieta)
        End Function

        Private Shared Sub MostraDocumento(ByVal sender As Object, ByVal e As EventArgs)
            RemoveHandler Application.Idle, AddressOf MostraDocumento
            Process.Start(PercorsoSoffice(), "--writer """ & Salva() & """")
        End Sub

        Public Shared Sub InserisciData()
            ScriviTesto(Date.Today.ToString("dd/MM/yyyy"))
        End Sub

        Public Shared Sub InserisciTitolo(ByVal Testo As String)
            Titolo = Testo
            Corpo.Add(Paragrafo(Testo, "Titolo"))
        End Sub

        ''' <summary>
        ''' A paragraph at the end of the document; its line breaks and runs of spaces are kept.
        ''' </summary>
        Public Shared Sub ScriviTesto(ByVal Testo As String, Optional ByVal Stile As Integer = 0)
            Corpo.Add(Paragrafo(Testo, Nothing))
        End Sub

        ''' <summary>
        ''' OpenDocument collapses runs of spaces and ignores line ends, so they are written as
        ''' text:s and text:line-break elements.
        ''' </summary>
        Private Shared Function Paragrafo(ByVal Testo As String, ByVal NomeStile As String) As XElement
            Dim P As New XElement(text + "p")
            If NomeStile IsNot Nothing Then P.Add(New XAttribute(text + "style-name", NomeStile))
            For Each Pezzo As String In Regex.Split(If(Testo, ""), "(\r\n|\r|\n| {2,})")
                If Regex.IsMatch(Pezzo, "^ {2,}$") Then
                    P.Add(" ", New XElement(text + "s", New XAttribute(text + "c", Pezzo.Length - 1)))
                ElseIf Pezzo.StartsWith(vbCr) OrElse Pezzo.StartsWith(vbLf) Then
                    P.Add(New XElement(text + "line-break"))
                Else
                    P.Add(Pezzo)
                End If
            Next
            Return P
        End Function

        ''' <summary>
        ''' Every paragraph and table is added at the end of the document, so the text cursor is
        ''' always there already.
        ''' </summary>
        Public Shared Sub Crea_OggCursoreTesto()
        End Sub

        Public Shared Sub CursoreInFondo()
        End Sub

        Public Shared Sub InserisciTabella(ByVal Righe As Integer, ByVal Colonne As Integer)
            Dim Tabella As New XElement(table + "table", New XAttribute(table + "name", "Tabella" & (Corpo.Elements(table + "table").Count() + 1)),
                New XElement(table + "table-column", New XAttribute(table + "number-columns-repeated", Colonne)))
            For Riga As Integer = 1 To Righe
                Dim ElementoRiga As New XElement(table + "table-row")
                For Colonna As Integer = 1 To Colonne
                    ElementoRiga.Add(New XElement(table + "table-cell", New XAttribute(table + "style-name", "Cella"), New XElement(text + "p")))
                Next
                Tabella.Add(ElementoRiga)
            Next
            Corpo.Add(Tabella)
        End Sub

        ''' <summary>
        ''' Writes into the last table; row and column count from 1.
        ''' </summary>
        Public Shared Sub InserisciTestoCentratoCella(ByVal Riga As Integer, ByVal Colonna As Integer, ByVal Testo As String, ByVal Dimensione As Integer)
            Dim NomeStile As String = "Centrato" & Dimensione
            If Not Stili.Elements().Any(Function(S) S.Attribute(style + "name").Value = NomeStile) Then
                Stili.Add(Stile(NomeStile, "paragraph", New XElement(style + "paragraph-properties", New XAttribute(fo + "text-align", "center")),
                                New XElement(style + "text-properties", New XAttribute(fo + "font-size", Dimensione & "pt"))))
            End If
            Dim Cella As XElement = Corpo.Elements(table + "table").Last().Elements(table + "table-row").ElementAt(Riga - 1).Elements(table + "table-cell").ElementAt(Colonna - 1)
            Cella.ReplaceNodes(Paragrafo(Testo, NomeStile))
        End Sub

        ''' <summary>
        ''' Writes the document, named after its title, into a folder of its own under the
        ''' temporary folder, and gives its path.
        ''' </summary>
        Private Shared Function Salva() As String
            Dim Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            Directory.CreateDirectory(Cartella)
            File = Path.Combine(Cartella, Titolo & ".fodt")
            Dim Documento As New XDocument(New XElement(office + "document",
                New XAttribute(XNamespace.Xmlns + "office", office.NamespaceName), New XAttribute(XNamespace.Xmlns + "style", style.NamespaceName),
                New XAttribute(XNamespace.Xmlns + "text", text.NamespaceName), New XAttribute(XNamespace.Xmlns + "table", table.NamespaceName),
                New XAttribute(XNamespace.Xmlns + "fo", fo.NamespaceName),
                New XAttribute(office + "version", "1.2"), New XAttribute(office + "mimetype", "application/vnd.oasis.opendocument.text"),
                Stili, New XElement(office + "body", Corpo)))
            Documento.Save(File)
            Return File
        End Function

        ''' <summary>
        ''' Converts the document into a PDF named after its title, in the user's documents folder.
        ''' The conversion runs in a LibreOffice profile of its own, since one that a Writer window
        ''' already holds would take the request and drop it.
        ''' </summary>
        Public Shared Sub SalvaPDF()
            Dim Profilo As New Uri(Path.Combine(Path.GetTempPath(), "ProbleminiLinea-soffice"))
            Dim Conversione As Process = Process.Start(PercorsoSoffice(), "-env:UserInstallation=" & Profilo.AbsoluteUri & " --headless --convert-to pdf --outdir """ &
                Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & """ """ & Salva() & """")
            Conversione.WaitForExit()
        End Sub

        Public Shared Sub ChiudiDocumento()
            If File IsNot Nothing Then Directory.Delete(Path.GetDirectoryName(File), True)
            Corpo = Nothing
            File = Nothing
        End Sub

    End Class

End Namespace
