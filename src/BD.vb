' Builds, opens and closes OleDb connections for the forms from a provider, a database file and a
' password. OuvreBase only creates the connection, Connection opens it, and Deconnexion closes it.
' A failure to open or close is shown in a message box instead of being raised.
Imports System.Data.OleDb
Public Class BD
    Dim INI As New FichierIni

    Dim sFichierIni As String = "C:\Casoar\Casoar.ini"

    Public Sub Connection(ByVal base As OleDbConnection)
        Try
            base.Open()
        Catch E As OleDbException
            MessageBox.Show(E.Message, "connexionBase", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' A connection that was never built (Nothing) is left alone, so a Catch may call this
    ''' whatever step failed.
    ''' </summary>
    Public Sub Deconnexion(ByVal base As OleDbConnection)
        Try
            If base IsNot Nothing Then base.Close()
        Catch E As Exception
            MessageBox.Show(E.Message, "DeconnexionBase", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' The password goes in the Jet-specific property, which Access providers read. The connection
    ''' is returned unopened, so Connection must be called before it is used.
    ''' </summary>
    Public Function OuvreBase(ByVal source As String, ByVal provider As String, ByVal MotDePasse As String) As OleDbConnection
        Dim chaineConnexion As String
        Dim base As OleDbConnection

        chaineConnexion = "Provider=" & provider & ";"
        chaineConnexion = chaineConnexion & "Jet OLEDB:Database Password=" & MotDePasse & ";"		'si Access
        chaineConnexion = chaineConnexion & "Data source=" & source

        base = New OleDbConnection(chaineConnexion)
        Return base

    End Function


End Class
