Imports Casoar

Public Class LicenceTests
    Inherits Banc

    <Fact>
    Public Sub LeCodeDeLaMachineSAfficheEtUneClefVideOuFausseEstRefusee()
        Ecran(Sub()
                  Using d As New Dialogues()
                      Dim l As New Licence()
                      l.Show()
                      Dim code As String = l.Label2.Text
                      ' The machine code is 16 uppercase hexadecimal characters and is the same on
                      ' a second window, so it depends on the machine and not on the form
                      ' instance.
                      Assert.Matches("^[0-9A-F]{16}$", code)
                      Dim encore As New Licence()
                      encore.Show()
                      Assert.Equal(code, encore.Label2.Text)
                      encore.Close()
                      ' An empty key, and then the machine code itself used as a key, are both
                      ' refused with distinct messages, and no Key.txt is written.
                      Appelle(l, "Button1_Click")
                      l.TextBox1.Text = code
                      Appelle(l, "Button1_Click")
                      Assert.Equal({"Merci de rentrer un numéro de clef !", "La clef n'est pas valide"}, d.Messages)
                      Assert.False(l.VerifLicence())
                      l.Close()
                  End Using
              End Sub)
        Assert.False(File.Exists("C:/Casoar/Key.txt"))
    End Sub
End Class
