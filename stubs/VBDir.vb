' Stand-in for Visual Basic's Dir: Mono's runtime lists nothing for the root "\", so that path is
' handed on as "/"; every other call goes to the runtime's own Dir.
Public Module VBDir

    Public Function Dir() As String
        Return FileSystem.Dir()
    End Function

    Public Function Dir(ByVal PathName As String, Optional ByVal Attributes As FileAttribute = FileAttribute.Normal) As String
        If PathName = "\" Then PathName = "/"
        Return FileSystem.Dir(PathName, Attributes)
    End Function
End Module
