' Stand-in for UNZIP32's UnZip, a Windows library: it reads the command line that the program builds
' (-x -o -q --i "archive" "destination\" *.*) and extracts every member of the archive into the
' destination with System.IO.Compression.
Imports System.IO.Compression

Public Module Unzip32

    ''' <summary>
    ''' Extracts every member, overwriting files already there and making the folders it needs;
    ''' returns 0, or 1 when the archive cannot be read.
    ''' </summary>
    Public Function Unzip(ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal SzOutput As String, ByVal dwSize As Integer) As Integer
        ' The quoted arguments are the second and fourth pieces between quotes.
        Dim pieces() As String = szCmdLine.Split(""""c)
        Dim destination As String = pieces(3).Replace("\", "/")
        Try
            Using archive As ZipArchive = ZipFile.OpenRead(pieces(1).Replace("\", "/"))
                For Each entry As ZipArchiveEntry In archive.Entries
                    Dim target As String = IO.Path.Combine(destination, entry.FullName)
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                    If entry.Name <> "" Then entry.ExtractToFile(target, True)
                Next
            End Using
        Catch ex As Exception When TypeOf ex Is IO.InvalidDataException OrElse TypeOf ex Is IO.IOException
            Return 1
        End Try
        Return 0
    End Function
End Module
