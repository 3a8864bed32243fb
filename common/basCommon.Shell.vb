Option Strict Off
Option Explicit On

Partial Module basCommon
    ''' <summary>
    ''' The programs hand their own Windows paths ("...\Doc\x.xlsx") to the opener FindExecutable names. Mono maps
    ''' backslashes only in its own file calls (MONO_IOMAP), not for the program it starts, so on a system whose
    ''' separator is "/" the command's backslashes are turned before Microsoft.VisualBasic's Shell runs it.
    ''' </summary>
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        If IO.Path.DirectorySeparatorChar = "/"c Then PathName = PathName.Replace("\"c, "/"c)
        Return Interaction.Shell(PathName, Style, Wait, Timeout)
    End Function
End Module
