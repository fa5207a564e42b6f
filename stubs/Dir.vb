' Stand-in for the Visual Basic runtime's Dir where Mono's fails, compiled into Daldeto in its
' place. Mono has no Startup folder, so Form1 looks for its shortcut at "\MPS.lnk", the root, and
' the runtime's Dir throws on a path that starts with a backslash. Such a path is looked up from
' the root, as on Windows; every other path goes to the runtime's Dir as it is.
Module VisualBasicDir
    Function Dir(ByVal PathName As String, ByVal Attributes As FileAttribute) As String
        If PathName.StartsWith("\") Then PathName = "/" & PathName.Substring(1)
        Return FileSystem.Dir(PathName, Attributes)
    End Function
End Module
