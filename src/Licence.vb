Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Data.OleDb


Public Class Licence
    Dim TX As textes = New textes
    Dim SGBD As BD = New BD
    Dim INI As FichierIni = New FichierIni
    Dim JRN As Lg = New Lg
    Dim dDosAppli As String = "C:\Casoar"
    Dim fFicLog As String = "C:\Casoar\log.txt"   'Nom du fichier log
    Dim fFicIni As String = "C:\Casoar\Sauve.ini" 'Nom du fichier Ini
    Dim fFicKey As String = "C:\Casoar\Key.txt"    'Nom fichier de clef

    ''' <summary>
    ''' Raw processor identifier read by ChargeInfo; Label2 shows this value and Button2 copies it
    ''' to the clipboard.
    ''' </summary>
    Dim sCode As String = Nothing
    ''' <summary>
    ''' The identifier with its first and last characters repeated, as built by CalculFinal; this is
    ''' the string that gets hashed.
    ''' </summary>
    Dim sCodeFinal As String = Nothing
    Dim sKey As String = Nothing

    ''' <summary>
    ''' Order matters: init must fill sCode before AfficheCodes shows it, and ChargeClef then picks
    ''' the display mode.
    ''' </summary>
    Private Sub Licence_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        init()

        AfficheCodes()

        ChargeClef()

    End Sub
    ''' <summary>
    ''' If any step throws, the later fields keep their previous values, which stay Nothing on a
    ''' fresh form.
    ''' </summary>
    Private Sub init()
        Try
            sCode = ChargeInfo()

            sCodeFinal = CalculFinal(sCode)

            sKey = Hachage(sCodeFinal)
        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence - Init, Erreur")
        End Try
    End Sub
    Private Sub AfficheCodes()
        Try
            Label2.Text = sCode

        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence - AfficheCode, Erreur")
        End Try

    End Sub
    ''' <summary>
    ''' An existing key file is shown read-only (mode 2) and is not checked against the hash here;
    ''' without a file the entry controls are shown (mode 1).
    ''' </summary>
    Private Sub ChargeClef()
        Try
            If File.Exists(fFicKey) Then
                TextBox1.Text = File.ReadAllText(fFicKey)
                Affiche(2)

            Else
                Affiche(1)
                Exit Sub
            End If

        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence - ChargeClef, Erreur")
        End Try

    End Sub
    ''' <summary>
    ''' The loop keeps only the last processor returned. If none is returned, the result is Nothing,
    ''' and a missing processorId makes ToString throw, which also gives Nothing.
    ''' </summary>
    Private Function ChargeInfo() As String

        Dim moSearcher As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim maMoReturnCol As ManagementBaseObject
        Dim objLicence As String = Nothing
        Try
            For Each maMoReturnCol In moSearcher.Get()
                objLicence = CType(maMoReturnCol("processorId").ToString, String)

            Next
            Return objLicence

        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence- ChargeInfo, Erreur")
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Example: "ABC" becomes "A" + "ABC" + "C" = "AABCC". An empty or Nothing input throws on
    ''' Chars, so the result is Nothing.
    ''' </summary>
    Private Function CalculFinal(ByVal sLigne As String) As String
        Dim sLicence As String = Nothing

        Try
            sLicence = sLigne.Chars(0) + sLigne + sLigne.Chars(sLigne.Count - 1)

            Return sLicence

        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence- CalculFinal, Erreur")
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' The bytes come from the system default code page, so the same text can give a different hash
    ''' on machines with other settings.
    ''' </summary>
    Private Function Hachage(ByVal sLigne As String) As String
        Dim bytesH() As Byte
        Dim builder As New StringBuilder()

        bytesH = Encoding.Default.GetBytes(sLigne)

        bytesH = MD5.Create().ComputeHash(bytesH)

        ' Each byte becomes two lowercase hex digits, so the 16-byte MD5 digest gives a
        ' 32-character string.
        For i As Integer = 0 To bytesH.Length - 1
            builder.Append(bytesH(i).ToString("x2"))
        Next
        Return builder.ToString()

    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            My.Computer.Clipboard.SetText(Label2.Text)

        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence- Button2_Click, Erreur")
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        TextBox1.Text = Nothing

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' VB treats Nothing as an empty string in this comparison, so a blank box also takes
            ' this branch.
            If TextBox1.Text = Nothing Then
                MessageBox.Show("Merci de rentrer un numéro de clef !", "Attention", MessageBoxButtons.OK)

                Exit Sub
            End If

            ' The hash is recomputed rather than read from sKey, so the key must match the hash of
            ' sCodeFinal, character for character.
            If TextBox1.Text = Hachage(sCodeFinal) Then
                MessageBox.Show("Clef correcte", "", MessageBoxButtons.OK)
                ' The entered text is written to the key file before the form closes, so
                ' VerifLicence can find it later.
                Ecrireclef(TextBox1.Text)
                Affiche(2)
                Me.Close()
            Else
                MessageBox.Show("La clef n'est pas valide", "", MessageBoxButtons.OK)
                Exit Sub
            End If
        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence- Button1_Click, Erreur")
        End Try
    End Sub

    Private Sub Ecrireclef(ByVal sKey As String)
        Try
            ' Rewrites the file only when its content differs, which keeps an identical key file
            ' untouched.
            If File.Exists(fFicKey) Then
                If TX.lire1(fFicKey) = TextBox1.Text Then
                    Exit Sub
                Else
                    File.WriteAllText(fFicKey, TextBox1.Text)
                End If
            Else
                File.WriteAllText(fFicKey, TextBox1.Text)
            End If

        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence- Ecrireclef, Erreur")
        End Try
    End Sub

    ''' <summary>
    ''' Public check usable without showing the form. It recomputes the codes through init and
    ''' returns False when the file is missing, the key differs or anything throws.
    ''' </summary>
    Public Function VerifLicence() As Boolean

        Try
            If Not File.Exists(fFicKey) Then
                Return False
            End If
            'Chargement des sources
            init()
            If TX.lire1(fFicKey) = Hachage(sCodeFinal) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            JRN.EcrireLog(fFicLog, ex.Message + " Licence - VerifLicence, Erreur")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Mode 1 enables key entry; any other value hides the buttons and locks the text box.
    ''' </summary>
    Private Sub Affiche(ByVal x As Integer)
        Try
            'Affichage
            If x = 1 Then
                Button1.Visible = True
                Button2.Visible = True
                Button3.Visible = True
                TextBox1.Enabled = True
            Else
                Button1.Visible = False
                Button2.Visible = False
                Button3.Visible = False
                TextBox1.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
