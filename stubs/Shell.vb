' Stand-in for Microsoft.VisualBasic's Shell alone, compiled in only where the OS is not Windows:
' Mono's Shell does not find a program whose path starts with "\", so the path's separators are
' mapped to "/" before the real Shell runs it.
Friend Module Consola
    Friend Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Return Microsoft.VisualBasic.Interaction.Shell(PathName.Replace("\", "/"), Style, Wait, Timeout)
    End Function
End Module
