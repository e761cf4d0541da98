Imports Casoar

Public Class Form1Tests
    Inherits Banc

    <Fact>
    Public Sub LaFenetrePrincipaleSOuvreEnEssaiEtPurgeLesJournauxDeCinqJours()
        ' The last-write times, five and four days back, put these two logs on either side of the
        ' purge limit applied when the main window opens.
        File.WriteAllText("C:/Casoar/log20260101.txt", "vieux")
        File.SetLastWriteTime("C:/Casoar/log20260101.txt", Date.Today.AddDays(-5))
        File.WriteAllText("C:/Casoar/log20260102.txt", "récent")
        File.SetLastWriteTime("C:/Casoar/log20260102.txt", Date.Today.AddDays(-4))
        Ecran(Sub()
                  Dim f As New Form1()
                  f.Show()
                  ' With no key file, the window reports the trial licence.
                  Assert.Equal("Licence d'essai", f.Label1.Text)
                  f.Close()
              End Sub)
        Assert.False(File.Exists("C:/Casoar/log20260101.txt"))
        Assert.True(File.Exists("C:/Casoar/log20260102.txt"))
    End Sub

    <Fact>
    Public Sub LeMenuContextuelOpionsOuvreConfigAvecLesValeursDuFichierIni()
        Dim ouvert As String = Nothing
        Ecran(Sub()
                  Using d As New Dialogues()
                      ' The callback receives the dialog that is shown. It records the dialog's
                      ' name and TextBox8, which must hold the database path read from the ini
                      ' file.
                      d.AuDialogue = Sub(f) ouvert = f.Name & "|" & CType(f, Config).TextBox8.Text
                      Dim principal As New Form1()
                      principal.Show()
                      ' The context menu has to be attached to the form itself, or a right-click
                      ' would show nothing.
                      Assert.Same(principal.ContextMenuStrip1, principal.ContextMenuStrip)
                      principal.OpionsToolStripMenuItem.PerformClick()
                      principal.Close()
                  End Using
              End Sub)
        Assert.Equal("Config|C:\Casoar\Casoar.accdb", ouvert)
    End Sub

    <Fact>
    Public Sub AideOuvreLeFichierPdfOuDitQuIlEstAbsent()
        Ouvreur.Installe()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim f As New Form1()
                      f.Show()
                      ' The first click, with no casoar.pdf, gives a message. The second, after a
                      ' minimal PDF header is written, opens the file instead.
                      f.ToolStripMenuItem1.PerformClick()
                      Assert.Equal({"Le fichier d'aide est absent"}, d.Messages)
                      File.WriteAllText("C:/Casoar/casoar.pdf", "%PDF-1.4")
                      f.ToolStripMenuItem1.PerformClick()
                      f.Close()
                  End Using
              End Sub)
        Assert.Equal("C:\Casoar\casoar.pdf", Ouvreur.Ouvert())
        ' The missing help file is also recorded in log.txt.
        Assert.Contains("Accueil - Bouton Aide , pas de fichier d'aide trouvé", File.ReadAllText("C:/Casoar/log.txt"))
    End Sub
End Class
