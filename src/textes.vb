' Reads and writes line-oriented text files through the Visual Basic FileOpen, LineInput, Print
' and PrintLine functions, and adds a few unrelated helpers: an IPv4 syntax check, a ping,
' recursive directory deletion and image scaling. Each file method takes a free file number, then
' opens, uses and closes it within the same call, so no handle stays open between calls. Records
' are lines whose fields are split by "|" or a given separator. The ecrirefixe writers build such
' a line field by field, and mot, lignemot and mot2 read a field back by its zero-based index.
' Several readers call estvide first, so an empty or blank-only file gives Nothing.
Imports System.IO
Imports System.Management
Imports System.Net.NetworkInformation

Public Class textes
    Public Function chercher(ByVal nom As String, ByVal mot As String) As Boolean
        Dim NumFic As Integer
        Dim texte As String
        Dim trouve As Integer = 0
        NumFic = FreeFile()

        FileOpen(NumFic, nom, OpenMode.Input)

        ' The whole line must equal mot exactly. Reading continues after a match, so the whole
        ' file is always scanned.
        While Not EOF(NumFic)
            texte = LineInput(NumFic)
            If (texte = mot) Then
                trouve = 1
            End If
        End While
        FileClose(NumFic)

        If (trouve = 1) Then
            chercher = True
        Else
            chercher = False
        End If
    End Function
    Public Sub creer(ByVal nom As String)
        Dim NumFic As Integer
        NumFic = FreeFile()
        ' Opening in Output mode creates the file, or truncates an existing one to zero length.
        FileOpen(NumFic, nom, OpenMode.Output)
        FileClose(NumFic)
    End Sub
    Public Sub ecrire2(ByVal nom As String, ByVal mot As String)
        Dim NumFic As Integer
        NumFic = FreeFile()
        FileOpen(NumFic, nom, OpenMode.Append)
        ' Print writes no line break, so successive calls add text to the same line. The
        ' ecrirefixe methods rely on this to build one record from several fields.
        Print(NumFic, mot)
        FileClose(NumFic)
    End Sub


    Public Sub ecrire(ByVal nom As String, ByVal mot As String)
        Dim NumFic As Integer
        NumFic = FreeFile()
        FileOpen(NumFic, nom, OpenMode.Append)
        PrintLine(NumFic, mot)
        FileClose(NumFic)
    End Sub
    Public Sub ChargerProg(ByVal CheminProgramme, ByVal CheminFichier)
        ' The program path and the file path are joined with one space into a single command line,
        ' and the started window receives focus.
        Shell(CheminProgramme & " " & CheminFichier, AppWinStyle.NormalFocus)
    End Sub
    Public Function NbLignes(ByVal nom As String) As Integer
        Dim NumFile As Integer = FreeFile()
        Dim Nb As Integer = 0
        FileOpen(NumFile, nom, OpenMode.Input)
        ' Each LineInput call consumes one line, so Nb ends as the number of lines, blank lines
        ' included.
        While Not EOF(NumFile) 'EOF = End Of File
            LineInput(NumFile)
            Nb += 1
        End While
        FileClose(NumFile)
        NbLignes = Nb
    End Function

    Public Sub ecrirenouveau(ByVal nom As String, ByVal texte As String)
        Dim NumFic As Integer
        NumFic = FreeFile()
        ' Output mode replaces any existing content, so the file ends up holding only texte
        ' followed by a line break.
        FileOpen(NumFic, nom, OpenMode.Output)
        PrintLine(NumFic, texte)
        FileClose(NumFic)
    End Sub
    Public Function estvide(ByVal nom As String) As Boolean
        Dim NbLignes As Integer
        Dim ligne As String
        Dim NumFic As Integer
        NumFic = FreeFile()
        NbLignes = 0

        FileOpen(NumFic, nom, OpenMode.Input)
        While Not EOF(NumFic) 'EOF = End Of File
            ligne = LineInput(NumFic)
            ' Blank lines are not counted, so a file holding only empty lines is reported as
            ' empty, just like a zero-length file.
            If (ligne <> "") Then
                NbLignes += 1
            End If
        End While
        FileClose(NumFic)
        If NbLignes = 0 Then
            estvide = True
        Else
            estvide = False
        End If
    End Function
    Public Sub supprimmeLigne(ByVal nom As String, ByVal ligne As String)
        Dim NumFic As Integer
        Dim textes As String
        NumFic = FreeFile()
        ' The copy is made in the current directory under a fixed name. It is truncated first so
        ' that nothing from an earlier run remains.
        creer("copie.txt")
        FileOpen(NumFic, nom, OpenMode.Input)
        While Not EOF(NumFic)
            textes = LineInput(NumFic)
            ' Every line equal to ligne is dropped, not only the first one. Each kept line is
            ' appended through ecrire, which reopens the copy for each line.
            If (textes <> ligne) Then
                ecrire("copie.txt", textes)
            End If
        End While
        FileClose(NumFic)
        ' The original is deleted before the copy takes its name, because Rename fails if the
        ' target already exists.
        Kill(nom)
        Rename("copie.txt", nom)
    End Sub
    Public Function TrouveNumLigne(ByVal nom As String, ByVal ligne As String) As Integer
        Dim NumFic As Integer
        Dim numero As Integer
        NumFic = FreeFile()
        numero = 1
        FileOpen(NumFic, nom, OpenMode.Input)
        While Not EOF(NumFic)
            ' The numbering is 1-based. When no line matches, the loop runs to the end and the
            ' result is the line count plus one, so a three-line file without a match gives 4.
            If ligne = LineInput(NumFic) Then Exit While
            numero += 1
        End While
        FileClose(NumFic)
        TrouveNumLigne = numero
    End Function
    Public Function lire1(ByVal nom As String) As String
        Dim NumFic As Integer
        Dim ligne As String
        NumFic = FreeFile()

        If File.Exists(nom) Then
            FileOpen(NumFic, nom, OpenMode.Input)
            ligne = LineInput(NumFic)
            FileClose(NumFic)

            ' Only the first line is returned, and the rest of the file is ignored.
            Return ligne
        Else
            End
        End If
    End Function
    Public Function formatage(ByVal tex As String) As String
        Dim mot As String

        ' Only lowercase é, è, à and ù are replaced, and this happens before ToLower. For example,
        ' "Éte" becomes "éte", keeping the accent.
        mot = tex.Replace("é", "e")
        mot = mot.Replace("è", "e")
        mot = mot.Replace("à", "a")
        mot = mot.Replace("ù", "u")

        Return mot.ToLower
    End Function
    Public Function mot(ByVal place As Integer, ByVal nom As String) As String
        Dim NumFic As Integer
        Dim ligne As String
        Dim motTrouve As String
        Dim delimiteurs As Char()
        Dim temp As String()
        NumFic = FreeFile()
        delimiteurs = New Char() {"|"c}

        If File.Exists(nom) Then
            ' Only the first line is read. An empty file ends the application through End, while a
            ' missing file skips to Erreur and returns Nothing.
            If Me.estvide(nom) = False Then
                FileOpen(NumFic, nom, OpenMode.Input)
                ligne = LineInput(NumFic)
                FileClose(NumFic)
                Try
                    temp = ligne.Split(delimiteurs)
                    ' place is zero-based. For "a|b|c", place 1 gives "b" and place 3 raises an
                    ' exception, which leads to Erreur and returns Nothing.
                    motTrouve = temp(place)
                Catch
                    GoTo Erreur
                End Try
                Return motTrouve
            Else
                End
            End If
        End If

Erreur:
        Return Nothing
    End Function
    Public Sub ecrirefixe(nom As String, nombre As Integer, mot As String)
        Dim delta As Integer
        Dim espace As String = Nothing
        ' This pads on the right with spaces to exactly nombre characters and truncates longer
        ' text. For example, "ab" with nombre 5 is written as "ab   |".
        If mot.Length < nombre Then

            delta = nombre - mot.Length
            For i = 1 To delta
                espace &= " "
            Next
            Me.ecrire2(nom, mot & espace & "|")
        Else
            Me.ecrire2(nom, mot.Substring(0, nombre) & "|")
        End If

    End Sub
    Public Sub ecrirefixe2(nom As String, nombre As Integer, mot As String)
        Dim delta As Integer
        Dim espace As String = Nothing
        If mot.Length < nombre Then

            delta = nombre - mot.Length
            For i = 1 To delta
                espace &= " "
            Next
            ' The spaces go before mot, so the field is right-aligned. For example, "ab" with
            ' nombre 5 is written as "   ab|".
            Me.ecrire2(nom, espace & mot & "|")
        Else
            Me.ecrire2(nom, mot.Substring(0, nombre) & "|")
        End If

    End Sub
    Public Sub ecrirefixe3(nom As String, nombre As Integer, mot As String)
        Dim delta As Integer
        Dim espace As String = Nothing
        If mot.Length < nombre Then

            delta = nombre - mot.Length
            For i = 1 To delta
                espace &= " "
            Next
            ' Same padding as ecrirefixe but with no "|" after the field, which suits the last
            ' field of a record.
            Me.ecrire2(nom, mot & espace)
        Else
            Me.ecrire2(nom, mot.Substring(0, nombre))
        End If

    End Sub
    Public Function LongFixe(mot As String, nombre As Integer, car As String) As String
        Dim delta As Integer
        Dim espace As String = Nothing
        If mot.Length < nombre Then
            delta = nombre - mot.Length
            ' car is repeated delta times, so "ab" with nombre 5 and car "-" gives "ab---". When
            ' the lengths are equal, Substring returns the whole text.
            For i = 0 To delta - 1
                espace &= car
            Next
            Return mot & espace
        Else
            Return mot.Substring(0, nombre)
        End If
    End Function

    Public Function retourLigne(ByVal place As Integer, ByVal nom As String) As String
        Dim NumFic As Integer
        Dim ligne As String
        Dim l As Integer
        NumFic = FreeFile()
        ligne = Nothing
        l = 0
        Try
            If File.Exists(nom) Then
                If Me.estvide(nom) = False Then
                    FileOpen(NumFic, nom, OpenMode.Input)
                    While Not EOF(NumFic)
                        l += 1
                        ligne = LineInput(NumFic)
                        ' place is 1-based. If place is larger than the line count, or is zero or
                        ' less, the loop runs to the end and the last line is returned.
                        If place = l Then
                            Exit While
                        End If
                    End While

                    FileClose(NumFic)
                    Return ligne
                End If
            End If
        Catch ex As Exception
            ' The exception message is shown in a dialog, and the method then returns whatever
            ' line was last read, possibly Nothing.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK)
        End Try
        Return ligne
    End Function


    Public Function lignemot(ByVal place As Integer, ByVal mot As String, ByVal nom As String) As String
        Dim NumFic As Integer
        Dim ligne As String
        Dim motok As String
        Dim delimiteurs As Char()
        Dim temp As String()
        NumFic = FreeFile()
        delimiteurs = New Char() {"|"c}
        ligne = Nothing

        If File.Exists(nom) Then
            If Me.estvide(nom) = False Then
                FileOpen(NumFic, nom, OpenMode.Input)
                While Not EOF(NumFic)
                    motok = LineInput(NumFic)
                    temp = motok.Split(delimiteurs)

                    ' A line with place fields or fewer is skipped. The loop keeps reading after a
                    ' match, so the last matching line wins.
                    If temp.Length > place AndAlso temp(place) = mot Then
                        ligne = motok
                    End If
                End While
                FileClose(NumFic)
                ' In Visual Basic, comparing a String with Nothing treats Nothing as "", so a
                ' matching line that is itself empty also leads to Nothing.
                If ligne <> Nothing Then
                    Return ligne
                End If
            End If
        End If
        Return Nothing
    End Function

    Public Function lignemot2(ByVal place As Integer, ByVal mot As String, ByVal nom As String, sep As Char) As String
        Dim NumFic As Integer
        Dim ligne As String
        Dim motok As String
        Dim delimiteurs As Char = sep
        Dim temp As String()
        NumFic = FreeFile()

        ligne = Nothing

        If File.Exists(nom) Then
            If Me.estvide(nom) = False Then
                FileOpen(NumFic, nom, OpenMode.Input)
                While Not EOF(NumFic)
                    motok = LineInput(NumFic)
                    temp = motok.Split(New Char() {delimiteurs})

                    ' Unlike lignemot, this has no field count check, so a line with too few
                    ' fields raises IndexOutOfRangeException to the caller.
                    If temp(place) = mot Then
                        ligne = motok
                    End If
                End While
                FileClose(NumFic)
                If ligne <> Nothing Then
                    Return ligne
                End If
            End If
        End If
        Return Nothing
    End Function
    Public Function mot2(ByVal place As Integer, ByVal nom As String) As String

        Dim delimiteurs As Char()
        Dim temp As String()

        delimiteurs = New Char() {"|"c}

        ' Here nom is the text itself, not a file path. The field at the zero-based place is
        ' returned, and an out-of-range index throws.
        temp = nom.Split(delimiteurs)

        Return temp(place)

    End Function
    Public Function mot3(ByVal place As Integer, ByVal nom As String, ByVal sep As Char)

        Dim delimiteurs As Char()
        Dim temp As String()

        delimiteurs = New Char() {sep}

        ' Works like mot2 but splits on the given separator character.
        temp = nom.Split(delimiteurs)

        Return temp(place)

    End Function

    Public Sub trierFichier(ByVal nom As String)
        Dim ter = New ArrayList
    End Sub

    Public Function RechINI(ByVal fichier As String, ByVal mot As String)
        Dim NumFic As Integer
        Dim motok As String
        Dim delimiteurs As Char() = New Char() {"="c}
        Dim temp As String()
        NumFic = FreeFile()
        Try
            If File.Exists(fichier) Then
                If Me.estvide(fichier) = False Then
                    FileOpen(NumFic, fichier, OpenMode.Input)
                    While Not EOF(NumFic)
                        motok = LineInput(NumFic)
                        temp = motok.Split(delimiteurs)

                        ' The key must equal the whole text before the first "=". The value is the
                        ' text between the first and second "=", so "a=b=c" gives "b" for key "a".
                        ' The first matching line wins.
                        If temp(0) = mot Then

                            FileClose(NumFic)
                            Return temp(1)
                        End If
                        temp = Nothing
                    End While
                    FileClose(NumFic)
                End If
            End If
            Return Nothing
        Catch ex As Exception
            ' A matching line without "=" fails on temp(1), which lands here and returns Nothing.
            Return Nothing
        End Try
    End Function
    Public Function VerifIp(ByVal ip As String) As Boolean
        Dim delimiteurs As Char = "."
        Dim valeur() As String = Nothing
        Try
            ' An input with no dot is rejected before splitting. Inputs such as "1.2.3" throw on
            ' valeur(3), and the Catch shows a message and returns False.
            If Not ip.Contains(".") Then
                Return False
            End If

            valeur = ip.Split(delimiteurs)

            If ip = Nothing Then
                Return False
            End If

            If valeur(0) = Nothing Or valeur(1) = Nothing Or valeur(2) = Nothing Or valeur(3) = Nothing Then
                Return False
            End If

            If valeur.Count > 4 Then
                Return False
            End If
            ' Each part is a String compared with a number, so it is converted implicitly. A
            ' non-numeric part such as "a" throws and ends in the Catch.
            If valeur(0) < 0 Or valeur(1) < 0 Or valeur(2) < 0 Or valeur(3) < 0 Then
                Return False
            End If

            If valeur(0) > 255 Or valeur(1) > 255 Or valeur(2) > 255 Or valeur(3) > 255 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Verif IP " & ip, MessageBoxButtons.OK)
            Return False
        End Try
    End Function


    Public Function SupprimeRépertoire(ByVal Répertoire As String) As Boolean
        Dim Fichier As String
        Try
            ' Répertoire must end with "\" because file names are appended to it directly. The
            ' attribute mask makes hidden, system and directory entries appear in the listing.
            Fichier = Dir(Répertoire, FileAttribute.Directory Or FileAttribute.Archive Or FileAttribute.Hidden Or FileAttribute.System)
            Do While Fichier <> ""
                If Fichier <> "." And Fichier <> ".." Then
                    If (GetAttr(Répertoire & Fichier) And FileAttribute.Directory) = FileAttribute.Directory Then
                        ' The recursive call uses Dir for its own listing, which resets the
                        ' enumeration of this level. That is why the listing restarts below
                        ' instead of calling Dir() again.
                        SupprimeRépertoire(Répertoire & Fichier & "\")
                    Else
                        SetAttr(Répertoire & Fichier, FileAttribute.Normal)
                        Kill(Répertoire & Fichier)
                    End If
                End If
                ' After each deletion the listing is restarted from the first entry and the "."
                ' and ".." entries are skipped. The loop ends when Dir returns an empty string
                ' because nothing is left.
                Fichier = Dir(Répertoire, FileAttribute.Directory Or FileAttribute.Archive Or FileAttribute.Hidden Or FileAttribute.System)
                If Fichier = "." Then Fichier = Dir()
                If Fichier = ".." Then Fichier = Dir()
            Loop
            ' A drive root such as "C:\" is emptied but not removed. Any other directory has its
            ' attributes cleared and is then deleted.
            If Right(Répertoire, 2) <> ":\" Then
                SetAttr(Répertoire, FileAttribute.Normal)
                RmDir(Répertoire)
            End If
            Return True
        Catch Err As Exception
            MessageBox.Show(Err.Message, "", MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    Public Function ping(ByVal adresseIp As String) As Boolean

        ' The request sends a 32-byte ASCII payload with fragmentation forbidden and waits 150 ms.
        ' Any status other than Success, such as a timeout, gives False.
        Dim pingSender As New Ping()
        Dim options As New PingOptions()
        options.DontFragment = True
        Dim data As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
        Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(data)
        Dim timeout As Integer = 150
        Dim reply As PingReply
        Try
            reply = pingSender.Send(adresseIp, timeout, buffer, options)
            If reply.Status = IPStatus.Success Then
                Return True

            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PING", MessageBoxButtons.OK)
            Return False
        End Try
    End Function

    Function EstPair(ByVal n As Long) As Boolean
        ' For negative odd numbers Mod gives -1, which still yields False. Zero counts as even.
        EstPair = (n Mod 2 = 0)
    End Function
    Public Sub resizeImage(ByVal imgPath As String, ByVal picbox As PictureBox, ByVal imgPathDest As String)

        Dim bmp As New Bitmap(imgPath)
        ' The scaled height keeps the source aspect ratio at the picture box width. For example,
        ' an 800x600 image in a 400-wide box gives 600 / 800 = 0.75, so the bitmap is 400x300.
        Dim new_height As Double = CDbl(bmp.Height) / CDbl(bmp.Width)
        Dim new_bmp As New Bitmap(picbox.Width, CInt(picbox.Width * new_height))
        Dim graph As Graphics = Graphics.FromImage(new_bmp)

        ' The image is drawn one pixel wider and taller than the target bitmap, so the drawing
        ' reaches the right and bottom edges.
        graph.DrawImage(bmp, 0, 0, new_bmp.Width + 1, new_bmp.Height + 1)
        graph.Dispose()
        bmp.Dispose()
        picbox.Image = new_bmp

        ' The scaled bitmap is both shown in the picture box and saved to imgPathDest.
        picbox.Image.Save(imgPathDest)

    End Sub
End Class
