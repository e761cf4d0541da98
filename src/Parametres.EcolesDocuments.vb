' Edits two record types on a settings form: schools in the Ecole table and document headers in
' the Document table, each with save, delete and clear buttons. Each database action opens a
' connection through SGBD.OuvreBase and SGBD.Connection, builds SQL text from the form fields with
' single quotes doubled, runs it on one OleDbCommand and calls SGBD.Deconnexion, also from the
' Catch block. Saving or deleting a school reloads the school list through ChargeEcole, and saving
' or deleting a document reloads ComboBox5 through ChargeDocument. Picking an entry in ComboBox5
' fills the detail fields through ChargeParamDocument. TextBox14 holds the document picture path,
' and any change to it disposes the picture shown in PictureBox3.
Partial Public Class Parametres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the picture whose path is in TextBox14; an image loaded with Image.FromFile keeps its
    ''' file open until it is disposed.
    ''' </summary>
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Holds the D_Image path; every change to its text runs TextBox14_TextChanged, which disposes
    ''' the current preview.
    ''' </summary>
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextBox13 down to TextBox10 carry SousTitre3, SousTitre2, SousTitre1 and Titre of the
    ''' selected Document row.
    ''' </summary>
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Used only by Button14, filtered to jpg, tiff and bmp files.
    ''' </summary>
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Inserts a new Ecole row when Label31 is empty, otherwise updates the row whose ID_Ecole is
    ''' the number in Label31.
    ''' </summary>
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click

        'Crée un objet connection objConnect   
        Dim objConnect As OleDb.OleDbConnection = Nothing
        Dim objCommand As New OleDb.OleDbCommand
        Dim szQuery, szQuery2, Szquery3, label, Ecole_nom As String
        Dim szPrenom As String = Nothing
        Dim szNom, motclef As String
        Dim szNom1 As String = Nothing
        Dim compte As Integer = 0

        Dim Client As String = Nothing
        Dim nom As String = Nothing
        Dim prenom As String = Nothing
        Dim adresse As String = Nothing
        Dim ville As String = Nothing
        Dim mail As String = Nothing
        Dim telephone1 As String = Nothing
        Dim telephone2 As String = Nothing
        Dim telephone3 As String = Nothing
        Dim adresse2 As String = Nothing
        Dim ville2 As String = Nothing
        Dim cp As String = Nothing
        Dim idclient As Long = 0
        Dim reponse As Integer = 0
        Dim date_annee As String
        Dim date_jour As String
        Dim exist As Integer
        label = Nothing
        Ecole_nom = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - Ajouter Ecole")
            ' The school name is required; when it is empty, no connection is opened and nothing
            ' is written.
            If ComboBox3.Text = Nothing Then
                MessageBox.Show("Il faut tout de même choisir une école", "Attention", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Doubling quotes keeps a name such as L'Ecole inside one SQL literal as L''Ecole.
            nom = Replace(ComboBox3.Text, "'", "''")
            adresse = Replace(TextBox5.Text, "'", "''")
            adresse2 = Replace(TextBox6.Text, "'", "''")
            ville = Replace(TextBox7.Text, "'", "''")
            ville2 = Replace(TextBox9.Text, "'", "''")
            cp = Replace(TextBox8.Text, "'", "''")
            'Ouvre un connection avec la fonction OuvreBase que j'ai crée dans la classe BD
            objConnect = SGBD.OuvreBase(source, provider, MotDePasse)

            'Lance la connection objConnect que j'ai crée 
            SGBD.Connection(objConnect)
            ' Label31 holds the ID of the school loaded in the fields; text that is not a number
            ' makes the Long conversion throw, so the handler goes to Catch before any SQL runs.
            If Label31.Text <> Nothing Then
                idclient = Label31.Text
                exist = 1
            End If

            ' exist is otherwise never set, so it keeps the Integer default 0 unless Label31 had
            ' text.
            If exist = 0 Then
                ' TextBox7 (ville) goes to E_Adresse3 and TextBox9 (ville2) to E_Ville; the UPDATE
                ' below uses the same mapping, so both branches fill the same columns.
                szQuery = "INSERT INTO Ecole (E_Nom, E_Adresse1, E_Adresse2, E_Adresse3, E_CP, E_Ville) VALUES('" & nom & "','" & adresse & "','" & adresse2 & "','" & ville & "','" & cp & "','" & ville2 & "');"
            Else
                reponse = 0
                ' The ID is added without quotes as a number, for example Label31 "12" gives
                ' "Where ID_Ecole=12;".
                szQuery = "UPDATE Ecole set E_Nom='" & nom & "', E_Adresse1='" & adresse & "',E_Adresse2='" & adresse2 & "', E_Adresse3='" & ville & "', E_CP='" & cp & "', E_Ville='" & ville2 & "' Where ID_Ecole=" & idclient & ";"

            End If

            With objCommand
                .Connection = objConnect
                .CommandType = CommandType.Text
                .CommandText = szQuery
                ' A failure here skips the success message and the reload; Catch shows the error,
                ' logs it and disconnects.
                .ExecuteNonQuery()
            End With

            reponse = 1
            'deconnexion
            SGBD.Deconnexion(objConnect)
            szQuery = Nothing

            ' The same message appears after an insert and after an update.
            MessageBox.Show("Ecole AJoutée", "Attention", MessageBoxButtons.OK)
            ' ChargeEcole reloads the school list so that it reflects the row just written.
            ChargeEcole()
        Catch Excep As Exception 'Catches a exception 
            MessageBox.Show(Excep.Message, "Ajouter Ecole", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - Ajouter Ecole")
            ' objConnect starts as Nothing, so it is still Nothing here when the error happened
            ' before OuvreBase.
            SGBD.Deconnexion(objConnect)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for OK or Cancel, then deletes the Ecole row whose ID is in Label31; Cancel only writes
    ''' a log line.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click


        Dim objConnect As OleDb.OleDbConnection = Nothing
        Dim objCommand As New OleDb.OleDbCommand
        Dim szQueryDelete, szQueryDeleteTempo, szQuery5 As String
        Dim szNom, nom, prenom, adresse, ville, mail, telephone1, telephone2, telephone3, label As String
        Dim compte As Integer = 0
        Dim Ecole_nom As String = Nothing
        Dim annee_date As String = Nothing
        Dim jour_date As String = Nothing
        label = Nothing
        Try

            ' The check is on the displayed name, but the row to delete is chosen by the ID in
            ' Label31.
            If ComboBox3.Text = Nothing Then
                MessageBox.Show("Que voulez-vous que je supprime au juste ??", "Attention", MessageBoxButtons.OK)
                Exit Sub
            End If

            Dim resultat As DialogResult

            resultat = MessageBox.Show("Attention, êtes-vous certain de vouloir supprimer cette école ?", "Attention", MessageBoxButtons.OKCancel)

            If resultat = Windows.Forms.DialogResult.OK Then

                ' Label31 must hold the school ID. When it is empty or not a number, Integer.Parse
                ' throws, nothing is deleted, and the error is shown.
                szQueryDelete = "DELETE FROM Ecole Where ID_Ecole like'" & Integer.Parse(Label31.Text) & "';"

                'Ouvre un connection avec la tonction OuvreBase que j'ai crée dans la classe BD
                objConnect = SGBD.OuvreBase(source, provider, MotDePasse)

                'Lance la connection objConnect que j'ai crée 
                SGBD.Connection(objConnect)


                With objCommand
                    .Connection = objConnect
                    .CommandType = CommandType.Text
                    .CommandText = szQueryDelete
                    .ExecuteNonQuery()
                End With

                'deconnexion
                SGBD.Deconnexion(objConnect)

                szQueryDelete = Nothing
                ' Only the list is reloaded; the school fields and Label31 keep their values.
                ChargeEcole()

            Else
                ' On Cancel, no connection is opened.
                LG.EcrireLog(fFicLog, "Parametres - Abandon de Supprimer")

            End If

        Catch Excep As Exception 'Catches a exception 
            MessageBox.Show(Excep.Message, "Supprimer Ecole", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - Bouton supprimer une école")
            SGBD.Deconnexion(objConnect)
        End Try

    End Sub
    ''' <summary>
    ''' Clears every school field and hides Label32, which resets the school panel for a new entry.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        Try
            ComboBox3.Text = Nothing
            TextBox5.Text = Nothing
            TextBox6.Text = Nothing
            TextBox7.Text = Nothing
            TextBox8.Text = Nothing
            TextBox9.Text = Nothing
            ' An empty Label31 is what makes the next Button13 click run an INSERT instead of an
            ' UPDATE.
            Label31.Text = Nothing
            Label32.Visible = False


        Catch Excep As Exception 'Catches a exception 
        End Try

    End Sub
    ''' <summary>
    ''' Lets the user pick a picture file, stores its path in TextBox14 and previews it.
    ''' </summary>
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        Try

            LG.EcrireLog(fFicLog, "Parametres - Parcourir Image")

            OpenFileDialog2.Filter = "Image|*.jpg; *.tiff; *.bmp"

            If OpenFileDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Setting the path first runs TextBox14_TextChanged, which disposes the old
                ' preview; loading the new image afterwards keeps it from being disposed by that
                ' handler.
                TextBox14.Text = OpenFileDialog2.FileName
                ' The chosen file stays open while this image is shown, which is why Button17
                ' releases the preview before deleting a file.
                PictureBox3.Image = System.Drawing.Image.FromFile(TextBox14.Text)

            End If

        Catch Excep As Exception 'Catches a exception 
            ' Errors such as an unreadable image are only logged; no message is shown.
            LG.EcrireLog(fFicLog, "Parametres - Parcourir Image- " + Excep.Message)
        End Try
    End Sub
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        Me.Close()  'ferme form
    End Sub
    ''' <summary>
    ''' Clears the document panel; emptying TextBox14 disposes the preview through
    ''' TextBox14_TextChanged before PictureBox3 is set to Nothing.
    ''' </summary>
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        Try
            TextBox10.Text = Nothing
            TextBox11.Text = Nothing
            TextBox12.Text = Nothing
            TextBox13.Text = Nothing
            TextBox14.Text = Nothing
            PictureBox3.Image = Nothing
            ComboBox5.Text = Nothing


        Catch Excep As Exception 'Catches a exception 
        End Try

    End Sub
    ''' <summary>
    ''' Empties the document fields, then fills ComboBox5 with the distinct non-null D_Nom values of
    ''' the Document table.
    ''' </summary>
    Private Sub ChargeDocument()
        'Crée un objet connection objConnect   
        Dim objConnect As OleDb.OleDbConnection
        Dim objCommand As New OleDb.OleDbCommand
        Dim objDataReader As OleDb.OleDbDataReader
        Dim szQuery5, label As String
        Dim nom As String = Nothing

        label = Nothing

        Try
            ComboBox5.Text = Nothing
            ' Clearing the items first keeps repeated calls after each save or delete from adding
            ' entries again.
            ComboBox5.Items.Clear()
            TextBox10.Text = Nothing
            TextBox11.Text = Nothing
            TextBox12.Text = Nothing
            TextBox13.Text = Nothing
            TextBox14.Text = Nothing
            PictureBox3.Image = Nothing

            LG.EcrireLog(fFicLog, "Parametres - ChargeDocument")
            'Ouvre un connection avec la tonction OuvreBase que j'ai crée dans la classe BD
            objConnect = SGBD.OuvreBase(source, provider, MotDePasse)

            'Lance la connection objConnect que j'ai crée 
            SGBD.Connection(objConnect)
            szQuery5 = "SELECT * FROM Document;"
            With objCommand
                .Connection = objConnect
                .CommandType = CommandType.Text
                .CommandText = szQuery5
                objDataReader = .ExecuteReader()
            End With
            ' Display the result
            If objDataReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Parametres - ChargeDocument, pas de données")
            End If
            While objDataReader.Read()
                If IsDBNull(objDataReader.Item("D_Nom")) = False Then
                    ' Rows that share a D_Nom add only one entry, because a name already in the
                    ' list is skipped.
                    If ComboBox5.Items.Contains(objDataReader.Item("D_Nom")) = False Then
                        ComboBox5.Items.Add(objDataReader.Item("D_Nom"))
                    End If
                End If


            End While

            objDataReader.Close()

            'deconnexion
            SGBD.Deconnexion(objConnect)

            szQuery5 = Nothing

        Catch Excep As Exception 'Catches a exception 
            ' Errors are only logged, and the list keeps whatever entries were added before the
            ' failure.
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - ChargeDocument, pas de données")
        End Try

    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Empty text ends the handler, so no query runs with a blank name.
        If ComboBox5.Text = Nothing Then Exit Sub
        ChargeParamDocument()

    End Sub
    ''' <summary>
    ''' Loads Titre, the three subtitles and D_Image of the selected D_Nom into the fields, then
    ''' previews the picture.
    ''' </summary>
    Private Sub ChargeParamDocument()
        'Crée un objet connection objConnect   
        Dim objConnect As OleDb.OleDbConnection
        Dim objCommand As New OleDb.OleDbCommand
        Dim objDataReader As OleDb.OleDbDataReader
        Dim szQuery5, nom, label As String

        Dim Document_image As String = Nothing
        Dim Document_nom As String = Nothing
        label = Nothing

        Try
            TextBox10.Text = Nothing
            TextBox11.Text = Nothing
            TextBox12.Text = Nothing
            TextBox13.Text = Nothing
            TextBox14.Text = Nothing
            PictureBox3.Image = Nothing


            LG.EcrireLog(fFicLog, "Parametres - ChargeParamDocument")

            'Ouvre un connection avec la tonction OuvreBase que j'ai crée dans la classe BD
            objConnect = SGBD.OuvreBase(source, provider, MotDePasse)

            'Lance la connection objConnect que j'ai crée 
            SGBD.Connection(objConnect)
            ' The selected name is compared with its quotes doubled, as it was when the row was
            ' saved.
            szQuery5 = "SELECT * FROM Document WHERE D_Nom = '" & Replace(ComboBox5.Text, "'", "''") & "';"
            With objCommand
                .Connection = objConnect
                .CommandType = CommandType.Text
                .CommandText = szQuery5
                objDataReader = .ExecuteReader()
            End With
            ' Display the result
            If objDataReader.HasRows = False Then

                LG.EcrireLog(fFicLog, "Parametres - ChargeParamDocument, pas de données")
            End If

            ' Every matching row is read, and each non-null value overwrites the field; with two
            ' rows named alike, row 2's Titre wins, but a null Titre in row 2 leaves row 1's
            ' value.
            While objDataReader.Read()

                If IsDBNull(objDataReader.Item("Titre")) = False Then
                    TextBox10.Text = objDataReader.Item("Titre")

                End If
                If IsDBNull(objDataReader.Item("SousTitre1")) = False Then
                    TextBox11.Text = objDataReader.Item("SousTitre1")

                End If
                If IsDBNull(objDataReader.Item("SousTitre2")) = False Then
                    TextBox12.Text = objDataReader.Item("SousTitre2")

                End If
                If IsDBNull(objDataReader.Item("SousTitre3")) = False Then
                    TextBox13.Text = objDataReader.Item("SousTitre3")

                End If
                If IsDBNull(objDataReader.Item("D_Image")) = False Then
                    ' Setting the path runs TextBox14_TextChanged; the preview is already Nothing
                    ' at this point.
                    TextBox14.Text = objDataReader.Item("D_Image")
                End If


            End While

            objDataReader.Close()

            'deconnexion
            SGBD.Deconnexion(objConnect)

            szQuery5 = Nothing

            ' The picture is loaded only after the connection is closed; a missing or unreadable
            ' file is ignored by the inner Try and leaves the preview empty.
            If TextBox14.Text <> Nothing Then
                Try
                    PictureBox3.Image = System.Drawing.Image.FromFile(TextBox14.Text)

                Catch Excep As Exception 'Catches a exception 

                End Try

            End If

        Catch Excep As Exception 'Catches a exception 
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - ChargeParamDocument, erreur")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen picture into RepImage under the document name, then inserts or updates the
    ''' Document row, depending on whether a row with that D_Nom exists.
    ''' </summary>
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click

        'Crée un objet connection objConnect   
        Dim objConnect As OleDb.OleDbConnection = Nothing
        Dim objCommand As New OleDb.OleDbCommand
        Dim objDataReader As OleDb.OleDbDataReader
        Dim szQuery, szQuery2, Szquery3, label, Ecole_nom As String
        Dim szPrenom As String = Nothing
        Dim szNom, motclef As String
        Dim szNom1 As String = Nothing
        Dim compte As Integer = 0

        Dim document As String = Nothing
        Dim nom As String = Nothing
        Dim titre As String = Nothing
        Dim SousTitre1 As String = Nothing
        Dim SousTitre2 As String = Nothing
        Dim SousTitre3 As String = Nothing
        Dim image As String = Nothing
        Dim iddoc As Long = 0
        Dim reponse As Integer = 0
        Dim extension As String = Nothing

        Dim date_jour As String
        Dim exist As Integer
        label = Nothing
        Ecole_nom = Nothing

        Try
            LG.EcrireLog(fFicLog, "Parametres - Ajouter Document")
            If ComboBox5.Text = Nothing Then
                MessageBox.Show("Il faut tout de même choisir un document", "Attention", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            ' With no picture path, nothing is copied and D_Image is saved empty.
            If TextBox14.Text <> Nothing Then
                extension = System.IO.Path.GetExtension(TextBox14.Text)
                ' With RepImage "C:\Img", document "Bulletin" and picked file "D:\x\logo.jpg", the
                ' extension is ".jpg" and the target is "C:\Img\Bulletin.jpg"; if TextBox14
                ' already equals that target, the picture is already stored and the copy is
                ' skipped.
                If TextBox14.Text = RepImage + "\" + ComboBox5.Text + extension Then
                    GoTo EcritBD
                End If

                'on supprime le fichier image si il existe déjà
                If IO.File.Exists(RepImage + "\" + ComboBox5.Text + extension) = True Then
                    System.IO.File.Delete(RepImage + "\" + ComboBox5.Text + extension)
                End If

                EnregistreImage(TextBox14.Text, ComboBox5.Text, extension, False)
                LG.EcrireLog(fFicLog, "Parametres - EnregistreImageDocument - " + ComboBox5.Text + " - " + extension + " - resize=False")
                ' From here on, TextBox14 and so D_Image point to the copy in RepImage; the change
                ' also disposes the preview through TextBox14_TextChanged.
                TextBox14.Text = RepImage + "\" + ComboBox5.Text + extension
            End If

EcritBD:
            document = Replace(ComboBox5.Text, "'", "''")
            titre = Replace(TextBox10.Text, "'", "''")
            SousTitre1 = Replace(TextBox11.Text, "'", "''")
            SousTitre2 = Replace(TextBox12.Text, "'", "''")
            SousTitre3 = Replace(TextBox13.Text, "'", "''")
            image = Replace(TextBox14.Text, "'", "''")

            'Ouvre un connection avec la tonction OuvreBase que j'ai crée dans la classe BD
            objConnect = SGBD.OuvreBase(source, provider, MotDePasse)

            'Lance la connection objConnect que j'ai crée 
            SGBD.Connection(objConnect)

            ' Existence is decided by name; if several rows match, iddoc keeps the ID_Doc of the
            ' last row read.
            szQuery = "SELECT * from Document WHERE D_Nom = '" & document & "';"

            With objCommand
                .Connection = objConnect
                .CommandType = CommandType.Text
                .CommandText = szQuery
                objDataReader = .ExecuteReader()
            End With
            ' Display the result
            If objDataReader.HasRows = False Then

                exist = 0

            Else
                exist = 1
                While objDataReader.Read()
                    If IsDBNull(objDataReader.Item("ID_Doc")) = False Then
                        iddoc = objDataReader.Item("ID_Doc")
                    End If

                End While

            End If

            ' The reader must be closed before the same command and connection run the INSERT or
            ' UPDATE.
            objDataReader.Close()

            szQuery = Nothing

            If exist = 0 Then
                szQuery = "INSERT INTO Document (D_Nom, Titre, SousTitre1, SousTitre2, SousTitre3, D_Image) VALUES('" & document & "','" & titre & "','" & SousTitre1 & "','" & SousTitre2 & "','" & SousTitre3 & "','" & image & "');"
            Else
                reponse = 0
                ' The row is chosen by ID_Doc, and D_Nom is rewritten with the current name.
                szQuery = "UPDATE Document set D_Nom='" & document & "', Titre='" & titre & "', SousTitre1='" & SousTitre1 & "', SousTitre2='" & SousTitre2 & "', SousTitre3='" & SousTitre3 & "', D_Image='" & image & "' Where ID_Doc=" & iddoc & ";"

            End If

            With objCommand
                .Connection = objConnect
                .CommandType = CommandType.Text
                .CommandText = szQuery
                .ExecuteNonQuery()
            End With

            reponse = 1
            'deconnexion
            SGBD.Deconnexion(objConnect)
            szQuery = Nothing

            MessageBox.Show("Document enregistré", "Attention", MessageBoxButtons.OK)
            ' ChargeDocument reloads ComboBox5 and also empties the document fields.
            ChargeDocument()
        Catch Excep As Exception 'Catches a exception 
            MessageBox.Show(Excep.Message, "Ajouter Document", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - Ajouter Document")
            SGBD.Deconnexion(objConnect)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the document's picture file when a path is set, then deletes every Document row with
    ''' the selected name.
    ''' </summary>
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click

        'Crée un objet connection objConnect   
        Dim objConnect As OleDb.OleDbConnection = Nothing
        Dim objCommand As New OleDb.OleDbCommand
        Dim szQueryDelete, szQueryDeleteTempo, szQuery5 As String
        Dim szNom, nom, prenom, adresse, ville, mail, telephone1, telephone2, telephone3, label As String
        Dim compte As Integer = 0
        Dim Ecole_nom As String = Nothing
        label = Nothing

        Try


            If ComboBox5.Text = Nothing Then
                MessageBox.Show("Que voulez-vous que je supprime au juste ??", "Attention", MessageBoxButtons.OK)
                Exit Sub
            End If

            'Supprime le fichier de l'image
            If TextBox14.Text <> Nothing Then

                LG.EcrireLog(fFicLog, " - Suppression de " + TextBox14.Text)

                ' Dropping the image and running GC.Collect is meant to release the file that
                ' Image.FromFile keeps open, so that Kill can delete it.
                PictureBox3.Image = Nothing
                LG.EcrireLog(fFicLog, " - Image supprimée du picturebox Document")
                System.GC.Collect()

                ' This message is shown before the file and the row are actually deleted.
                MessageBox.Show("Document supprimé correctement", "", MessageBoxButtons.OK)
                LG.EcrireLog(fFicLog, "libération de l'image  fait")


                ' Windows accepts forward slashes as separators; if the file is missing or locked,
                ' Kill throws, Catch runs and the Document row is not deleted.
                Kill(TextBox14.Text.Replace("\", "/"))

                MessageBox.Show("Image du document supprimée correctement", "", MessageBoxButtons.OK)
                LG.EcrireLog(fFicLog, "Fichier supprimé")
                'Initialise les variables
                TextBox14.Text = Nothing
                LG.EcrireLog(fFicLog, "Textbox14 effacé")
            End If
            ' Rows are matched on D_Nom, not on ID_Doc, so every row with this name is
            ' removed. Without a picture path only the row is deleted.
            szQueryDelete = "DELETE FROM Document Where D_Nom ='" & Replace(ComboBox5.Text, "'", "''") & "';"

            'Ouvre un connection avec la fonction OuvreBase que j'ai crée dans la classe BD
            objConnect = SGBD.OuvreBase(source, provider, MotDePasse)

            'Lance la connection objConnect que j'ai crée 
            SGBD.Connection(objConnect)

            With objCommand
                .Connection = objConnect
                .CommandType = CommandType.Text
                .CommandText = szQueryDelete
                .ExecuteNonQuery()
            End With

            'deconnexion
            SGBD.Deconnexion(objConnect)

            szQueryDelete = Nothing
            ' ChargeDocument removes the deleted name from ComboBox5 and clears the fields.
            ChargeDocument()

        Catch Excep As Exception 'Catches a exception 
            MessageBox.Show(Excep.Message, "Supprimer Document", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - bouton supprimer")
            SGBD.Deconnexion(objConnect)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every change of the picture path, including changes made in code, and frees the
    ''' image currently shown.
    ''' </summary>
    Private Sub TextBox14_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox14.TextChanged
        'ici nous allons vider notre picturebox
        Try
            ' Dispose releases the file held by Image.FromFile at once; when no image is shown,
            ' Image is Nothing, the call throws, and Catch writes a log line.
            PictureBox3.Image.Dispose()
            PictureBox3.Image = Nothing
        Catch Excep As Exception 'Catches a exception 
            LG.EcrireLog(fFicLog, Excep.Message + " Parametres - TextBox14_TextChanged")
        End Try
    End Sub

End Class
