''' <summary>
''' The folder chooser: BrowseForFolder shows the host's folder dialog titled with the message and
''' returns the chosen folder in the program's backslash form with a trailing "\", or "" on cancel.
''' </summary>
Public Class cDHBrowseForFolder

    Public Enum BROWSE_TYPE
        BrowseForEverything
    End Enum

    ''' <summary>
    ''' CSIDL numbers, which are .NET's SpecialFolder numbers too.
    ''' </summary>
    Public Enum FOLDER_TYPE
        CSIDL_DESKTOP = 0
    End Enum

    Public Property StartDir() As String
    Public Property UseNewUI() As Boolean
    Public Property EditBox() As Boolean

    Public Function BrowseForFolder(ByVal hwnd As Integer, ByVal title As String, ByVal browseType As BROWSE_TYPE, ByVal rootFolder As FOLDER_TYPE) As String
        Using dialog As New FolderBrowserDialog()
            dialog.Description = title
            dialog.RootFolder = CType(rootFolder, Environment.SpecialFolder)
            If dialog.ShowDialog(Control.FromHandle(New IntPtr(hwnd))) <> DialogResult.OK Then Return ""
            Return dialog.SelectedPath.Replace("/", "\") & "\"
        End Using
    End Function
End Class
