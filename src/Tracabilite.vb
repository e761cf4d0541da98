Imports System.Data.OleDb
''' <summary>
''' Form for building a query on one table of the database named in the ini file. The user picks a
''' table (ComboBox1), the output columns (ComboBox2 into ListBox1) and WHERE conditions (ComboBox3
''' field, ComboBox4 comparator, ComboBox5 or DateTimePicker1 value into ListBox2). ComboBox6 is an
''' optional sort column. Button5 then runs the query, writes the rows as semicolon-separated lines
''' to the result file and opens that file.
''' </summary>
Public Class Tracabilite
    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg

    ''' <summary>
    ''' source, provider and MotDePasse are filled in Tracabilite_Load from the [BASE] section.
    ''' Every query method passes them to SGBD.OuvreBase, so they must be loaded before any query
    ''' runs.
    ''' </summary>
    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    ''' <summary>
    ''' Result file: Button5 writes a header line and then one line per row to it, and finally opens
    ''' it with Process.Start.
    ''' </summary>
    Dim sFicResu As String = "C:\Casoar\sql.csv"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    Dim fFicLog As String = "C:\Casoar\log.txt"
    ''' <summary>
    ''' Last query preview built by the ComboBox2 handler; it is only shown in TextBox1.
    ''' </summary>
    Dim buffer As String = Nothing
    ''' <summary>
    ''' Table name used by every query after the table choice. It is set only in ChargeChamps, so
    ''' init leaves it on the last table loaded.
    ''' </summary>
    Dim BaseRec As String = Nothing

    ''' <summary>
    ''' Set by ChargeListeResu: 1 when the chosen filter field is a DateTime column, 0 for any other
    ''' type.
    ''' </summary>
    Dim iTypeResu As Integer = 0

    '=================================================================================
    ' NOM :          Tracabilite_Load 

    ' FONCTION :     Lors du chargement du form
    ' ENTREE :       rien
    ' SORTIE :       rien
    ' OBSERVATION :  charge les options de la base depuis le fichier ini
    '=================================================================================
    Private Sub Tracabilite_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' chargement du fichier ini
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        ' The database source path is appended to the log line so that each session shows which
        ' base was opened.
        LG.EcrireLog(fFicLog, "Tracabilite - Chargement de la page de traçabilité " + source)
    End Sub

    ''' <summary>
    ''' Resets the selections, both lists and the preview (called by Button6). The items of
    ''' ComboBox2, ComboBox3, ComboBox5 and ComboBox6 and BaseRec are kept, so the last table's
    ''' field lists remain usable.
    ''' </summary>
    Private Sub init()
        ' initialisation des différents composants
        Me.ComboBox1.Text = Nothing
        Me.ComboBox2.Text = Nothing
        Me.ComboBox3.Text = Nothing
        Me.ComboBox4.Text = Nothing
        Me.ComboBox5.Text = Nothing
        Me.ComboBox6.Text = Nothing
        Me.ListBox1.Items.Clear()
        Me.ListBox2.Items.Clear()
        Me.TextBox1.Text = Nothing
        ' Today's date is the starting value for the next date filter; the picker stays hidden
        ' until a DateTime field is chosen.
        Me.DateTimePicker1.Value = Date.Today
        Me.DateTimePicker1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the column names of the chosen table from the reader's schema (FieldCount and GetName)
    ''' without calling Read, so no row is fetched. It then fills the output, filter and sort lists
    ''' with those names.
    ''' </summary>
    Private Sub ChargeChamps()
        Dim cn As OleDbConnection
        Dim cm As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim req As String = Nothing
        Dim i As Integer = 0
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Chargement des champs")
            ' The lists are cleared before the empty-table check, so clearing ComboBox1 also
            ' leaves no stale field names. ComboBox5 is cleared because its values belonged to a
            ' field of the previous table.
            Me.ComboBox2.Items.Clear()
            Me.ComboBox3.Items.Clear()
            Me.ComboBox5.Items.Clear()
            Me.ComboBox6.Items.Clear()
            If Me.ComboBox1.Text = Nothing Then
                Exit Sub
            End If
            BaseRec = Me.ComboBox1.Text
            req = "SELECT * FROM " + BaseRec + ";"
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)

            'create command and set properties
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = req
                ' execution 
                dr = .ExecuteReader()
            End With
            ' "tous" is kept at index 0 because Button5 skips index 0 when it builds the header
            ' from ComboBox2. Example: columns A and B give the items tous, A, B and the header
            ' "A;B".
            Me.ComboBox2.Items.Add("tous")
            For i = 0 To dr.FieldCount - 1
                Me.ComboBox2.Items.Add(dr.GetName(i))
                Me.ComboBox3.Items.Add(dr.GetName(i))
                Me.ComboBox6.Items.Add(dr.GetName(i))
            Next
            dr.Close()
            SGBD.Deconnexion(cn)
        Catch ex As Exception
            ' Failures are only logged, so the combos may stay empty or partly filled with no
            ' message to the user.
            LG.EcrireLog(fFicLog, "Tracabilite - ChargeChamp - " + ex.Message)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' lorsque l'on selectionne la table renseigne les champs
        ChargeChamps()
    End Sub


    ''' <summary>
    ''' Updates the preview query for the chosen column. Choosing "tous" disables adding or removing
    ''' columns and empties ListBox1, so Button5 will fall back to SELECT *.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' si seulement un champ est demandé on affiche la possibilité de faire une recherche sur les données
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Choix des champs")
            If Me.ComboBox2.Text = "tous" Then
                buffer = "SELECT * FROM " + BaseRec
            Else
                buffer = "SELECT " + Me.ComboBox2.Text + " FROM " + BaseRec
            End If
            Me.TextBox1.Text = buffer
            If Me.ComboBox2.Text = "tous" Then
                Me.Button1.Enabled = False
                Me.Button2.Enabled = False
                ' Button5 chooses SELECT * only when ListBox1 is empty, so this clear is what
                ' makes "tous" take effect.
                Me.ListBox1.Items.Clear()
                Me.ComboBox6.Enabled = True
            Else
                Me.Button1.Enabled = True
                Me.Button2.Enabled = True
            End If
            ' Once any column is chosen, the filter and sort controls become usable.
            If Me.ComboBox2.Text <> Nothing Then
                Me.ComboBox3.Enabled = True
                Me.ComboBox4.Enabled = True
                Me.ComboBox5.Enabled = True
                Me.ComboBox6.Enabled = True
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Tracabilite - Choix des Champs - " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the current column to the output list at most once, because Contains rejects
    ''' duplicates. The order of ListBox1 becomes the column order of the SELECT and of the result
    ''' header.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' ajout des champs dans la liste
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Ajout des champs")
            If Me.ComboBox2.Text <> Nothing AndAlso ListBox1.Items.Contains(Me.ComboBox2.Text) = False Then
                Me.ListBox1.Items.Add(Me.ComboBox2.Text)
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Tracabilite - Ajout des champs - " + ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' suppression d'un champ dans la liste
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Supprime des champs")
            Me.ListBox1.Items.Remove(ListBox1.SelectedItem)
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Tracabilite - Supprime des champs - " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one WHERE condition from field, comparator and value and appends it to ListBox2. The
    ''' field is queried once so that its .NET type picks the syntax: bare values for numbers,
    ''' quoted LIKE patterns for strings, #-delimited literals for dates.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' creer la requete de selection des champs
        Dim cn As OleDbConnection
        Dim cm As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim req As String = Nothing
        Dim i As Integer = 0

        Dim requete1 As String = Nothing
        Dim requete2 As String = Nothing
        Dim tbchaine() As String = Nothing
        Dim chnform As String = Nothing
        Dim separateur2 As String = Nothing
        Dim chaine As String = Nothing
        Dim type As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Ajout a la selection")
            ' A missing table, field or comparator disables the button and stops. The enable lines
            ' below are reached only when the earlier checks have passed.
            If Me.ComboBox1.Text = Nothing Then
                Me.Button3.Enabled = False
                Exit Sub
            End If
            If Me.ComboBox3.Text = Nothing Then
                Me.Button3.Enabled = False
                Exit Sub
            Else
                Me.Button3.Enabled = True
            End If
            If Me.ComboBox4.Text = Nothing Then
                Me.Button3.Enabled = False
                Exit Sub
            Else
                Me.Button3.Enabled = True
            End If

            ' Only the schema of this single-column query is used to learn the field type; no row
            ' is read.
            req = "SELECT " + Me.ComboBox3.Text + " FROM " + BaseRec + " ;"
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)

            'create command and set properties
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = req
                ' execution 
                dr = .ExecuteReader()
            End With
            ' The type name string (for example "System.Int32", "System.String" or
            ' "System.DateTime") drives the branches below. Any other type, such as Double or
            ' Decimal, falls into the final numeric branch.
            type = dr.GetFieldType(0).ToString()
            dr.Close()
            SGBD.Deconnexion(cn)
            requete1 = Me.ComboBox3.Text

            ' Integer field: the operator is added here and the value is appended after the
            ' branches. Example: field Qte, "égale à", value 5 gives "Qte=" and then "Qte=5"; an
            ' empty value gives "Qte is NULL".
            If type = "System.Int32" Then
                ' si c'est un entier
                Me.ComboBox5.Visible = True
                Me.DateTimePicker1.Visible = False
                If Me.ComboBox4.Text = "égale à" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + "="
                    Else
                        requete1 = requete1 + " is NULL"
                    End If

                ElseIf Me.ComboBox4.Text = "different de" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + "<>"
                    Else
                        requete1 = requete1 + " is not NULL"
                    End If

                ElseIf Me.ComboBox4.Text = "supérieur à" Then
                    ' The operator is added before the empty check. When the value is empty the
                    ' method exits, so nothing reaches ListBox2.
                    requete1 = requete1 + ">"
                    If Me.ComboBox5.Text = Nothing Then
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If

                ElseIf Me.ComboBox4.Text = "inférieur à" Then
                    requete1 = requete1 + "<"
                    If Me.ComboBox5.Text = Nothing Then
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                ElseIf Me.ComboBox4.Text = "contient" Then
                    MessageBox.Show("Le champ est de type Entier, le comparateur 'Contient' ne peux pas être utilisé", "Attention", MessageBoxButtons.OK)
                    Exit Sub
                End If

            ElseIf type = "System.String" Then
                Me.ComboBox5.Visible = True
                Me.DateTimePicker1.Visible = False
                If Me.ComboBox4.Text = "égale à" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + " LIKE '"
                        separateur2 = "'"
                    Else
                        requete1 = requete1 + " is NULL"
                        separateur2 = ""
                    End If

                ElseIf Me.ComboBox4.Text = "different de" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + " NOT LIKE '"
                        separateur2 = "'"
                    Else
                        requete1 = requete1 + " is not NULL"
                        separateur2 = ""
                    End If

                ElseIf Me.ComboBox4.Text = "supérieur à" Then
                    MessageBox.Show("Le champ est de type chaine, le comparateur 'supérieur à' ne peux pas être utilisé", "Attention", MessageBoxButtons.OK)
                    Exit Sub
                ElseIf Me.ComboBox4.Text = "inférieur à" Then
                    MessageBox.Show("Le champ est de type chaine, le comparateur 'inférieur à' ne peux pas être utilisé", "Attention", MessageBoxButtons.OK)
                    Exit Sub
                ElseIf Me.ComboBox4.Text = "contient" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        ' "contient" wraps the value in % wildcards: value abc gives "Nom LIKE
                        ' '%abc%'".
                        requete1 = requete1 + " LIKE '%"
                        separateur2 = "%'"
                    Else
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                End If

            ElseIf type = "System.DateTime" Then
                ' Date field: the combo is hidden and its text is set from the picker's date. The
                ' emptiness checks below therefore test the picker's value rather than user-typed
                ' text.
                Me.ComboBox5.Visible = False
                Me.ComboBox5.Text = Me.DateTimePicker1.Value.Date()
                Me.DateTimePicker1.Visible = True
                If Me.ComboBox4.Text = "égale à" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        ' "égale à" on a date becomes a range: greater than the picked day minus
                        ' one and less than the picked day plus one. The range is written in
                        ' month/day/year form, and the escaped "\/" keeps a literal slash whatever
                        ' the culture's date separator is.
                        requete2 = Me.ComboBox3.Text & " >#" & Me.DateTimePicker1.Value.AddDays(-1).ToString("M\/d\/yyyy") & "# AND " & Me.ComboBox3.Text & " <#" & Me.DateTimePicker1.Value.AddDays(1).ToString("M\/d\/yyyy") & "#"
                        requete1 = requete1 + "=#"
                        separateur2 = "#"
                    Else
                        requete1 = requete1 + " is NULL"
                        separateur2 = ""
                    End If

                ElseIf Me.ComboBox4.Text = "different de" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + "<>#"
                        separateur2 = "#"
                    Else
                        requete1 = requete1 + " is not NULL"
                        separateur2 = ""
                    End If

                ElseIf Me.ComboBox4.Text = "supérieur à" Then
                    requete1 = requete1 + ">#"
                    separateur2 = "#"
                    If Me.ComboBox5.Text = Nothing Then
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If

                ElseIf Me.ComboBox4.Text = "inférieur à" Then
                    requete1 = requete1 + "<#"
                    separateur2 = "#"
                    If Me.ComboBox5.Text = Nothing Then
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If

                ElseIf Me.ComboBox4.Text = "contient" Then
                    MessageBox.Show("Le champ est de type Date, le comparateur 'Contient' ne peux pas être utilisé", "Attention", MessageBoxButtons.OK)
                    Exit Sub
                End If

            Else
                ' si c'est numerique
                Me.ComboBox5.Visible = True
                Me.DateTimePicker1.Visible = False
                If Me.ComboBox4.Text = "égale à" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + "="
                    Else
                        requete1 = requete1 + " is NULL"
                    End If

                ElseIf Me.ComboBox4.Text = "different de" Then
                    If Me.ComboBox5.Text <> Nothing Then
                        requete1 = requete1 + "<>"
                    Else
                        requete1 = requete1 + " is not NULL"
                    End If

                ElseIf Me.ComboBox4.Text = "supérieur à" Then
                    requete1 = requete1 + ">"
                    If Me.ComboBox5.Text = Nothing Then
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If

                ElseIf Me.ComboBox4.Text = "inférieur à" Then
                    requete1 = requete1 + "<"
                    If Me.ComboBox5.Text = Nothing Then
                        MessageBox.Show("La valeur à rechercher est vide !", "Attention", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                ElseIf Me.ComboBox4.Text = "contient" Then
                    MessageBox.Show("Le champ est de type Entier, le comparateur 'Contient' ne peux pas être utilisé", "Attention", MessageBoxButtons.OK)
                    Exit Sub
                End If
            End If
            ' The date literal is built from the picker's Month, Day and Year numbers, so it does
            ' not depend on culture formatting. When requete2 was set by "égale à", it replaces
            ' the whole single-operator condition.
            If type = "System.DateTime" Then
                tbchaine = Me.ComboBox5.Text.Split("/"c)
                chnform = Me.DateTimePicker1.Value.Month() & "/" & Me.DateTimePicker1.Value.Day() & "/" & Me.DateTimePicker1.Value.Year()
                chaine = requete1 + chnform + separateur2
                If requete2 <> Nothing Then
                    chaine = requete2
                End If
            ElseIf type = "System.String" Then
                ' Single quotes in the value are doubled so that the value stays inside the quoted
                ' SQL literal.
                chaine = requete1 + Replace(Me.ComboBox5.Text, "'", "''") + separateur2
            Else
                ' Numeric values are appended exactly as typed, with no delimiter.
                chaine = requete1 + Me.ComboBox5.Text + separateur2
            End If
            ' An identical condition is not added twice. The parenthesis and AND/OR buttons add
            ' their tokens without this check.
            If Me.ListBox2.Items.Contains(chaine) = False Then
                Me.ListBox2.Items.Add(chaine)
            End If
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Tracabilite - Ajout a la selection - " + ex.Message)
        End Try
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' supprimer une selection dans la liste
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Supprime selection")
            Me.ListBox2.Items.Remove(ListBox2.SelectedItem)
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Tracabilite - Supprime selection - " + ex.Message)
        End Try
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        ' Raw tokens are appended in click order. Button5 joins all ListBox2 items inside "WHERE (
        ' ... )". Example: the items "A=1", " AND ", "B=2" give "WHERE (A=1 AND B=2)".
        Me.ListBox2.Items.Add("(")
    End Sub

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        Me.ListBox2.Items.Add(")")
    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        ' The spaces around AND and OR are needed because Button5 concatenates the items with no
        ' separator.
        Me.ListBox2.Items.Add(" AND ")
    End Sub

    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        Me.ListBox2.Items.Add(" OR ")
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        init()
    End Sub

    ''' <summary>
    ''' Assembles the full SELECT from the output list, the conditions and the sort column, and
    ''' shows it in TextBox1. It writes the header, runs the query, writes each row as one line and
    ''' opens the result file.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' creer une recherche sur les tables
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim req As String = Nothing
        Dim i As Integer = 0
        Dim chaine As String = Nothing
        Dim res As String = Nothing
        Dim listres As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Lance la recherche")
            req = "SELECT "
            ' With no chosen columns the query uses "*". The header lists every ComboBox2 item
            ' after "tous", in the schema order that SELECT * also returns.
            If Me.ListBox1.Items.Count = 0 Then
                req = req + "* "
                For i = 1 To Me.ComboBox2.Items.Count - 1
                    listres &= Me.ComboBox2.Items(i) & ";"
                Next
                listres = listres.TrimEnd(";"c)
            Else
                ' Example: ListBox1 holding A and B gives "SELECT A,B" and the header "A;B". The
                ' trailing comma is trimmed below, while the header's trailing semicolon was
                ' trimmed above.
                For i = 0 To Me.ListBox1.Items.Count - 1
                    req &= Me.ListBox1.Items(i) & ","
                    listres &= Me.ListBox1.Items(i) & ";"
                Next
                req = req.TrimEnd(","c)

            End If
            req = req + " FROM " + BaseRec
            i = 0
            ' A WHERE clause is added only when at least one condition or token exists, and the
            ' whole list is enclosed in one pair of parentheses.
            If Me.ListBox2.Items.Count <> 0 Then
                req = req + " WHERE ("
                For i = 0 To Me.ListBox2.Items.Count - 1
                    req &= Me.ListBox2.Items(i)
                Next
                req = req + ")"
            End If


            ' Sorting uses the single column chosen in ComboBox6; when none is chosen, no ORDER BY
            ' is added.
            If Me.ComboBox6.Text <> Nothing Then
                req = req + " ORDER BY " + Me.ComboBox6.Text
            End If
            req = req + ";"
            Me.TextBox1.Text = req

            ' The header is written before the query runs, so a failing query still leaves a
            ' result file holding only the header.
            TX.creer(sFicResu)
            TX.ecrire(sFicResu, listres)

            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)

            'create command and set properties
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = req
                ' execution 
                dr = .ExecuteReader()
            End With

            ' Every value, including the last, is followed by ";", and DBNull becomes three
            ' spaces. Example: the row (5, Null, "x") gives the line "5;   ;x;".
            While (dr.Read() = True)
                For i = 0 To dr.FieldCount - 1
                    If Not IsDBNull(dr.Item(i)) Then
                        res &= dr.Item(i) & ";"
                    Else
                        res = res + "   ;"
                    End If
                Next

                TX.ecrire(sFicResu, res)
                ' res is cleared so that each row is written as its own line.
                res = Nothing
            End While
            SGBD.Deconnexion(cn)
            Cursor.Current = Cursors.WaitCursor
            ' Process.Start with a file path opens the file with the application associated to its
            ' extension.
            Process.Start(sFicResu)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' cn starts as Nothing so that this cleanup can run even when the failure happened
            ' before the connection was opened.
            SGBD.Deconnexion(cn)
            MessageBox.Show(ex.Message, "Tracabilite", MessageBoxButtons.OK)
            LG.EcrireLog(fFicLog, "Tracabilite - Lance la recherche - " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills ComboBox5 with the distinct values of the chosen filter field and shows the date
    ''' picker instead of the combo when the field is a DateTime.
    ''' </summary>
    Private Sub ChargeListeResu()
        Dim cn As OleDbConnection = Nothing
        Dim cm As New OleDbCommand()
        Dim dr As OleDbDataReader
        Dim req As String = Nothing
        Dim i As Integer = 0
        Dim res As String = Nothing
        Dim type As String = Nothing
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Charge la liste de resu")
            Me.ComboBox5.Items.Clear()
            ' Without both a table and a field there is nothing to query, and ComboBox5 is left
            ' empty.
            If Me.ComboBox3.Text = Nothing Or Me.ComboBox1.Text = Nothing Then
                Exit Sub
            End If

            req = "SELECT " + Me.ComboBox3.Text + " FROM  " + BaseRec + " ;"
            cn = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(cn)

            'create command and set properties
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = req
                ' execution 
                dr = .ExecuteReader()
            End With
            ' Only the first column's type matters, since this query selects the chosen field
            ' alone.
            type = dr.GetFieldType(0).ToString()

            If type = "System.DateTime" Then
                iTypeResu = 1
                Me.ComboBox5.Visible = False
                Me.DateTimePicker1.Visible = True
            Else
                iTypeResu = 0
                Me.ComboBox5.Visible = True
                Me.DateTimePicker1.Visible = False
            End If
            While (dr.Read() = True)
                ' Contains compares the boxed values with Equals, so repeated values are listed
                ' once. Example: 3, 3, 7 gives 3 and 7.
                If Not Me.ComboBox5.Items.Contains(dr.Item(Me.ComboBox3.Text)) Then
                    Me.ComboBox5.Items.Add(dr.Item(Me.ComboBox3.Text))
                End If
            End While
            dr.Close()
            SGBD.Deconnexion(cn)
        Catch ex As Exception
            SGBD.Deconnexion(cn)
            LG.EcrireLog(fFicLog, "Tracabilite - Charge Liste Resu - " + ex.Message)
        End Try
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            LG.EcrireLog(fFicLog, "Tracabilite - Choix de la liste des champs précis")
            ' The old value is cleared so that a value of the previous field is not reused in the
            ' next condition.
            Me.ComboBox5.Text = Nothing
            ChargeListeResu()
        Catch ex As Exception
            LG.EcrireLog(fFicLog, "Tracabilite - Choix de la liste des champs précis - " + ex.Message)
        End Try
    End Sub


End Class
