' Stand-in, compiled into SerialDiag only when not building on Windows: Mono's Help.ShowHelp does
' nothing, so this opens the help file in Debian's xchm. Being in the root namespace, it wins over
' the imported System.Windows.Forms.Help in name lookup.
Public Class Help
    Public Shared Sub ShowHelp(ByVal parent As Control, ByVal url As String)
        Process.Start("xchm", """" & url.Replace("\", "/") & """")
    End Sub
End Class
