' Stand-in for the shell32 calls that need Windows: the special-folder lookup
' (SHGetSpecialFolderLocation, SHGetPathFromIDList) and ShellExecute, which hands a file to the
' host's opener.
Public Module Shell32

    ''' <summary>
    ''' Gives an item id that names the CSIDL folder nFolder (.NET's SpecialFolder numbers are the
    ''' CSIDLs); it is one more than the CSIDL, so that the desktop (0) is not a null id.
    ''' </summary>
    Public Function SHGetSpecialFolderLocation(ByVal hWndOwner As Integer, ByVal nFolder As Integer, ByRef ppidl As Integer) As Integer
        ppidl = nFolder + 1
        Return 0
    End Function

    ''' <summary>
    ''' Puts the folder's path, with slashes turned to backslashes and Chr(0) after it, into
    ''' pszPath; returns 0 when the folder has no path here.
    ''' </summary>
    Public Function SHGetPathFromIDList(ByVal pidl As Integer, ByRef pszPath As String) As Integer
        Dim path As String = Environment.GetFolderPath(CType(pidl - 1, Environment.SpecialFolder)).Replace("/", "\")
        pszPath = path & Chr(0)
        Return If(path = "", 0, 1)
    End Function

    ''' <summary>
    ''' Hands the file, with the program's backslashes turned to "/", to the host's opener
    ''' (xdg-open) and returns 42, a value over 32 as on success; returns ERROR_FILE_NOT_FOUND (2)
    ''' when there is no such file and SE_ERR_NOASSOC (31) when no opener can be started.
    ''' </summary>
    Public Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Dim file As String = lpFile.Replace("\", "/")
        If Not IO.File.Exists(file) Then Return 2
        Try
            ' Mono's Process.Start with UseShellExecute finds xdg-open here but does not start it,
            ' so the opener is started by name.
            Diagnostics.Process.Start("xdg-open", """" & file & """").Dispose()
        Catch ex As ComponentModel.Win32Exception
            Return 31
        End Try
        Return 42
    End Function
End Module
