Imports System.Data.OleDb
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Partial Class ConstructionCahier

    ''' <summary>
    ''' Writes the follow-up notebook of one pupil as "NomPrenom.docx" in RepBD: a cover page when
    ''' AvecEntete, then for each domain the observables that the pupil validated between the two
    ''' dates, with their picture and appearance, after the domain's title (when AvecTitre) if
    ''' there is any. The file is then opened with its program.
    ''' </summary>
    Private Sub UnCahier(Eleve As String)
        Dim OleConnect As OleDbConnection
        Dim OleCmd As New OleDbCommand
        Dim OleReader As OleDbDataReader
        Dim Fichier As String = Nothing
        Try
            Journal.EcrireLog(fFicLog, "ConstructionCahier - UnCahier " & Eleve)
            ' ChargeUnEleve runs before the domain query because the query is bound to IDEleve.
            ' The domain list has no date filter, so a domain can yield no row in the dated query
            ' below and then gets no title.
            ChargeUnEleve(Eleve)
            ChargeDomaineEleve("SELECT DISTINCT Domaine FROM Observable WHERE ID_Observable IN (SELECT ID_Observable FROM CarnetSuivi WHERE Valide=TRUE AND ID_Eleve=?);", IDEleve)
            ' When RepBD is unset, the notebook goes to the default folder C:\Casoar.
            If RepBD = Nothing Then RepBD = "C:\Casoar"
            ' The pupil's name as given becomes the file name, so two pupils with the same
            ' NomPrenom write the same file.
            Fichier = RepBD & "\" & Eleve & ".docx"
            ' Create replaces any file of that name, and Using closes the package even when an
            ' exception leaves the block.
            Using Doc As WordprocessingDocument = WordprocessingDocument.Create(Fichier, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Dim Principal As MainDocumentPart = Doc.AddMainDocumentPart()
                ' The main part needs a Document with an empty Body before any paragraph can be
                ' appended.
                Principal.Document = New W.Document(New W.Body())
                Dim Corps As W.Body = Principal.Document.Body
                If AvecEntete Then
                    ' The cover picture is optional: an unset path or a missing file starts the
                    ' cover directly with the title.
                    If DImage <> Nothing AndAlso File.Exists(DImage) Then Corps.AppendChild(ParagrapheImage(Principal, DImage))
                    ' Sizes are in half-points, so 48 gives a 24 pt title and 24 gives 12 pt text.
                    Corps.AppendChild(ParagrapheTexte(Titre, 48, True))
                    Corps.AppendChild(ParagrapheTexte(STitre1, 32, False))
                    Corps.AppendChild(ParagrapheTexte(Stitre2, 32, False))
                    Corps.AppendChild(ParagrapheTexte(STitre3, 32, False))
                    Corps.AppendChild(ParagrapheTexte(Eleve, 40, True))
                    Corps.AppendChild(ParagrapheTexte(NomEcole, 24, True))
                    Corps.AppendChild(ParagrapheTexte(Adresse1, 24, False))
                    Corps.AppendChild(ParagrapheTexte(Adresse2, 24, False))
                    Corps.AppendChild(ParagrapheTexte(Adresse3, 24, False))
                    Corps.AppendChild(ParagrapheTexte(CP & " " & Ville, 24, False))
                    ' A page break ends the cover, so the first domain starts on a new page.
                    Corps.AppendChild(New W.Paragraph(New W.Run(New W.Break() With {.Type = W.BreakValues.Page})))
                End If
                OleConnect = SGBD.OuvreBase(source, provider, MotDePasse)
                SGBD.Connection(OleConnect)
                OleCmd.Connection = OleConnect
                OleCmd.CommandType = CommandType.Text
                ' OleDb binds ? marks by position, not by name, so the parameters below must be
                ' added in the order pupil, domain, start, end.
                OleCmd.CommandText = "SELECT Observable.Titre, Observable.ImageObs, Observable.Apparence FROM Observable, CarnetSuivi WHERE Observable.ID_Observable=CarnetSuivi.ID_Observable AND CarnetSuivi.Valide=TRUE AND CarnetSuivi.ID_Eleve=? AND Observable.Domaine=? AND CarnetSuivi.DateSaisie>=? AND CarnetSuivi.DateSaisie<? ORDER BY Observable.Titre;"
                For Each Domaine As String In tTabDomaine
                    ' The flag is reset for each domain and cleared on the first row, so a title
                    ' is written at most once per domain, and only if that domain returns a row.
                    Dim TitreAEcrire As Boolean = AvecTitre
                    With OleCmd
                        ' The parameters are cleared so each domain's run binds exactly four
                        ' values.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ID_Eleve", IDEleve)
                        .Parameters.AddWithValue("@Domaine", Domaine)
                        .Parameters.AddWithValue("@Debut", DateTimePicker1.Value.Date)
                        ' The end bound is exclusive and one day past the second date. Example: 10
                        ' to 12 March gives DateSaisie >= 10 March 00:00 and < 13 March 00:00, so
                        ' entries at any hour of 12 March are kept.
                        .Parameters.AddWithValue("@Fin", DateTimePicker2.Value.Date.AddDays(1))
                        OleReader = .ExecuteReader
                    End With
                    Do While OleReader.Read()
                        If TitreAEcrire Then
                            Corps.AppendChild(ParagrapheTexte(Domaine, 36, True))
                            TitreAEcrire = False
                        End If
                        ' Each of the three columns is optional: a null value skips only its own
                        ' paragraph.
                        If Not IsDBNull(OleReader("Titre")) Then Corps.AppendChild(ParagrapheTexte(OleReader("Titre"), 28, True))
                        ' An observable's picture is added only when its path exists on disk.
                        If Not IsDBNull(OleReader("ImageObs")) AndAlso File.Exists(OleReader("ImageObs")) Then Corps.AppendChild(ParagrapheImage(Principal, OleReader("ImageObs")))
                        If Not IsDBNull(OleReader("Apparence")) Then Corps.AppendChild(ParagrapheTexte(OleReader("Apparence"), 24, False))
                    Loop
                    ' The reader is closed before the next domain's ExecuteReader on the same
                    ' connection.
                    OleReader.Close()
                Next
                SGBD.Deconnexion(OleConnect)
                ' The main part is saved before Using closes the package, and the file is only
                ' opened afterwards.
                Principal.Document.Save()
            End Using
            Journal.EcrireLog(fFicLog, "ConstructionCahier - UnCahier, fichier " & Fichier)
            ' The finished file is opened with the program associated with .docx.
            System.Diagnostics.Process.Start(Fichier)
        Catch ex As Exception
            ' Errors are only logged, and no message is shown.
            Journal.EcrireLog(fFicLog, ex.Message + " ConstructionCahier - UnCahier " & Eleve)
        End Try
    End Sub

    Private Function ParagrapheTexte(Texte As String, Taille As Integer, Gras As Boolean) As W.Paragraph
        ' Taille is written as half-points in FontSize.
        Dim Proprietes As New W.RunProperties(New W.FontSize() With {.Val = Taille.ToString})
        ' Bold is put first because it comes before the size in a run's properties.
        If Gras Then Proprietes.PrependChild(New W.Bold())
        ' A Nothing text becomes an empty run, and Preserve keeps leading and trailing spaces.
        Return New W.Paragraph(New W.Run(Proprietes, New W.Text(If(Texte, "")) With {.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve}))
    End Function

    ''' <summary>
    ''' A paragraph holding the picture at its own size, at most 15 cm wide.
    ''' </summary>
    Private Function ParagrapheImage(Principal As MainDocumentPart, Chemin As String) As W.Paragraph
        ' Jpeg is the default for every extension not listed, including a missing one.
        Dim Genre As ImagePartType = ImagePartType.Jpeg
        Select Case Path.GetExtension(Chemin).ToLowerInvariant()
            Case ".png" : Genre = ImagePartType.Png
            Case ".bmp" : Genre = ImagePartType.Bmp
            Case ".gif" : Genre = ImagePartType.Gif
            Case ".tif", ".tiff" : Genre = ImagePartType.Tiff
        End Select
        ' Each call adds a new image part, and its relationship ID is what the drawing refers to
        ' through r:embed.
        Dim Partie As ImagePart = Principal.AddImagePart(Genre)
        Dim Largeur As Long
        Dim Hauteur As Long
        ' The file is read twice: once to copy its bytes into the part and once to measure it.
        Using Flux As New FileStream(Chemin, FileMode.Open, FileAccess.Read)
            Partie.FeedData(Flux)
        End Using
        Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Chemin)
            ' One pixel is 9525 EMU at 96 pixels per inch.
            Largeur = Img.Width * 9525L
            Hauteur = Img.Height * 9525L
        End Using
        ' 5400000 EMU is 15 cm. Example: 1000×500 pixels gives 9525000×4762500 EMU, so the height
        ' becomes 4762500×5400000\9525000 = 2700000 and the width 5400000, which keeps the ratio.
        If Largeur > 5400000L Then
            Hauteur = Hauteur * 5400000L \ Largeur
            Largeur = 5400000L
        End If
        Dim Id As String = Principal.GetIdOfPart(Partie)
        ' docPr takes the number of image parts, which already counts this one, so each picture in
        ' the document gets its own id starting at 1.
        Dim Xml As String = "<w:drawing xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main"" xmlns:wp=""http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing"" xmlns:a=""http://schemas.openxmlformats.org/drawingml/2006/main"" xmlns:pic=""http://schemas.openxmlformats.org/drawingml/2006/picture"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships"">" &
            "<wp:inline><wp:extent cx=""" & Largeur & """ cy=""" & Hauteur & """/><wp:docPr id=""" & Principal.ImageParts.Count() & """ name=""" & Id & """/>" &
            "<a:graphic><a:graphicData uri=""http://schemas.openxmlformats.org/drawingml/2006/picture""><pic:pic><pic:nvPicPr><pic:cNvPr id=""0"" name=""" & Id & """/><pic:cNvPicPr/></pic:nvPicPr>" &
            "<pic:blipFill><a:blip r:embed=""" & Id & """/><a:stretch><a:fillRect/></a:stretch></pic:blipFill>" &
            "<pic:spPr><a:xfrm><a:off x=""0"" y=""0""/><a:ext cx=""" & Largeur & """ cy=""" & Hauteur & """/></a:xfrm><a:prstGeom prst=""rect""><a:avLst/></a:prstGeom></pic:spPr></pic:pic></a:graphicData></a:graphic></wp:inline></w:drawing>"
        Return New W.Paragraph(New W.Run(New W.Drawing(Xml)))
    End Function

End Class
