''' <summary>
''' Holds Win32 and zip DLL declarations, path and string helpers, and routines that pack or unpack
''' a temporary image and a source folder. The public Image_ and Source_ routines set module-level
''' paths under ApriPath\Temp and pass them to private routines, which build quoted command lines
''' for the Zip or Unzip function. Any failure shows a message box with the returned code in hex.
''' The public fields are state shared across calls: ApriPath must hold the application folder,
''' TmpDir the folder to pack, and UseDir, GetDir and SubNO decide where each unpacked source lands.
''' </summary>
Module ModApi
    ''' <summary>
    ''' Handles and sizes are declared As Integer, which fits 32-bit handles and pointers.
    ''' </summary>
    Public Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
    Public Declare Function Zip Lib "ZIP32J" (ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal SzOutput As String, ByVal dwSize As Integer) As Integer
    Public Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal x As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    Public Declare Function PlgBlt Lib "gdi32" (ByVal hdcDest As Integer, ByRef lpPoint As POINTAPI, ByVal hdcSrc As Integer, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hbmMask As Integer, ByVal xMask As Integer, ByVal yMask As Integer) As Integer

    ''' <summary>
    ''' Folder dialog flags for BROWSEINFO.ulFlags; the BIF_ values are bit flags and may be
    ''' combined with Or.
    ''' </summary>
    Private Const MAX_PATH As Short = 260
    Private Const BIF_BROWSEFORCOMPUTER As Short = 4096
    Private Const BIF_BROWSEFORPRINTER As Short = 8192
    Private Const BIF_BROWSEINCLUDEFILES As Short = 16384
    Private Const BIF_DONTGOBELOWDOMAIN As Short = 2
    Private Const BIF_RETURNFSANCESTORS As Short = 8
    Private Const BIF_RETURNONLYFSDIRS As Short = 1
    Private Const BIF_STATUSTEXT As Short = 4
    Private Const SC_SCREENSAVE As Integer = 61760
    Private Const SWP_HIDEWINDOW As Short = 128
    Private Const SWP_SHOWWINDOW As Short = 64

    Declare Function SearchPath Lib "kernel32" Alias "SearchPathA" (ByVal lpPath As String, ByVal lpFileName As String, ByVal lpExtension As String, ByVal nBufferLength As Integer, ByVal lpBuffer As String, ByVal lpFilePart As String) As Integer

    Public Const SW_SHOWNORMAL As Short = 1
    Public Const HTCAPTION As Short = 2
    Public Const WM_NCLBUTTONDOWN As Short = 161

    ''' <summary>
    ''' Shared paths and names read and written by the routines below and by other parts of the
    ''' program.
    ''' </summary>
    Public Ok As Boolean
    Public DB_Path As String
    Public TmpDir As String
    Public GetVBP_Name As String
    Public GetVBP As String
    Public GetDir As String
    Public UseDir As String
    Public UseFile As String
    Public Get_Type As String
    Public UseLastDir As String

    ''' <summary>
    ''' kbByte is not allocated until kbArray.Initialize is called.
    ''' </summary>
    Public kbArray As KeyboardBytes
    Public Pt As POINTAPI

    Public ApriPath As String
    Public SubPath As String

    ''' <summary>
    ''' Counts calls to Source_Data_UNZIP; 0 means the next unpack is the first one.
    ''' </summary>
    Public SubNO As Integer
    ''' <summary>
    ''' Scratch paths that each public pack or unpack routine overwrites before use.
    ''' </summary>
    Private File_ZIP_Path As String
    Private File_Path As String
    Private File_UNZIP_Path As String
    Private Dir_ZIP_Path As String
    Private Dir_Path As String
    Private Dir_UNZIP_Path As String

    'Get highest directory Path
    Public Function GetDirectoryMemberSplit(ByRef FileName As String, ByRef MakeDir As String, ByRef MakeFile As String) As String
        Dim File As String
        Dim Directory As String
        Dim ExtLength As Short
        Dim NameLength As Short
        MakeDir = ""
        MakeFile = ""
        File = ""
        Directory = ""

        ExtLength = 0
        NameLength = 0

        ' Walks back from the last character until it meets a backslash. ExtLength keeps only the
        ' first dot met from the end, as the extension length including the dot.
        While Not Mid(FileName, Len(FileName) - NameLength, 1) = "\" Or Len(FileName) <= NameLength
            NameLength = NameLength + 1
            If (Mid(FileName, Len(FileName) - NameLength, 1) = "." And ExtLength = 0) Then
                ExtLength = NameLength + 1
            End If
        End While

        ' For "C:\a\pic.jpg" the walk stops at 7 and ExtLength is 4, so Directory is "C:\a\" with
        ' its trailing backslash, MakeFile is "pic.jpg" and MakeDir is "pic". With no dot, ExtLength
        ' stays 0 and MakeDir is the whole name.
        Directory = Left(FileName, Len(FileName) - NameLength)
        File = Right(FileName, NameLength)
        MakeFile = File
        MakeDir = Left(File, (Len(File) - ExtLength))
        GetDirectoryMemberSplit = Directory
    End Function

    ''' <summary>
    ''' Finds the last backslash by repeating InStr from just past each match. For "C:\a\b.txt" n2
    ''' ends at 5 and the result is "b.txt". With no backslash n2 stays 0, so t comes back
    ''' unchanged.
    ''' </summary>
    Public Function Get_FileName(ByRef t As String) As String
        Dim n1 As Integer
        Dim n2 As Integer
        Get_FileName = t
        n1 = InStr(t, "\")
        While n1
            n2 = n1
            n1 = InStr(n2 + 1, t, "\")
        End While
        If n2 > 0 Then
            Get_FileName = Mid(t, n2 + 1)
        End If
    End Function

    ''' <summary>
    ''' Packs ApriPath\Temp\TempFig.jpg alone into ImageVB6.zip in the same folder.
    ''' </summary>
    Public Sub Image_Data_ZIP()
        File_ZIP_Path = ApriPath + "\Temp\ImageVB6.zip"
        File_Path = ApriPath + "\Temp\TempFig.jpg"
        File_ZIP(File_Path, File_ZIP_Path)
    End Sub

    ''' <summary>
    ''' Unpacks the image archive into ApriPath\Temp\, where TempFig.jpg was packed from.
    ''' </summary>
    Public Sub Image_Data_UNZIP()
        File_ZIP_Path = ApriPath + "\Temp\ImageVB6.ZIP"
        File_UNZIP_Path = ApriPath + "\Temp\"
        File_UNZIP(File_ZIP_Path, File_UNZIP_Path)
    End Sub

    Public Sub Source_Data_ZIP()
        ' Packs every file under TmpDir into ApriPath\Temp\VB6.zip.
        Dir_ZIP_Path = ApriPath + "\Temp\VB6.zip"
        Dir_Path = TmpDir
        Dir_ZIP(Dir_Path, Dir_ZIP_Path)
    End Sub

    ''' <summary>
    ''' The first call unpacks into UseDir\GetDir and also moves UseDir there, so later calls nest
    ''' inside it. With UseDir "D:\w" and GetDir "proj", call one goes to "D:\w\proj", call two to
    ''' "D:\w\proj\SUB001" and call three to "...\SUB002". Format pads SubNO to three digits.
    ''' </summary>
    Public Sub Source_Data_UNZIP()
        If (SubNO = 0) Then
            SubPath = UseDir + "\" + GetDir
            UseDir = UseDir + "\" + GetDir
        Else
            SubPath = UseDir + "\" + "SUB" + Format(SubNO, "000")
        End If
        SubNO = SubNO + 1
        Dir_ZIP_Path = ApriPath + "\Temp\VB6.ZIP"
        Dir_UNZIP_Path = SubPath + "\"
        Dir_UNZIP(Dir_ZIP_Path, Dir_UNZIP_Path)
    End Sub

    ' Makes a zip file of one file
    Private Sub File_ZIP(ByRef File_Path As String, ByRef File_ZIP_Path As String)
        Dim cmdlin As String
        Dim Device As String
        Dim File As String
        Device = ""
        File = ""
        ' Sends the directory part, ending in a backslash, and the bare file name as separate
        ' arguments, so the archive holds the name without its folder.
        Device = GetDirectoryMemberSplit(File_Path, Device, File)

        cmdlin = "-r -1 -q " + Chr(34) + File_ZIP_Path + Chr(34) + " " + Chr(34) + Device + Chr(34) + " " + Chr(34) + File + Chr(34)
        Call Zipcmp(cmdlin, File_ZIP_Path)
    End Sub

    ' Makes a zip file of one folder
    Private Sub Dir_ZIP(ByRef Dir_Path As String, ByRef Dir_ZIP_Path As String)
        Dim cmdlin As String
        ' The folder is quoted with a trailing backslash, and *.* is added after the closing quote
        ' so that -r picks up all files beneath it.
        cmdlin = "-r -1 -q " + Chr(34) + Dir_ZIP_Path + Chr(34) + " " + Chr(34) + Dir_Path + "\"
        cmdlin = cmdlin + Chr(34) + " *.*"
        Call Zipcmp(cmdlin, Dir_ZIP_Path)
    End Sub

    ' Compresses with the given command line
    Private Sub Zipcmp(ByRef cmdlin As String, ByRef FileName As String)
        Dim ret As Integer
        Dim Sz_Out As String = Nothing
        ' Any existing archive is deleted first, so the result holds only the files from this
        ' command line.
        If Dir(FileName) <> "" Then
            Kill(FileName)
        End If
        ' The main form's handle is passed as the owner window. A null output buffer with size 0
        ' means no text output is collected.
        ret = Zip(frmMain.DefInstance.Handle.ToInt32, cmdlin, Sz_Out, 0)
        ' A nonzero return counts as failure; 0 is success.
        If ret Then
            Call MsgBox("圧縮に失敗しました。Error Code:0x" + Hex(ret), MsgBoxStyle.Critical, "Failed")
        End If
    End Sub

    Private Sub File_UNZIP(ByRef FileName As String, ByRef File_UNZIP_Path As String)
        Call ZipExtract(FileName, File_UNZIP_Path)
    End Sub

    Private Sub Dir_UNZIP(ByRef FileName As String, ByRef Dir_UNZIP_Path As String)
        Call ZipExtract(FileName, Dir_UNZIP_Path)
    End Sub

    Private Sub ZipExtract(ByRef FileName As String, ByRef UNZIP_Path As String)
        Dim cmdlin As String
        Dim ret As Integer
        Dim Sz_Out As String = Nothing
        ' Extracts every entry (*.*) of the archive into UNZIP_Path. Both paths are quoted so
        ' spaces survive.
        cmdlin = "-x -o -q --i " + Chr(34) + FileName + Chr(34) + " " + Chr(34) + UNZIP_Path + Chr(34) + " *.*"
        ret = Unzip(frmMain.DefInstance.Handle.ToInt32, cmdlin, Sz_Out, 0)
        If ret Then
            Call MsgBox("解凍に失敗しました。Error Code:0x" + Hex(ret), MsgBoxStyle.Critical, "Failed")
        End If
    End Sub


    ' The folder part of a path
    Public Function GetFilePath(ByVal strString As String, Optional ByVal AddSlash As Boolean = True) As String
        ' Uses InStrRev to find the last backslash. For "C:\a\b.txt" the result is "C:\a\" with
        ' AddSlash, or "C:\a" without. A string with no backslash is returned whole.
        Dim intEnd As Integer

        intEnd = InStrRev(strString, "\")
        If intEnd > 0 Then
            If AddSlash Then
                GetFilePath = Mid(strString, 1, intEnd)
            Else
                GetFilePath = Mid(strString, 1, intEnd - 1)
            End If
        Else
            GetFilePath = strString
        End If

    End Function

    ' Conversion from a null-terminated string
    Public Function DelNullChr(ByVal strBuffer As String) As String
        ' Keeps only the text before the first null, so "abc" followed by nulls from an API buffer
        ' gives "abc".
        If InStr(strBuffer, vbNullChar) > 0 Then
            DelNullChr = Left(strBuffer, InStr(strBuffer, vbNullChar) - 1)
        Else
            DelNullChr = strBuffer
        End If
    End Function

    ' Whether a file exists
    Public Function IsFileExist(ByVal strFileName As String) As Boolean
        Dim ret As Integer
        Dim path As String = Nothing, dirs As String = Nothing

        ' The call passes a zero buffer length and looks only at the return value: 0 means the
        ' search found nothing, and any other value means the file was found.
        ret = SearchPath("", strFileName, "", 0, path, dirs)
        If ret = 0 Then
            IsFileExist = False
            Exit Function
        End If

        IsFileExist = True
    End Function

    ' Keyboard  Structure
    Public Structure KeyboardBytes
        ''' <summary>
        ''' VBFixedArray(255) gives indices 0 to 255, 256 bytes, one for each virtual key code.
        ''' Initialize allocates the same size.
        ''' </summary>
        <VBFixedArray(255)> Public kbByte() As Byte
        Public Sub Initialize()
            ReDim kbByte(255)
        End Sub
    End Structure
    ' API folder selection dialog

    ' BrowseInfo structure
    Private Structure BROWSEINFO
        Dim hwndOwner As Integer
        Dim pidlRoot As Integer
        Dim pszDisplayName As Integer
        Dim lpszTitle As Integer
        Dim ulFlags As Integer
        Dim lpfnCallback As Integer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure

    ' Bitmap structure

    Private Structure Bitmap
        Dim bmType As Integer
        Dim bmWidth As Integer
        Dim bmHeight As Integer
        Dim bmWidthBytes As Integer
        Dim bmPlanes As Short
        Dim bmBitsPixel As Short
        Dim bmBits As Integer
    End Structure

    ' winpos structure
    Public Structure POINTAPI
        Dim x As Integer
        Dim Y As Integer
    End Structure

    ' mouse pointer
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer

    '  freepidl
    Private Declare Sub CoTaskMemFree Lib "ole32.dll" (ByVal hMem As Integer)
    ' stringconcatenate (strcat)
    Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
    ' active window handle

    Private Declare Function GetActiveWindow Lib "user32" () As Integer
    ' get path API name

    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
    ' browsefolder API name

    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpBI As BROWSEINFO) As Integer

End Module
