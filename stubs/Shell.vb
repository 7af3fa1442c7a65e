' Stand-in for one member of Microsoft.VisualBasic under Mono: Interaction.Shell there does not
' take the program's Windows paths. This Shell, compiled into the program, binds the first
' commit's calls unchanged and hands the command, with "/" for "\", to the real Shell.
Module ShellStandIn
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus) As Integer
        Return Interaction.Shell(Replace(PathName, "\", "/"), Style)
    End Function
End Module
