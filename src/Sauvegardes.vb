''' <summary>
''' Backs up the C:\Casoar application folder to a chosen directory, restores a backup over it, and
''' sets up or removes an automatic backup through batch files and SCHTASKS. On load, init clears
''' the fields, fills the time list and rereads the saved settings from Sauve.ini. The settings
''' button writes the copy batch, registers the scheduled task and then appends the current settings
''' to that ini file. Every step uses the three fixed paths below. ChargeSauve applies every key
''' line it finds in order, so the last appended section wins.
''' </summary>
Public Class Sauvegardes
    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg
    Private dDosAppli As String = "C:\Casoar"
    Private fFicLog As String = "C:\Casoar\log.txt"
    Private fFicIni As String = "C:\Casoar\Sauve.ini"

    Private Sub Sauvegardes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        init()
        ChargeSauve()
    End Sub
    Private Sub init()
        TextBox1.Text = Nothing
        ComboBox1.Text = Nothing
        ComboBox2.Text = Nothing
        ComboBox2.Items.Clear()
        ChargeHeure()
        ChargeSauve()
    End Sub
    ''' <summary>
    ''' Fills the time list with 96 quarter-hour entries from "00:00" to "23:45". Hours below 10 get
    ''' a leading zero, so i = 7 gives "07:00" to "07:45", and every entry fits the two-digit
    ''' pattern that CreerTPBat checks.
    ''' </summary>
    Private Sub ChargeHeure()
        Dim i As Integer = 0
        ComboBox2.Items.Clear()
        Try
            For i = 0 To 23
                If i < 10 Then
                    ComboBox2.Items.Add("0" & i & ":00")
                    ComboBox2.Items.Add("0" & i & ":15")
                    ComboBox2.Items.Add("0" & i & ":30")
                    ComboBox2.Items.Add("0" & i & ":45")
                Else
                    ComboBox2.Items.Add(i & ":00")
                    ComboBox2.Items.Add(i & ":15")
                    ComboBox2.Items.Add(i & ":30")
                    ComboBox2.Items.Add(i & ":45")
                End If

            Next i

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Accepts a restore source only if the last segment after splitting on backslash or slash is
    ''' exactly "Casoar". It must also contain Casoar.accdb, Casoar.ini and an Images subfolder.
    ''' Only the first failed check is reported. "D:\Backup\Casoar" passes the name test, while
    ''' "D:\Backup\Casoar\" ends in an empty segment and fails.
    ''' </summary>
    Private Function VerifDossier(adresse As String) As Boolean
        Dim replist() As String = Nothing
        Try
            replist = adresse.Split("\"c, "/"c) 'récupération du répertoir de la variable adresse
            If replist(replist.Count - 1) <> "Casoar" Then 'lecture du nom du dernier élément de la liste (nom du dossier)
                MessageBox.Show("Le repertoire ne se nomme pas Casoar, ce n'est probablement pas un dossier de sauvegarde original", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If System.IO.File.Exists(adresse & "\Casoar.accdb") = False Then 'test de la présence de la bdd
                MessageBox.Show("Le répertoire ne contient pas de base de donnée Casoar", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If System.IO.File.Exists(adresse & "\Casoar.ini") = False Then 'présence du fichier parametre initialisation
                MessageBox.Show("Le répertoire ne contient pas le fichier de paramétrage", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If System.IO.Directory.Exists(adresse & "\Images") = False Then 'présence du répertoire d'image
                MessageBox.Show("Le répertoire de sauvegarde ne contient pas de répertoire d'image", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Requires the folder, period and time to be filled before any batch is written, and reports
    ''' only the first empty field.
    ''' </summary>
    Private Function Verif() As Boolean
        Try
            If TextBox1.Text = Nothing Then
                MessageBox.Show("J'aimerai connaitre le répertoir de sauvegarde svp !", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If ComboBox1.Text = Nothing Then
                MessageBox.Show("J'ai besoin de connaitre la périodicité pour les sauvegardes automatiques", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            If ComboBox2.Text = Nothing Then
                MessageBox.Show("Pourriez-vous m'indiquer à quelle heure je dois prévoir les sauvegardes automatiques ?", "Attention", MessageBoxButtons.OK)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Sauvegarde()
        Try
            If TextBox1.Text = Nothing Then
                MessageBox.Show("Ok, mais il faut d'abord me donner le répertoire de sauvegarde !", "Attention", MessageBoxButtons.OK)
                Exit Sub
            End If

            ' Copies the whole application folder into a Casoar subfolder of the chosen directory,
            ' overwriting existing files. A restore must then point at that subfolder, since
            ' VerifDossier demands the name Casoar.
            My.Computer.FileSystem.CopyDirectory(dDosAppli.Replace("\", "/"), (TextBox1.Text & "\Casoar").Replace("\", "/"), True)
            MessageBox.Show("Copie terminée !", "Attention", MessageBoxButtons.OK)
            ' init rereads the ini, so the text box goes back to the saved directory rather than
            ' the one just used.
            init()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sauvegardes", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, "Sauvegardes - Sauvegarde " & ex.Message)
        End Try
    End Sub
    Private Function CopieBat() As Boolean
        Dim ligne As String = Nothing
        Try
            If Verif() = True Then
                ' Builds one xcopy line with both paths quoted. Percent signs in the target are
                ' doubled because cmd treats a single % in a batch file as a variable marker. /E
                ' copies all subfolders, /I treats the target as a folder, /D copies only newer
                ' files, /K keeps attributes and /Y suppresses prompts.
                ligne = "xcopy " & Chr(34) & dDosAppli & "\*" & Chr(34) & "  " & Chr(34) & TextBox1.Text.Replace("%", "%%") & "\Casoar" & Chr(34) & " /E/I/D/K/Y"
                ' The batch is written inside C:\Casoar, the exact path the scheduled task in
                ' CreerTPBat runs.
                TX.creer(dDosAppli & "\Casoar.bat")
                TX.ecrire(dDosAppli & "\Casoar.bat", ligne)
                MessageBox.Show("Fichier bat créer")
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function CreerTPBat() As Boolean
        Dim ligne As String = Nothing
        Dim periode As String = Nothing
        Try
            ' Only these three labels map to a SCHTASKS schedule keyword.
            If ComboBox1.Text = "Une fois par jour" Then
                periode = "DAILY"
            End If
            If ComboBox1.Text = "Une fois par semaine" Then
                periode = "WEEKLY"
            End If
            If ComboBox1.Text = "Une fois par mois" Then
                periode = "MONTHLY"
            End If
            ' The start time must be two digits, a colon and two digits. "07:15" passes, while
            ' "7:15" returns False before any file is written.
            If Not System.Text.RegularExpressions.Regex.IsMatch(ComboBox2.Text, "^\d{2}:\d{2}$") Then
                Return False
            End If

            ' The task name "Casaor" must match the one in SupTABat for removal to work. /F
            ' replaces an existing task of that name.
            ligne = "SCHTASKS /Create /SC " & periode & " /ST " & ComboBox2.Text & " /TN Casaor /TR C:\Casoar\Casoar.bat /F"
            TX.creer(dDosAppli & "\TPCasoar.bat")
            TX.ecrire(dDosAppli & "\TPCasoar.bat", ligne)
            ' Starts the batch without waiting for it, so True means only that it was launched,
            ' not that the task was created.
            System.Diagnostics.Process.Start(dDosAppli & "\TPCasoar.bat")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function SupTABat() As Boolean
        Dim ligne As String = Nothing
        Try
            ' Uses the same task name as CreerTPBat.
            ligne = "SCHTASKS /Delete /TN Casaor /F"
            TX.creer(dDosAppli & "\TP_SupCasoar.bat")
            TX.ecrire(dDosAppli & "\TP_SupCasoar.bat", ligne)
            System.Diagnostics.Process.Start(dDosAppli & "\TP_SupCasoar.bat")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Appends a full [Sauve] section on every save, so the file grows. ChargeSauve reads it top to
    ''' bottom, which leaves the newest values on screen.
    ''' </summary>
    Private Sub EnregParam()
        Dim NumFichier As Integer
        Try
            LG.EcrireLog(fFicLog, "EcrireIni")
            TX.creer(fFicIni) 'on s'assure qu'il existe
            NumFichier = FreeFile() 'definition du numero de fichier
            If System.IO.File.Exists(fFicIni) = False Then
                TX.creer(fFicIni)
            End If
            ' Append mode keeps earlier sections.
            FileOpen(NumFichier, fFicIni, OpenMode.Append) 'ouverture du fichier
            PrintLine(NumFichier, "[Sauve]")
            PrintLine(NumFichier, "Repertoire=" & TextBox1.Text)
            If CheckBox1.Checked = True Then
                PrintLine(NumFichier, "Active=TRUE")
            Else : PrintLine(NumFichier, "Active=FALSE")
            End If
            PrintLine(NumFichier, "Periode=" & ComboBox1.Text)
            PrintLine(NumFichier, "Heure=" & ComboBox2.Text)
            FileClose(NumFichier) 'fermeture du fichier
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EcrireIni Sauve", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, "Sauvegardes - EcrireIni Sauve - " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Skips blank lines and section headers, splits each remaining line on "=" and matches the
    ''' key. For example, "Repertoire=D:\Sauve" sets the folder box to "D:\Sauve". A value
    ''' containing "=" keeps only the part before the second "=". A line with no "=" makes
    ''' valeurs(1) throw, which ends reading through the Catch.
    ''' </summary>
    Private Sub ChargeSauve()
        Dim NumFichier As Integer = FreeFile()
        Dim lecture As String = Nothing
        Dim separ As Char = "="
        Dim valeurs() As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Sauvegardes - ChargeIni Sauve")
            If System.IO.File.Exists(fFicIni) = True Then
                If TX.estvide(fFicIni) = False Then

                    FileOpen(NumFichier, fFicIni, OpenMode.Input)
                    While Not EOF(NumFichier)
                        lecture = LineInput(NumFichier)
                        If lecture <> "" Then
                            If lecture(0) <> "[" Then
                                valeurs = lecture.Split(separ)
                                If valeurs(0) = "Repertoire" Then
                                    TextBox1.Text = valeurs(1)
                                End If
                                If valeurs(0) = "Active" Then
                                    ' CBool accepts "TRUE" or "FALSE" as written by EnregParam.
                                    ' Any other text throws and stops the load.
                                    If CBool(valeurs(1)) = False Then
                                        CheckBox1.Checked = False
                                    Else : CheckBox1.Checked = True
                                    End If
                                End If
                                If valeurs(0) = "Periode" Then
                                    ComboBox1.Text = valeurs(1)
                                End If
                                If valeurs(0) = "Heure" Then
                                    ComboBox2.Text = valeurs(1)
                                End If

                            End If
                        End If
                    End While
                    FileClose(NumFichier)
                End If
            End If
        Catch ex As Exception
            ' Closes the file number on error so it is not left open.
            FileClose(NumFichier)
            LG.EcrireLog(fFicLog, "Sauvegardes - ChargeIni Sauve- " & ex.Message)
        End Try
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Sauvegarde()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            LG.EcrireLog(fFicLog, "Sauvegardes - Parcourir Sauvegarde")
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBox1.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Sauvegardes - Parcourir Sauvegarde " & ex.Message)
        End Try
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Try
            If VerifDossier(TextBox1.Text) = True Then
                ' Renames the current application folder to C:\Casoar_ followed by the day, month
                ' and four-digit year. A second restore on the same day finds that name taken, and
                ' the error is shown by the Catch.
                My.Computer.FileSystem.MoveDirectory(dDosAppli.Replace("\", "/"), (dDosAppli & "_" & DateTime.Today.ToString("ddMMyyyy")).Replace("\", "/"))
                ' Moves the backup into place rather than copying it, so it no longer exists at
                ' its former location.
                My.Computer.FileSystem.MoveDirectory(TextBox1.Text.Replace("\", "/"), dDosAppli.Replace("\", "/"), True)
                MessageBox.Show("La sauvegarde est restaurée", "Félicitation", MessageBoxButtons.OK)
                init()
            End If
        Catch ex As Exception
            MessageBox.Show("Restaurer :" & ex.Message, "Attention", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Try
            ' When checked, the task is created only if the copy batch was written. When
            ' unchecked, the batch and the task are removed.
            If CheckBox1.Checked = True Then
                If CopieBat() = True Then
                    If CreerTPBat() = True Then
                        MessageBox.Show("Sauvegarde automatique enregistrée", "Attention", MessageBoxButtons.OK)
                    End If
                End If
            Else
                If CheckBox1.Checked = False Then
                    Try
                        ' A missing batch file is ignored so that the task removal still runs.
                        IO.File.Delete(dDosAppli & "\Casoar.bat")
                    Catch ex As Exception

                    End Try
                    SupTABat()
                    MessageBox.Show("Sauvegarde automatique supprimée", "Attention", MessageBoxButtons.OK)
                End If
            End If
            ' Settings are saved in both branches, even when CopieBat or CreerTPBat returned
            ' False.
            EnregParam()
        Catch ex As Exception

        End Try
    End Sub

End Class
