Imports System.IO 'pour tester l'existence des fichiers

Public Class Config 'configuration base de donnee

    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    Dim fFicLog As String = "C:\Casoar\log.txt"
    Dim iExiste As Integer = 0
    ''' <summary>
    ''' These hold the values as read from the INI file, and TrouveTrace compares the fields against
    ''' them. They stay Nothing when the file is missing or empty.
    ''' </summary>
    Dim FicBD As String = Nothing
    Dim ProviderBD As String = Nothing
    Dim PassWordBD As String = Nothing
    Dim TimerBD As String = Nothing
    Dim RepBD As String = Nothing
    Dim RepImage As String = Nothing

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LG.EcrireLog(fFicLog, "Config - chargement de la page de configuration") 'chargement de la page de config
        ChargeIni() 'charge le fichier ini s'il existe pour afficher les plages des bases et des repertoires.
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close() 'on ferme la page
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If verif() Then 'on verifie que tous les champs sont renseignés

            Try
                ' Runs before EcrireIni so the fields are compared with the values loaded on open.
                ' Both calls catch their own exceptions, so the window closes after them either
                ' way.
                TrouveTrace() 'ecrit dans le fichier log que l'on a change
                EcrireIni() 'reecrit le fichier Ini
                Me.Close() 'on ferme la page
            Catch ex As Exception
                LG.EcrireLog(fFicLog, "Config - bouton enregistrer " & ex.Message) 'ecrit le log de l'erreur rencontrée
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK)
            End Try

        End If


    End Sub

    Private Sub initCombo() 'permet d'initialiser tous les combos de la zone à blanc (utilisé lors du chargement og certaines zones)
        Try
            LG.EcrireLog(fFicLog, "Config - initcombo") 'ecrit le log
            ComboBox80.Items.Clear()

        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Config - InitCombo - " & ex.Message) 'ecrit le log de l'erreur rencontrée

        End Try
    End Sub

    Private Sub ChargeIni() 'charge le fichier inir si il existe pour afficher les plages et les répertoires

        ' Taken before the Try block so the catch can close the same file number.
        Dim fNum As Integer = FreeFile()
        Dim fContenu As String = Nothing
        Dim fSeparator As Char = "="
        Dim fName() As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Config - ChargeIni Config") 'ereit le log
            If File.Exists(fFicIni) Then

                If TX.estvide(fFicIni) = False Then 'si le fichier n'est pas vide


                    FileOpen(fNum, fFicIni, OpenMode.Input) 'ouvre le fichier et le lit
                    ' Each key is assigned wherever it appears, so if a key occurs more than once
                    ' the last line read wins.
                    While Not EOF(fNum)
                        fContenu = LineInput(fNum)

                        If fContenu <> "" Then

                            ' Test the first character only after the empty check, because
                            ' indexing an empty line would throw.
                            If fContenu(0) <> "[" Then 'si ce n'est pas une ligne de titre

                                ' Only the text between the first and second "=" is kept as the
                                ' value, so a value that itself holds "=" comes back cut short.
                                fName = fContenu.Split(fSeparator) 'découpe la ligne en 2 parties 


                                If fName(0) = "Timer" Then 'test si c'est un Timer
                                    ' The text is converted to Decimal on assignment. Text that is
                                    ' not a number, or a number outside the control's range (0 to
                                    ' 100 unless set otherwise), throws. The catch then stops the
                                    ' loop, so the keys on later lines are not loaded.
                                    NumericUpDown1.Value = fName(1)
                                    ' Kept as text so TrouveTrace can compare it with
                                    ' Value.ToString. For example, "05" in the file shows as 5 and
                                    ' is then logged as changed even if untouched.
                                    TimerBD = fName(1).ToString()
                                End If

                                If fName(0) = "FichierBase" Then 'test si c'est un fichier de base
                                    TextBox8.Text = fName(1)
                                    FicBD = fName(1)
                                End If

                                If fName(0) = "Provider" Then 'test si c'est un provider
                                    ComboBox80.Text = fName(1)
                                    ProviderBD = fName(1)
                                End If

                                If fName(0) = "MotDePasse" Then 'test si c'est un MotDePasse
                                    TextBox7.Text = fName(1)
                                    PassWordBD = fName(1)
                                End If

                                If fName(0) = "Repertoire" Then 'test si c'est un repertoire
                                    TextBox1.Text = fName(1)
                                    RepBD = fName(1)
                                End If

                                If fName(0) = "RepertoireImage" Then 'test si c'es un repertoire
                                    TextBox2.Text = fName(1)
                                    RepImage = fName(1)
                                End If

                            End If

                        End If

                    End While

                    FileClose(fNum) 'ferme le fichier
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK) 'affiche l'erreur dans une boite de message
            FileClose(fNum)
            LG.EcrireLog(fFicLog, "Config - ChargeIni Config- " & ex.Message) 'ecrit le log de l'erreur rencontrée
        End Try
    End Sub

    Private Function verif() As Boolean 'verifie les zones nécessaires avant l'enregistrement

        ' Only an empty string is rejected here. Blank spaces pass, and the password, timer and
        ' folders are not required.
        If TextBox8.Text = Nothing Then 'zone de choix du fichier
            MessageBox.Show("merci de choisir un fichier de base", "Attention", MessageBoxButtons.OK)
            Return False
        End If

        If ComboBox80.Text = Nothing Then 'zone de choix du provider
            MessageBox.Show("merci de choisir un provider de base de donnée", "Attention", MessageBoxButtons.OK)
            Return False
        End If

        Return True
    End Function

    Private Sub EcrireIni() 'ecrit le fichier Ini

        Dim fNum As Integer

        Try
            LG.EcrireLog(fFicLog, "Config - EcrireIni") 'ecrit le log
            TX.creer(fFicIni) 'test si le fichier Ini existe
            fNum = FreeFile()
            If File.Exists(fFicIni) = False Then TX.creer(fFicIni)
            ' TX.creer has just emptied the file, so each save replaces both sections.
            FileOpen(fNum, fFicIni, OpenMode.Append) 'ouvre le fichier en ajout
            PrintLine(fNum, "[BASE]")
            PrintLine(fNum, "FichierBase=" & TextBox8.Text)
            PrintLine(fNum, "Provider=" & ComboBox80.Text)
            PrintLine(fNum, "MotDePasse=" & TextBox7.Text)
            ' Written as a plain number, which ChargeIni reads back into the same control.
            PrintLine(fNum, "Timer=" & NumericUpDown1.Value)

            PrintLine(fNum, "[COM]")
            PrintLine(fNum, "Repertoire=" & TextBox1.Text)
            PrintLine(fNum, "RepertoireImage=" & TextBox2.Text)
            FileClose(fNum) 'ferme le fichier

        Catch ex As Exception
            MessageBox.Show(ex.Message, "EcrireIni", MessageBoxButtons.OK) 'affiche l'erreur dans une boite de message
            LG.EcrireLog(fFicLog, "Config - EcrireIni - " & ex.Message) 'ecrit le log de l'erreur rencontrée
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            LG.EcrireLog(fFicLog, "Parcourir BD") 'ecrit le log

            ' Accepts both .mdb and .accdb files. Jet 4.0 opens only .mdb, while ACE 12.0 opens
            ' both, so the provider must match the chosen file.
            OpenFileDialog1.Filter = "Base de donnée Access|*.mdb;*.accdb"
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBox8.Text = OpenFileDialog1.FileName
            End If


        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Config - Parcourir BD- " & ex.Message) 'ecrit le log de l'erreur
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            LG.EcrireLog(fFicLog, "Parcourir Repertoire") 'ecrit le log

            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then 'ouvre la fenetre de parcours de dossier 
                TextBox1.Text = FolderBrowserDialog1.SelectedPath
            End If


        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Config - Parcourir Repertoire " & ex.Message) 'ecrit le log de l'erreur
        End Try

    End Sub

    Private Sub TrouveTrace() 'ecrit dans le log les valeurs qui ont été changées
        Try
            LG.EcrireLog(fFicLog, "Config - Trouve Trace") 'ecrit le log
            ' In VB an empty string equals Nothing, so an empty field is not logged when no value
            ' was loaded.
            If NumericUpDown1.Value.ToString <> TimerBD Then
                LG.EcrireLog(fFicLog, "Config - Timer " & NumericUpDown1.Value.ToString)
            End If
            If TextBox8.Text <> FicBD Then
                LG.EcrireLog(fFicLog, "Config - Fichier de base de données " & TextBox8.Text)
            End If
            If ComboBox80.Text <> ProviderBD Then
                LG.EcrireLog(fFicLog, "Config - Provider " & ComboBox80.Text)
            End If
            ' Only the fact of the change is logged, never the password itself.
            If TextBox7.Text <> PassWordBD Then
                LG.EcrireLog(fFicLog, "Config - Mot de passe modifié")
            End If
            If TextBox1.Text <> RepBD Then
                LG.EcrireLog(fFicLog, "Config - Repertoire Repertoire " & TextBox1.Text)
            End If
            If TextBox2.Text <> RepImage Then
                LG.EcrireLog(fFicLog, "Config - Repertoire Image " & TextBox2.Text)
            End If

        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Config - TrouveTrace - " & ex.Message) 'ecrit le log
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            LG.EcrireLog(fFicLog, "Config - Parcourir Image")
            If FolderBrowserDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then 'ouvre la fenetre de parcours de dossier 
                TextBox2.Text = FolderBrowserDialog2.SelectedPath
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Config - Parcourir Image " & ex.Message) 'ecrit le log de l'erreur
        End Try

    End Sub
End Class
