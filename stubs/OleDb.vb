' Stand-in for System.Data.OleDb and the Access engine behind it: the OleDb classes that the
' program names, with only the members that it calls, handing the work to SQLite through
' Mono.Data.Sqlite. The file named by "Data source" is an SQLite database; the SQL is read as
' Access reads it (Delete *, dates as quoted text or #...#, ? bound in order).
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Carries only a message and inner exception; the real OleDbException also exposes its Errors
    ''' collection and ErrorCode.
    ''' </summary>
    Public Class OleDbException
        Inherits Exception

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Private ReadOnly fichier As String
        Friend Base As SqliteConnection
        Friend Lecteur As OleDbDataReader

        ''' <summary>
        ''' Only Data source is read: Provider, password and other keys are ignored, where the real
        ''' OleDbConnection needs a Provider it can load.
        ''' </summary>
        Public Sub New(connectionString As String)
            For Each partie As String In connectionString.Split(";"c)
                Dim cle() As String = partie.Split(New Char() {"="c}, 2)
                If cle.Length = 2 AndAlso cle(0).Trim().ToLowerInvariant() = "data source" Then fichier = cle(1).Trim()
            Next
        End Sub

        Public Sub Open()
            If String.IsNullOrEmpty(fichier) OrElse Not IO.File.Exists(fichier) Then
                Throw New OleDbException("Fichier de base introuvable : " & fichier, Nothing)
            End If
            Try
                Base = New SqliteConnection("Data Source=" & fichier)
                Base.Open()
            Catch ex As SqliteException
                Base = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            If Lecteur IsNot Nothing Then Lecteur.Close()
            If Base IsNot Nothing Then Base.Close()
            Base = Nothing
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Valeurs As New List(Of Object)

        Public Sub AddWithValue(name As String, value As Object)
            Valeurs.Add(value)
        End Sub

        Public Sub Clear()
            Valeurs.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' Stored but never read, so a stored-procedure command runs as plain SQL text, unlike
        ''' OleDbCommand.
        ''' </summary>
        Public Property CommandType As CommandType
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Private Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Base Is Nothing Then
                Throw New InvalidOperationException("La connexion n'est pas ouverte.")
            End If
            If Connection.Lecteur IsNot Nothing Then Connection.Lecteur.Close()
            Dim cmd As New SqliteCommand(TraduitSql(CommandText), Connection.Base)
            For Each valeur As Object In Parameters.Valeurs
                If TypeOf valeur Is Date Then valeur = Iso(CDate(valeur))
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(valeur, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Connection.Lecteur = New OleDbDataReader(Prepare().ExecuteReader())
                Return Connection.Lecteur
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Prepare().ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Try
                Return OleDbDataReader.CommeAccess(Prepare().ExecuteScalar())
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ' Access's own spellings, rewritten for SQLite outside the quoted strings: "Delete * from",
        ' #date# literals (month first, day first when that is no date), and quoted dates written
        ' in the current culture, which become ISO text so that they read back and sort as dates.
        Friend Shared Function TraduitSql(sql As String) As String
            Dim morceaux() As String = Regex.Split(sql, "('(?:[^']|'')*')")
            For i As Integer = 0 To morceaux.Length - 1
                Dim m As String = morceaux(i)
                If m.StartsWith("'") Then
                    Dim d As Date
                    Dim texte As String = m.Substring(1, m.Length - 2)
                    If Regex.IsMatch(texte, "^\d{1,4}[./-]\d{1,2}[./-]\d{1,4}( \d{1,2}:\d{2}(:\d{2})?( ?[AaPp][Mm])?)?$") AndAlso
                        Date.TryParse(texte, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                        morceaux(i) = "'" & Iso(d) & "'"
                    End If
                Else
                    m = Regex.Replace(m, "\bdelete\s+\*\s+from\b", "DELETE FROM", RegexOptions.IgnoreCase)
                    morceaux(i) = Regex.Replace(m, "#([^#]+)#", AddressOf DateAccess)
                End If
            Next
            Return String.Join("", morceaux)
        End Function

        ' The text that SQLite reads back as a date from a DATETIME column, and sorts as one.
        Private Shared Function Iso(d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        Private Shared Function DateAccess(m As Match) As String
            Dim d As Date
            ' Text that neither culture parses throws FormatException, which ExecuteReader and the
            ' other Execute methods pass on unwrapped, where Access reports a bad date literal as
            ' an OleDbException.
            If Not Date.TryParse(m.Groups(1).Value, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.None, d) Then
                d = Date.Parse(m.Groups(1).Value, CultureInfo.GetCultureInfo("fr-FR"))
            End If
            Return "'" & Iso(d) & "'"
        End Function
    End Class

    Public Class OleDbDataReader
        Private lecteur As SqliteDataReader

        Friend Sub New(sqlite As SqliteDataReader)
            lecteur = sqlite
        End Sub

        ' Access hands back its Long Integer columns and counts as Int32.
        Friend Shared Function CommeAccess(valeur As Object) As Object
            If TypeOf valeur Is Long AndAlso CLng(valeur) >= Integer.MinValue AndAlso CLng(valeur) <= Integer.MaxValue Then Return CInt(valeur)
            Return valeur
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return lecteur.HasRows
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return lecteur.FieldCount
            End Get
        End Property

        Public Function Read() As Boolean
            Return lecteur.Read()
        End Function

        Public Function GetName(i As Integer) As String
            Return lecteur.GetName(i)
        End Function

        Public Function GetFieldType(i As Integer) As Type
            Dim t As Type = lecteur.GetFieldType(i)
            Return If(t Is GetType(Long), GetType(Integer), t)
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return CommeAccess(lecteur.GetValue(i))
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                For i As Integer = 0 To lecteur.FieldCount - 1
                    If String.Equals(lecteur.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return Item(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Public Sub Close()
            If lecteur IsNot Nothing Then lecteur.Close()
        End Sub
    End Class

End Namespace
