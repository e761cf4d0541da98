' Stand-in for the Windows shell's "open" (Process.Start on a document): the file is handed to the
' desktop's opener, xdg-open, without waiting for it.
Namespace Global.System.Diagnostics

    Public Class Process
        Public Shared Function Start(fileName As String) As Process
            Shell("xdg-open """ & fileName & """", AppWinStyle.NormalFocus)
            Return New Process()
        End Function
    End Class

End Namespace
