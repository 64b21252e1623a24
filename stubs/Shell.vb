' Stand-in for Visual Basic's Shell off Windows (see ../shared/STANDINS.md, fact 4): Mono's Shell starts
' the first word of the line as a program and cannot start a .bat file, so such a line is run as
' "CMD /C <line>", as Windows does. Any other line goes to Interaction.Shell unchanged.
Public Module BatchShell
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        If PathName.Split(" "c)(0).EndsWith(".bat", StringComparison.OrdinalIgnoreCase) Then PathName = "CMD /C " & PathName
        Return Interaction.Shell(PathName, Style, Wait, Timeout)
    End Function
End Module
