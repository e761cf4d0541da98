' Stand-in for Windows' WMI (System.Management), with only what the licence screen calls: a query
' on Win32_Processor whose processorId is read at run time from this machine's processor
' (/proc/cpuinfo), or from /etc/machine-id where the processor gives none.
Imports System.Security.Cryptography

Namespace Global.System.Management

    Public Class ManagementBaseObject
        Private ReadOnly valeurs As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(nom As String, valeur As Object)
            valeurs(nom) = valeur
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return valeurs(name)
            End Get
        End Property
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly requete As String

        Public Sub New(queryString As String)
            requete = queryString
        End Sub

        Public Function [Get]() As List(Of ManagementBaseObject)
            ' Real WMI runs any valid query; here any query not naming Win32_Processor throws
            ' NotSupportedException, and processorId is a hash of cpuinfo fields, not the
            ' processor's own ID.
            If Not requete.ToLowerInvariant().Contains("win32_processor") Then
                Throw New NotSupportedException(requete)
            End If
            Dim lignes As New Text.StringBuilder()
            For Each ligne As String In IO.File.ReadAllLines("/proc/cpuinfo")
                Dim cle As String = ligne.Split(":"c)(0).Trim()
                If cle = "vendor_id" OrElse cle = "cpu family" OrElse cle = "model" OrElse cle = "stepping" OrElse cle = "flags" OrElse cle = "CPU implementer" OrElse cle = "CPU part" Then
                    lignes.AppendLine(ligne)
                End If
                If cle = "" Then Exit For
            Next
            If lignes.Length = 0 AndAlso IO.File.Exists("/etc/machine-id") Then lignes.Append(IO.File.ReadAllText("/etc/machine-id"))
            Dim empreinte() As Byte = SHA256.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(lignes.ToString()))
            Dim id As String = BitConverter.ToString(empreinte, 0, 8).Replace("-", "")
            Return New List(Of ManagementBaseObject) From {New ManagementBaseObject("processorId", id)}
        End Function
    End Class

End Namespace
