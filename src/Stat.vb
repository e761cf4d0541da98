' Fills a statistics form from an OLE DB database when it loads. The Load handler first reads
' connection settings from an ini file into fields, then runs a fixed series of queries over one
' connection. Each count query writes its single result into a label, and three grouped queries
' fill list boxes with lines ranked by count. One OleDbCommand is reused for every query, so each
' reader is closed before the next one executes. The ini read must come before the queries,
' because the connection is opened from the fields it sets.
Imports System.Data.OleDb

Public Class Stat
    Dim TX As New textes
    Dim SGBD As New BD
    Dim INI As New FichierIni
    Dim LG As New Lg


    ''' <summary>
    ''' fFicIni is the ini file that init reads the [BASE] and [COM] options from. fFicLog is the
    ''' first argument to every EcrireLog call in this class.
    ''' </summary>
    Dim fFicIni As String = "C:\Casoar\Casoar.ini"
    Dim fFicUtil As String = "C:\Casoar\user.txt"
    Dim fFicLog As String = "C:\Casoar\log.txt"
    Dim FicBD As String = Nothing
    Dim ProviderBD As String = Nothing
    Dim PassWordBD As String = Nothing
    Dim TimerBD As String = Nothing
    Dim RepBD As String = Nothing

    ''' <summary>
    ''' These are filled by init from the ini file. source, provider and MotDePasse are the three
    ''' arguments ChargeDonnees passes to OuvreBase, so they must be set before it runs.
    ''' </summary>
    Dim source As String = Nothing
    Dim provider As String = Nothing
    Dim MotDePasse As String = Nothing
    Dim RepImage As String = Nothing

    ''' <summary>
    ''' The order matters: init blanks the display and loads the connection settings that
    ''' ChargeDonnees then reads.
    ''' </summary>
    Private Sub Stat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        init()
        ChargeDonnees()
    End Sub

    ''' <summary>
    ''' Blanks the eight result labels and empties the three lists. Any value that a later query
    ''' does not reach stays empty instead of showing its earlier text.
    ''' </summary>
    Private Sub init()
        Label2.Text = Nothing
        Label4.Text = Nothing
        Label6.Text = Nothing
        Label7.Text = Nothing
        Label9.Text = Nothing
        Label11.Text = Nothing
        Label14.Text = Nothing
        Label16.Text = Nothing
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()

        ' Section names are passed with their brackets included.
        source = INI.ChargeOption(fFicIni, "[BASE]", "FichierBase")
        provider = INI.ChargeOption(fFicIni, "[BASE]", "Provider")
        MotDePasse = INI.ChargeOption(fFicIni, "[BASE]", "MotDePasse")
        RepImage = INI.ChargeOption(fFicIni, "[COM]", "RepertoireImage")
    End Sub

    ''' <summary>
    ''' Runs the queries in a fixed order over one connection. Each count goes to a label and each
    ''' grouped result goes to a list. An early exit from any count query skips every later query,
    ''' including the list queries after it.
    ''' </summary>
    Private Sub ChargeDonnees()
        Dim RefConnection As OleDbConnection
        Dim MaCommande As New OleDbCommand
        Dim monReader As OleDbDataReader
        Dim Sql As String = Nothing
        ' Initialising an Integer to Nothing gives 0. num keeps the last count read, and each
        ' count query overwrites it.
        Dim num As Integer = Nothing
        Dim rep As String = Nothing

        Try
            LG.EcrireLog(fFicLog, "Stat - ChargeDonnees")
            ' OuvreBase returns the OleDbConnection built from the three ini values. Connection is
            ' then called on it before any command runs.
            RefConnection = SGBD.OuvreBase(source, provider, MotDePasse)
            SGBD.Connection(RefConnection)

            ' This pattern repeats below. The command is rebound to the connection, the single
            ' row's Num is copied into num and shown in a label, then the reader is closed so the
            ' shared MaCommande can execute again.
            Sql = "SELECT Count(*) as Num FROM Ecole;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            ' A count query returning no rows ends the load here, and every label and list after
            ' it keeps its blank state. A Count(*) without GROUP BY returns exactly one row even on
            ' an empty table, giving 0. A list with no rows stays empty and the load goes on.
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas de d'école trouvée")
                Exit Sub
            End If
            ' The loop reads the lone row. If several rows came back, only the last Num would
            ' remain in num.
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbEcole=" & num.ToString)
            Label2.Text = num
            monReader.Close()

            Sql = "SELECT Count(*) as Num FROM Eleve;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas de d'elève trouvé")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbEleve=" & num.ToString)
            Label4.Text = num
            monReader.Close()

            ' Counts distinct classes by counting the rows of an inner distinct list. For example,
            ' classes A, A and B in Eleve give two inner rows and a label of 2.
            Sql = "SELECT Count(*) as Num FROM (select distinct classe from Eleve) ;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas de classe trouvée")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbClasse=" & num.ToString)
            Label6.Text = num
            monReader.Close()

            ' Only rows whose Sexe is exactly M are counted here, and only F in the next query. A
            ' row with any other value appears in neither label, although it is included in the
            ' Eleve total.
            Sql = "SELECT Count(*) as Num FROM Eleve where Sexe='M';"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas de garçon trouvé")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbGarçon=" & num.ToString)
            Label7.Text = num
            monReader.Close()

            Sql = "SELECT Count(*) as Num FROM Eleve where Sexe='F';"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas de Fille trouvée")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbFille=" & num.ToString)
            Label9.Text = num
            monReader.Close()

            Sql = "SELECT Count(*) as Num FROM observable;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas d'observable trouvé")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbObservable=" & num.ToString)
            Label11.Text = num
            monReader.Close()

            ' Counts the distinct Attendu values across observable rows. The result goes to
            ' Label16, which init also blanks.
            Sql = "SELECT Count(*) as Num FROM (select distinct Attendu from observable);"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas d'attendu trouvé")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbAttendu=" & num.ToString)
            Label16.Text = num
            monReader.Close()


            ' Groups the Observable rows referenced at least once in CarnetSuivi by their four
            ' descriptive columns. Num counts the Observable rows that share those four values,
            ' not how many CarnetSuivi lines reference them. For example, two such rows used ten
            ' times each give one line starting "2 =". The highest counts come first.
            Sql = "SELECT Domaine, SousDomaine,Objectif,Attendu, count(*) as Num from Observable where ID_Observable in (SELECT Distinct ID_Observable from CarnetSuivi) group by Domaine,SousDomaine,Objectif,Attendu Order by Count(*) DESC;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            ' Unlike the counts, an empty result here does not end the load, so the atelier
            ' queries still run.
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas d'observable trouvé dans le cahier de suivi")
            End If
            Do While monReader.Read
                ' Each line reads count = Domaine - SousDomaine - Objectif - Attendu.
                ListBox1.Items.Add(monReader("Num") & " = " & monReader("Domaine") & " - " & monReader("SousDomaine") & " - " & monReader("Objectif") & " - " & monReader("Attendu"))
            Loop
            LG.EcrireLog(fFicLog, "Stat - liste des observable=" & num.ToString)
            monReader.Close()

            ' Counts distinct workshop names, so several Atelier rows with the same Nom_A count
            ' once.
            Sql = "SELECT Count(*) as Num  FROM (select distinct Nom_A from Atelier);"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas d'Atelier trouvé")
                Exit Sub
            End If
            Do While monReader.Read
                num = monReader("Num")
            Loop
            LG.EcrireLog(fFicLog, "Stat - nbAtelier=" & num.ToString)
            Label14.Text = num
            monReader.Close()

            ' Num is the number of Atelier rows with this Nom_A whose ID appears in CarnetAtelier.
            ' For example, three such rows sharing one name give "3 = name".
            Sql = "SELECT Nom_A, count(*) as Num from Atelier where ID_Atelier in (SELECT Distinct ID_Atelier from CarnetAtelier) group by Nom_A Order by Count(*) DESC;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas d'observable trouvé dans le cahier de suivi")
            End If
            Do While monReader.Read
                ListBox2.Items.Add(monReader("Num") & " = " & monReader("Nom_A"))
            Loop
            LG.EcrireLog(fFicLog, "Stat - liste des Atelier=" & num.ToString)
            monReader.Close()

            ' Uses the same grouping and line format as the first list, but keeps the observables
            ' whose ID appears in the ID_Observable column of Atelier.
            Sql = "SELECT Domaine, SousDomaine,Objectif,Attendu, count(*) as Num from Observable where ID_Observable in (SELECT Distinct ID_Observable from Atelier) group by Domaine,SousDomaine,Objectif,Attendu Order by Count(*) DESC;"
            LG.EcrireLog(fFicLog, "sQL=" & Sql)
            With MaCommande
                .Connection = RefConnection
                .CommandType = CommandType.Text
                .CommandText = Sql
                monReader = .ExecuteReader
            End With
            If monReader.HasRows = False Then
                LG.EcrireLog(fFicLog, "Stat - ChargeDonnees, pas d'observable trouvé dans les ateliers")
            End If
            Do While monReader.Read
                ListBox3.Items.Add(monReader("Num") & " = " & monReader("Domaine") & " - " & monReader("SousDomaine") & " - " & monReader("Objectif") & " - " & monReader("Attendu"))
            Loop
            LG.EcrireLog(fFicLog, "Stat - liste des observables des les ateliers=" & num.ToString)
            monReader.Close()


            ' Deconnexion is reached only after every query has run. An Exit Sub or an exception
            ' leaves the method before this line.
            SGBD.Deconnexion(RefConnection)
            Sql = Nothing


        Catch ex As Exception
            ' Any failure while opening, querying or reading is caught here. Its message is passed
            ' to EcrireLog with the method name, and the form still shows whatever labels and
            ' lists were filled before the failure.
            LG.EcrireLog(fFicLog, ex.Message & " Stat - Error- ChargeDonnees")
        End Try
    End Sub


End Class
