Imports System.Drawing
Imports Casoar
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

Public Class ConstructionCahierTests
    Inherits Banc

    Public Sub New()
        Donnees.Classe()
        ' A 40 by 20 blank bitmap is enough here, because the tests only count the image parts in
        ' the produced file and never look at pixels.
        Using b As New Bitmap(40, 20)
            b.Save("C:/Casoar/Images/1.png", Imaging.ImageFormat.Png)
            b.Save("C:/Casoar/Images/Cahier CP.png", Imaging.ImageFormat.Png)
        End Using
        ' Pupil 1 gets three notebook entries, dated 10, 40 and 0 days back. The one dated today
        ' has Valide 0, so it must never show up in a notebook.
        Execute("UPDATE Observable SET ImageObs='C:\Casoar\Images\1.png' WHERE ID_Observable=1;
            INSERT INTO Document (D_Nom, Titre, SousTitre1, SousTitre2, SousTitre3, D_Image) VALUES ('Cahier CP', 'Mon cahier', 'de réussites', 'année', 'CP', 'C:\Casoar\Images\Cahier CP.png');
            INSERT INTO CarnetSuivi (DateSaisie, Valide, ID_Observable, ID_Eleve) VALUES
              ('" & Date.Today.AddDays(-10).ToString("yyyy-MM-dd") & " 00:00:00', 1, 1, 1),
              ('" & Date.Today.AddDays(-40).ToString("yyyy-MM-dd") & " 00:00:00', 1, 5, 1),
              ('" & Date.Today.ToString("yyyy-MM-dd") & " 00:00:00', 0, 2, 1);")
        ' Installed before the form runs, so each test can read back through Ouvreur.Ouvert() the
        ' path that Voir opened.
        Ouvreur.Installe()
    End Sub

    ''' <summary>Chooses school, class and document, then pupil, and presses Voir.</summary>
    Private Shared Function Construit(eleve As String, Optional debut As Integer = -90, Optional entete As Boolean = True, Optional titres As Boolean = True) As ConstructionCahier
        ' Index 0 in the school, class and document lists picks the only seeded entry of each. The
        ' pupil is typed as text, so "Tous" can be passed as well as a name. debut is a day offset
        ' from today for the start date.
        Dim c As New ConstructionCahier()
        c.Show()
        c.ComboBox3.SelectedIndex = 0
        c.ComboBox1.SelectedIndex = 0
        c.ComboBox4.SelectedIndex = 0
        c.ComboBox2.Text = eleve
        c.DateTimePicker1.Value = Date.Today.AddDays(debut)
        c.CheckBox1.Checked = entete
        c.CheckBox2.Checked = titres
        Appelle(c, "Button1_Click")
        Return c
    End Function

    Private Shared Function Paragraphes(fichier As String, ByRef images As Integer) As List(Of String)
        ' Opened read-only. images is set through ByRef to the number of image parts, and the
        ' returned list keeps the text of every non-blank paragraph in body order, so the asserts
        ' compare whole documents line by line.
        Using doc = WordprocessingDocument.Open(fichier, False)
            images = doc.MainDocumentPart.ImageParts.Count()
            Return doc.MainDocumentPart.Document.Body.Descendants(Of W.Paragraph)().Select(Function(p) p.InnerText).Where(Function(t) t.Trim() <> "").ToList()
        End Using
    End Function

    <Fact>
    Public Sub VoirEcritLeCahierDeLEleveAvecSaCouvertureSesDomainesEtSesObservables()
        Ecran(Sub()
                  Dim c = Construit("Martin Léa")
                  ' After the three selections, the pupil list must offer "Tous" exactly once.
                  Assert.Equal(1, c.ComboBox2.Items.Cast(Of String)().Count(Function(e) e = "Tous"))
                  c.Close()
              End Sub)
        Dim images As Integer
        ' With the default start 90 days back, both valid entries count: observable 1 from ten
        ' days ago under Lecture and observable 5 from forty days ago under Nombres. Today's entry
        ' with Valide 0 is left out, and the cover lines and the school address come first.
        Assert.Equal({"Mon cahier", "de réussites", "année", "CP", "Martin Léa", "Les Tilleuls", "1 rue des Écoles", "75001 Paris",
                      "Lecture", "Le son a", "lit a", "Nombres", "Deux et deux", "calcule"}, Paragraphes("C:/Casoar/Martin Léa.docx", images))
        ' Two image parts: the cover picture and the picture of observable 1.
        Assert.Equal(2, images)
        Assert.Equal("C:\Casoar\Martin Léa.docx", Ouvreur.Ouvert())
    End Sub

    <Fact>
    Public Sub LesDatesLaCouvertureEtLesTitresDeDomaineSontRespectes()
        ' Starting 20 days back drops the forty-day-old entry and its Nombres domain. With the
        ' cover off, only the picture of observable 1 stays, hence one image, and with titles off
        ' the "Lecture" heading goes too.
        Ecran(Sub() Construit("Martin Léa", -20, False, False).Close())
        Dim images As Integer
        Assert.Equal({"Le son a", "lit a"}, Paragraphes("C:/Casoar/Martin Léa.docx", images))
        Assert.Equal(1, images)
        ' Same run with titles on, written to the same file: only the domain heading comes back.
        Ecran(Sub() Construit("Martin Léa", -20, False, True).Close())
        Assert.Equal({"Lecture", "Le son a", "lit a"}, Paragraphes("C:/Casoar/Martin Léa.docx", images))
    End Sub

    <Fact>
    Public Sub TousEcritUnCahierParEleveListeEtVoirRefuseLesChampsVides()
        Ecran(Sub()
                  Using d As New Dialogues()
                      ' Building for "Tous" inside the message collector adds no message, since
                      ' the three messages checked below all come from the empty form.
                      Construit("Tous").Close()
                      Dim c As New ConstructionCahier()
                      c.Show()
                      ' Voir is pressed three times with one more field filled each time, so each
                      ' call stops at the first empty field in the order school, class, pupil.
                      Appelle(c, "Button1_Click")
                      c.ComboBox3.SelectedIndex = 0
                      Appelle(c, "Button1_Click")
                      c.ComboBox1.SelectedIndex = 0
                      Appelle(c, "Button1_Click")
                      Assert.Equal({"Il faudrait m'indiquer l'école dans laquelle je dois chercher la classe !",
                                    "Dites moi ! je ne peux pas deviner la classe dans la quelle chercher les élèves !",
                                    "Ok, mais, de quel élève dois-je créer le cahier de suivi ?"}, d.Messages)
                      ' A fresh form starts with the cover box unchecked.
                      Assert.False(c.CheckBox1.Checked)
                      c.Close()
                  End Using
              End Sub)
        ' One file per pupil of the class, named after the pupil. Sorting makes the comparison
        ' independent of the order in which files are listed.
        Assert.Equal({"Blanc Inès.docx", "Durand Hugo.docx", "Martin Léa.docx", "Petit Zoé.docx", "Roux Léo.docx"},
                     Directory.GetFiles("C:/Casoar", "*.docx").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub
End Class
