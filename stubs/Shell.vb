' Stand-in for Microsoft.VisualBasic's Shell, compiled into the program where the build is not on
' Windows: under Mono, Process.Start fails on a program path written with backslashes, and on a
' relative one. The quoted program path at the start of the command gets slashes and is made full;
' the arguments pass unchanged.
Module MonoShell
    Function Shell(ByVal PathName As String, ByVal Style As AppWinStyle, ByVal Wait As Boolean, Optional ByVal Timeout As Integer = -1) As Integer
        Dim ProgramEnd As Integer = PathName.IndexOf(ControlChars.Quote, 1)
        Dim Program As String = IO.Path.GetFullPath(PathName.Substring(1, ProgramEnd - 1).Replace("\", "/"))
        Return Interaction.Shell(ControlChars.Quote + Program + PathName.Substring(ProgramEnd), Style, Wait, Timeout)
    End Function
End Module
