' Stand-in for ADODB (ActiveX Data Objects) with the Jet OLE DB provider, which need Windows: the
' database file named by Data Source is opened with Mono.Data.Sqlite. Only the members the program
' calls are here; the enum values are ADO's.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum DataTypeEnum
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenKeyset = 1
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockOptimistic = 3
    End Enum

    Public Enum StreamTypeEnum
        adTypeBinary = 1
    End Enum

    Public Enum SaveOptionsEnum
        adSaveCreateOverWrite = 2
    End Enum

    Public Class Connection
        Friend Db As SqliteConnection

        ''' <summary>
        ''' Opens the file named by Data Source (backslashes turned to "/"); fails when it is missing.
        ''' </summary>
        Public Sub Open(ByVal ConnectionString As String)
            Dim settings As New Common.DbConnectionStringBuilder()
            settings.ConnectionString = ConnectionString
            Dim path As String = CStr(settings("Data Source")).Replace("\", "/")
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Could not find file '" & path & "'.", path)
            Db = New SqliteConnection("Data Source=" & path)
            Db.Open()
        End Sub

        Public Sub Close()
            Db.Close()
        End Sub
    End Class

    Public Class Parameter
        Public Value As Object
    End Class

    Public Class ParameterList
        Inherits List(Of Parameter)

        Public Sub Append(ByVal Item As Parameter)
            Add(Item)
        End Sub
    End Class

    ''' <summary>
    ''' CommandText marks each value with ?, bound in the order the parameters were appended.
    ''' </summary>
    Public Class Command
        Public ActiveConnection As Connection
        Public CommandText As String
        Public ReadOnly Parameters As New ParameterList()

        Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
            Return New Parameter With {.Value = Value}
        End Function
    End Class

    Public Class Field
        Public ReadOnly Value As Object

        Friend Sub New(ByVal Value As Object)
            Me.Value = Value
        End Sub
    End Class

    ''' <summary>
    ''' Holds every row the command returned, with the current row from the first to past the last.
    ''' </summary>
    Public Class Recordset
        Private ReadOnly Rows As New DataTable()
        Private Position As Integer

        Public Sub Open(ByVal Source As Command, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified)
            Using query As New SqliteCommand(Source.CommandText, Source.ActiveConnection.Db)
                For Each p As Parameter In Source.Parameters
                    query.Parameters.Add(New SqliteParameter() With {.Value = p.Value})
                Next
                Rows.Load(query.ExecuteReader())
            End Using
            Position = 0
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return Position >= Rows.Rows.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount() As Integer
            Get
                Return Rows.Rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields(ByVal Name As String) As Field
            Get
                Return New Field(Rows.Rows(Position)(Name))
            End Get
        End Property

        Public Sub MoveNext()
            Position += 1
        End Sub

        Public Sub Close()
            Rows.Clear()
        End Sub
    End Class

    Public Class Stream
        Public Type As StreamTypeEnum
        Private Buffer As IO.MemoryStream

        Public Sub Open()
            Buffer = New IO.MemoryStream()
        End Sub

        Public Sub Write(ByVal Data As Byte())
            Buffer.Write(Data, 0, Data.Length)
        End Sub

        ''' <summary>
        ''' Writes what was written since Open to the file, replacing any file already there.
        ''' </summary>
        Public Sub SaveToFile(ByVal FileName As String, ByVal Options As SaveOptionsEnum)
            IO.File.WriteAllBytes(FileName, Buffer.ToArray())
        End Sub

        Public Sub Close()
            Buffer = Nothing
        End Sub
    End Class
End Namespace
