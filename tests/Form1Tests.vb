Imports Casoar

Public Class Form1Tests
    Inherits Banc

    <Fact>
    Public Sub LaFenetrePrincipaleSOuvreEnEssaiEtPurgeLesJournauxDeCinqJours()
        File.WriteAllText("C:/Casoar/log20260101.txt", "vieux")
        File.SetLastWriteTime("C:/Casoar/log20260101.txt", Date.Today.AddDays(-5))
        File.WriteAllText("C:/Casoar/log20260102.txt", "récent")
        File.SetLastWriteTime("C:/Casoar/log20260102.txt", Date.Today.AddDays(-4))
        Ecran(Sub()
                  Dim f As New Form1()
                  f.Show()
                  Assert.Equal("Licence d'essai", f.Label1.Text)
                  f.Close()
              End Sub)
        Assert.False(File.Exists("C:/Casoar/log20260101.txt"))
        Assert.True(File.Exists("C:/Casoar/log20260102.txt"))
    End Sub
End Class
