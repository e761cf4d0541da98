Imports System.Data.OleDb

Public Class CahierAtelier
    Dim IDAtelier As Integer = 0
    Dim tTabEleve() As String 'IDEleve + nom Elève
    Dim IDEleve As Integer = 0
    Dim ListAtelier() As String
    Dim iTous As Integer = 0

    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg

    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    Dim RepImage As String = Nothing

    ''' <summary>
    ''' The program's settings file: init reads the database file, provider, password and image
    ''' folder from it before any connection is opened.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    Dim fFicLog As String = "C:\Casoar\log.txt"

    ''' <summary>
    ''' init must run before ChargeEleves. ChargeEleves needs tTabEleve, the workshop IDs and the
    ''' connection settings, and init fills all of them.
    ''' </summary>
    Private Sub CahierAtelier_Load(sender As Object, e As EventArgs) Handles Me.Load
        init()
        ChargeEleves()
        ChargeToolTip()
    End Sub

    Private Sub ChargeToolTip()
        Dim ToolTip1 As New ToolTip()

        ToolTip1.SetToolTip(Me.Button8, "Enregistre les paramètres saisis")
        ToolTip1.SetToolTip(Me.Button7, "Efface les informations saisies sans supprimer les données enregistrées")
        ToolTip1.SetToolTip(Me.Button2, "Coche tous les élèves")
        ToolTip1.SetToolTip(Me.Button3, "Décoche tous les élèves")
    End Sub

    ''' <summary>
    ''' Copies the workshop context from CreationAtelier into the form's fields and blanks the
    ''' editing controls. It then reloads the database settings. Button7 and Button8 call it again
    ''' before ChargeEleves to return to the freshly loaded state.
    ''' </summary>
    Private Sub init()
        Label2.Text = CreationAtelier.NomAtelier
        IDAtelier = CreationAtelier.ID_Atelier
        ListAtelier = CreationAtelier.ListeIdAtelier
        iTous = CreationAtelier.iTous
        tTabEleve = Nothing
        ' tTabEleve is then replaced by the array taken from CreationAtelier. Each entry holds a
        ' pupil ID and a name: field 0 of TX.mot2 is used as the ID and field 1 as the displayed
        ' name.
        ReDim Preserve tTabEleve(CreationAtelier.tTabEleve.Count)
        tTabEleve = CreationAtelier.tTabEleve
        Label4.Text = Nothing
        DateTimePicker1.Value = Today
        TextBox2.Text = Nothing
        CheckedListBox1.Items.Clear()
        Label6.Text = Nothing

        ' The three [BASE] values are passed unchanged to SGBD.OuvreBase by every method that
        ' opens a connection.
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
    End Sub

    ''' <summary>
    ''' Fills the checklist from tTabEleve and ticks each pupil whose CarnetAtelier row has Reussi
    ''' true. Item iStock matches tTabEleve(iStock) because items are added in array order, which is
    ''' what makes SetItemChecked(iStock) tick the right pupil.
    ''' </summary>
    Private Sub ChargeEleves()
        Dim iStock As Integer = 0
        Dim IDEleve As Integer = 0
        Dim cmd As New OleDbCommand
        Dim sSQL As String = Nothing
        Dim dread As OleDbDataReader
        Dim connect As OleDbConnection = Nothing

        Try
            CheckedListBox1.Items.Clear()
            LG.EcrireLog(fFicLog, "CahierAtelier - ChargeCahier2 , iTous=" & iTous)
            connect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(connect)
            ' The upper bound is Count - 2, so the last element of tTabEleve is never added. With
            ' 4 entries, indices 0 to 2 are loaded.
            For iStock = 0 To tTabEleve.Count - 2
                CheckedListBox1.Items.Add(TX.mot2(1, tTabEleve(iStock)))
                IDEleve = TX.mot2(0, tTabEleve(iStock))
                ' iTous = 0 queries the form's single workshop. Any other value uses only the
                ' first entry of ListAtelier. For example, IDAtelier = 3 and pupil 12 give
                ' "...where ID_Atelier=3 AND ID_Eleve=12;".
                If iTous = 0 Then
                    sSQL = "SELECT * from CarnetAtelier where ID_Atelier=" & IDAtelier & " AND ID_Eleve=" & IDEleve & ";"
                Else
                    sSQL = "SELECT * from CarnetAtelier where ID_Atelier=" & ListAtelier(0) & " AND ID_Eleve=" & IDEleve & ";"
                End If
                LG.EcrireLog(fFicLog, "ChargeCahier2, sSQL=" & sSQL)
                With cmd
                    .Connection = connect
                    .CommandType = CommandType.Text
                    .CommandText = sSQL
                    dread = .ExecuteReader
                    If dread.HasRows Then
                        While dread.Read
                            ' Label6 and TextBox2 are shared by all pupils. Each pupil either
                            ' overwrites them or, with no row, clears them. After the loop they
                            ' reflect the last pupil processed.
                            If Not IsDBNull(dread("ID_CarnetA")) Then Label6.Text = dread("ID_CarnetA")
                            If Not IsDBNull(dread("Reussi")) Then
                                If dread("Reussi") = True Then
                                    CheckedListBox1.SetItemChecked(iStock, True)
                                Else
                                    CheckedListBox1.SetItemChecked(iStock, False)
                                End If
                            End If
                            If Not IsDBNull(dread("Commentaire")) Then TextBox2.Text = dread("Commentaire")
                        End While
                    Else
                        LG.EcrireLog(fFicLog, "ChargeCahier2, pas de données")
                        ' pas d'enregistrement
                        DateTimePicker1.Value = Today
                        TextBox2.Text = Nothing
                        Label6.Text = Nothing
                    End If
                    dread.Close()
                End With
            Next
            SGBD.Deconnexion(connect)
            sSQL = Nothing
        Catch ex As Exception
            SGBD.Deconnexion(connect)
            MessageBox.Show(ex.Message, "ErreurChargeEleve2", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same reset, lookup and load sequence as CheckedListBox1_SelectedIndexChanged.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs)
        TextBox2.Text = Nothing
        DateTimePicker1.Value = Today
        Label4.Text = CheckedListBox1.SelectedItem
        ChercheIdEleve()
        ChargeCahier()
    End Sub

    ''' <summary>
    ''' Sets the class-level IDEleve from the name in Label4, which ChargeCahier then reads. The
    ''' loop does not stop at a match, so if two entries share a name, the later one's ID is kept.
    ''' An empty Label4 leaves IDEleve unchanged.
    ''' </summary>
    Private Sub ChercheIdEleve()
        Dim iStock As Integer = 0
        Try
            If Label4.Text = Nothing Then Exit Sub
            For iStock = 0 To tTabEleve.Count - 1
                If TX.mot2(1, tTabEleve(iStock)) = Label4.Text Then
                    IDEleve = TX.mot2(0, tTabEleve(iStock))
                    Label5.Text = IDEleve.ToString
                End If
            Next
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "CahierAtelier - ChercheIdEleve Erreur" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ID of the first entry whose name equals NomEleve. It returns Nothing when no
    ''' entry matches or when reading an entry throws.
    ''' </summary>
    Private Function ChercheIdParNom(NomEleve As String) As String
        Dim iStock As Integer = 0

        Try
            For iStock = 0 To tTabEleve.Count - 1
                If TX.mot2(1, tTabEleve(iStock)) = NomEleve Then
                    Return TX.mot2(0, tTabEleve(iStock))
                End If
            Next
            Return Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "CahierAtelier - ChercheEleve2 retourne nothing " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one pupil's notebook row into the editor: ID into Label6, comment into TextBox2, date
    ''' into the picker. It relies on IDEleve having been set by ChercheIdEleve first. Errors are
    ''' only logged, so the controls keep whatever was set before the failure.
    ''' </summary>
    Private Sub ChargeCahier()
        Dim cmd As New OleDbCommand
        Dim dread As OleDbDataReader
        Dim sSQL As String = Nothing
        Dim connect As OleDbConnection = Nothing


        Try
            LG.EcrireLog(fFicLog, "CahierAtelier - ChargeCahier , iTous=" & iTous)
            connect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(connect)
            If iTous = 0 Then
                sSQL = "SELECT * from CarnetAtelier where ID_Atelier=" & IDAtelier & " AND ID_Eleve=" & IDEleve & ";"
            Else
                sSQL = "SELECT * from CarnetAtelier where ID_Atelier=" & ListAtelier(0) & " AND ID_Eleve=" & IDEleve & ";"
            End If

            LG.EcrireLog(fFicLog, "ChargeCahier, sSQL=" & sSQL)
            With cmd
                .Connection = connect
                .CommandType = CommandType.Text
                .CommandText = sSQL
                dread = .ExecuteReader
                If dread.HasRows Then
                    While dread.Read
                        If Not IsDBNull(dread("ID_CarnetA")) Then Label6.Text = dread("ID_CarnetA")
                        If Not IsDBNull(dread("Commentaire")) Then TextBox2.Text = dread("Commentaire")
                        ' Unlike ChargeEleves, this also restores the recorded passage date. When
                        ' several rows match, the last row read wins.
                        If Not IsDBNull(dread("DatePassage")) Then DateTimePicker1.Value = dread("DatePassage")
                    End While
                Else
                    LG.EcrireLog(fFicLog, "ChargeCahier, pas de données")
                    ' pas d'enregistrement
                    DateTimePicker1.Value = Today
                    TextBox2.Text = Nothing
                    Label6.Text = Nothing
                End If
                dread.Close()
            End With
            SGBD.Deconnexion(connect)
            sSQL = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "CahierAtelier - ChargeCahier Erreur " & ex.Message)
            SGBD.Deconnexion(connect)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the tick state of every pupil in the list, using the date and comment currently in the
    ''' editor. For each pupil it looks for an existing CarnetAtelier row and either inserts or
    ''' updates it. It runs once for IDAtelier, or once per listed workshop when iTous is not 0.
    ''' </summary>
    Private Sub AjoutCahierAtelier()
        Dim iEleve As Integer
        Dim cmd As New OleDbCommand
        Dim dread As OleDbDataReader
        Dim connect As OleDbConnection = Nothing
        Dim sSQL As String = Nothing
        Dim sSQL2 As String = Nothing
        Dim CIndex As Long = 0
        Dim iStock As Integer = 0
        Dim IDEleve As Integer = 0
        Dim Commentaire As String = Nothing
        Dim IDCahier As String = Nothing
        Dim indice As Integer = 0
        Dim indice2 As Integer = 0
        Dim indice3 As Integer = 0
        Dim sCoche As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "CahierAtelier - AjoutCahierAtelier2")
            ' Doubling apostrophes keeps the comment inside its quoted SQL literal, so "l'atelier"
            ' becomes "l''atelier".
            Commentaire = Replace(TextBox2.Text, "'", "''") ' gestion des apostrophes
            connect = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(connect)
            ' sCoche holds the literal text True or False, which is spliced straight into the SQL
            ' as the Reussi value.
            For iStock = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(iStock) = True Then
                    sCoche = "True"
                Else
                    sCoche = "False"
                End If
                ' The pupil ID is recovered by matching the displayed name against tTabEleve,
                ' stopping at the first match.
                For indice3 = 0 To tTabEleve.Count - 1
                    If TX.mot2(1, tTabEleve(indice3)) = CheckedListBox1.Items(iStock).ToString Then
                        iEleve = CInt(TX.mot2(0, tTabEleve(indice3)))
                        Exit For
                    End If
                Next

                If iTous = 0 Then
                    sSQL = "SELECT ID_CarnetA from CarnetAtelier where ID_Atelier=" & IDAtelier & " AND ID_Eleve=" & iEleve & ";"
                    LG.EcrireLog(fFicLog, sSQL & "sSQL1")
                    With cmd
                        .Connection = connect
                        .CommandType = CommandType.Text
                        .CommandText = sSQL
                        dread = .ExecuteReader
                        If dread.HasRows Then
                            While dread.Read
                                If Not IsDBNull(dread("ID_CarnetA")) Then IDCahier = dread("ID_CarnetA")
                            End While
                        Else
                            IDCahier = Nothing
                        End If
                        dread.Close()
                    End With
                    ' An INSERT is built only for ticked pupils. An unticked pupil with no
                    ' existing row gets no INSERT statement.
                    If IDCahier = Nothing Then
                        ' on est sur une inscription
                        If sCoche = "True" Then
                            sSQL = "INSERT into CarnetAtelier (ID_Atelier,DatePassage,ID_Eleve,Reussi,Commentaire) VALUES (" & IDAtelier & ",'" & DateTimePicker1.Value & "'," & iEleve & "," & sCoche & ",'" & Commentaire & "');"
                        End If
                    Else
                        ' on est sur un update 
                        sSQL = "UPDATE CarnetAtelier SET ID_Atelier=" & IDAtelier & ",DatePassage='" & DateTimePicker1.Value & "', ID_Eleve=" & iEleve & ",Reussi=" & sCoche & ",Commentaire='" & Commentaire & "' WHERE ID_CarnetA=" & IDCahier & " AND Reussi NOT like " & sCoche & ";"
                    End If
                    LG.EcrireLog(fFicLog, "CahierAtelier2 - AjoutCahierAtelier2 -" & sSQL)
                    With cmd
                        .Connection = connect
                        .CommandType = CommandType.Text
                        .CommandText = sSQL
                        .ExecuteNonQuery()
                    End With

                    indice = 1
                Else
                    LG.EcrireLog(fFicLog, "CahierAtelier2 - AjoutCahierAtelier2 -listAtelier.Count - " & ListAtelier.Count)
                    ' Count - 3 leaves out the last two entries of ListAtelier. With 5 entries,
                    ' workshops 0, 1 and 2 are written.
                    For indice2 = 0 To ListAtelier.Count - 3
                        sSQL = "SELECT ID_CarnetA from CarnetAtelier where ID_Atelier=" & ListAtelier(indice2) & " AND ID_Eleve=" & iEleve & ";"
                        LG.EcrireLog(fFicLog, sSQL & "sSQL1")
                        With cmd
                            .Connection = connect
                            .CommandType = CommandType.Text
                            .CommandText = sSQL
                            dread = .ExecuteReader
                            If dread.HasRows Then
                                While dread.Read
                                    If Not IsDBNull(dread("ID_CarnetA")) Then IDCahier = dread("ID_CarnetA")
                                End While
                            Else
                                IDCahier = Nothing
                            End If
                            dread.Close()
                        End With
                        If IDCahier = Nothing Then
                            ' on est sur une inscription
                            If sCoche = "True" Then
                                sSQL = "INSERT into CarnetAtelier (ID_Atelier,DatePassage,ID_Eleve,Reussi,Commentaire) VALUES (" & ListAtelier(indice2) & ",'" & DateTimePicker1.Value & "'," & iEleve & "," & sCoche & ",'" & Commentaire & "');"
                            End If
                        Else
                            ' on est sur un update
                            sSQL = "UPDATE CarnetAtelier SET ID_Atelier=" & ListAtelier(indice2) & ",DatePassage='" & DateTimePicker1.Value & "', ID_Eleve=" & iEleve & ",Reussi=" & sCoche & ",Commentaire='" & Commentaire & "' WHERE ID_CarnetA=" & IDCahier & " AND Reussi NOT like " & sCoche & ";"
                        End If

                        LG.EcrireLog(fFicLog, "CahierAtelier2 - AjoutCahierAtelier2 -Liste" & indice2 & "-" & sSQL)
                        With cmd
                            .Connection = connect
                            .CommandType = CommandType.Text
                            .CommandText = sSQL
                            .ExecuteNonQuery()
                        End With
                        indice = 1
                    Next
                End If
            Next

            SGBD.Deconnexion(connect)
            sSQL = Nothing
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & "CahierAtelier2 - bouton enregistrer")
            SGBD.Deconnexion(connect)
            MessageBox.Show(ex.Message, "Enregistrement", MessageBoxButtons.OK)
            ' After the message is shown, the exception is rethrown so Button8_Click skips its
            ' success message and reload.
            Throw
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click 'bouton quitter
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the editor and reloads ticks from the database. Nothing saved is deleted.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        init()
        ChargeEleves()
    End Sub

    ''' <summary>
    ''' Counts the ListAtelier entries whose value is not 0, whatever array is passed in. If an
    ''' entry cannot be compared as a number, the count reached so far is returned.
    ''' </summary>
    Private Function CompteurTab(sTab() As String) As Integer
        Dim iStock As Integer = 0
        Dim iCompt As Integer = 0

        Try
            For iStock = 0 To ListAtelier.Count - 1
                If ListAtelier(iStock) <> 0 Then
                    iCompt = iCompt + 1
                End If
            Next
            Return iCompt
        Catch ex As Exception
            Return iCompt
        End Try
    End Function

    ''' <summary>
    ''' SetItemChecked only changes ticks in the list. Nothing reaches the database until Button8 is
    ''' clicked.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click ' bouton coche
        Dim iStock As Integer = 0

        Try
            For iStock = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(iStock, True)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click ' bouton decoche
        Dim iStock As Integer

        Try
            For iStock = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(iStock, False)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On success, init and ChargeEleves rebuild the list so it shows what was actually stored. On
    ''' failure the list is left as the user edited it.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            AjoutCahierAtelier()
            MessageBox.Show("Enregistrement effectué", "", MessageBoxButtons.OK)
            init()
            ChargeEleves()
        Catch ex As Exception
            LG.EcrireLog(fFicLog, ex.Message & " CahierAtelier - bouton enregistrer")
        End Try
    End Sub

    ''' <summary>
    ''' The editor is cleared first so no data from the previously selected pupil lingers when the
    ''' new pupil has no row. ChercheIdEleve must run before ChargeCahier because ChargeCahier
    ''' queries with the IDEleve it sets.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        TextBox2.Text = Nothing
        DateTimePicker1.Value = Today
        Label4.Text = CheckedListBox1.SelectedItem
        ChercheIdEleve()
        ChargeCahier()
    End Sub

End Class
