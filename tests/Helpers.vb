Imports System.IO.Compression
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on the one thread that owns every window, presses the program's controls, and
''' answers the modal windows it opens.
''' </summary>
Module UI
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)()
    Private ReadOnly UIThread As Threading.Thread = StartUIThread()
    Private ReadOnly Pending As New List(Of Timer)()

    Private Function StartUIThread() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each job As Action In Work.GetConsumingEnumerable()
                                              job()
                                          Next
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Runs the body on the window thread, then disposes every window still open. A modal window
    ''' that no answer closes within 30 seconds is closed, and the test fails.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim unanswered As String = Nothing
        Using done As New Threading.ManualResetEventSlim()
            Work.Add(Sub()
                         Dim watchdog As New Timer() With {.Interval = 30000}
                         AddHandler watchdog.Tick, Sub()
                                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                                           unanswered = f.GetType().Name & " " & f.Text
                                                           f.Close()
                                                       Next
                                                   End Sub
                         watchdog.Start()
                         Try
                             body()
                         Catch ex As Exception
                             failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         Finally
                             watchdog.Dispose()
                             Pending.ForEach(Sub(t) t.Dispose())
                             Pending.Clear()
                             For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                 f.Dispose()
                             Next
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
        Assert.True(unanswered Is Nothing, "no answer closed " & unanswered)
    End Sub

    ''' <summary>
    ''' The next time a visible window of type T (that fits the match, if one is given) is open, runs
    ''' answer on it once.
    ''' </summary>
    Public Sub Answer(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal match As Func(Of T, Boolean) = Nothing)
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim found As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (match Is Nothing OrElse match(f)))
                                   If found Is Nothing Then Exit Sub
                                   timer.Dispose()
                                   Pending.Remove(timer)
                                   answer(found)
                               End Sub
        Pending.Add(timer)
        timer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box (MsgBox, MessageBox.Show): records its text and closes it.
    ''' </summary>
    Public Sub AnswerMessage(ByVal messages As List(Of String))
        Answer(Of Form)(Sub(box)
                            messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box)))
                            box.Close()
                        End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
    End Sub

    ''' <summary>
    ''' Answers the next folder dialog: picks the folder and presses OK, or presses Cancel when the
    ''' folder is Nothing.
    ''' </summary>
    Public Sub AnswerFolder(ByVal folder As String)
        Answer(Of Form)(Sub(dialog)
                            ' Mono's dialog keeps the folder picked in its tree in the selectedPath field.
                            Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().First()
                            Dim hidden As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                            Dim browser As Object = tree.GetType().GetField("parentDialog", hidden).GetValue(tree)
                            If folder IsNot Nothing Then browser.GetType().GetField("selectedPath", hidden).SetValue(browser, folder)
                            dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = If(folder Is Nothing, "Cancel", "OK")).PerformClick()
                        End Sub, Function(f) f.GetType().Name = "DialogForm")
    End Sub

    ''' <summary>
    ''' Raises a control's protected event method, as the mouse would: OnClick, OnMouseDown, ...
    ''' </summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    Public Sub Click(ByVal target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Lets the window thread handle its messages until the condition holds or time runs out.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 10000) As Boolean
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until condition()
            If watch.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' The main window as the program opens it once the key check is past.
    ''' </summary>
    Public Function OpenMain() As frmMain
        Dim main As frmMain = frmMain.DefInstance
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' What a control paints, as a picture of its size.
    ''' </summary>
    Public Function Snapshot(ByVal target As Control) As Bitmap
        Dim picture As New Bitmap(target.Width, target.Height)
        target.DrawToBitmap(picture, New Rectangle(0, 0, target.Width, target.Height))
        Return picture
    End Function

    ''' <summary>
    ''' What the screen shows of a control.
    ''' </summary>
    Public Function ScreenShot(ByVal target As Control) As Bitmap
        Dim picture As New Bitmap(target.Width, target.Height)
        Using g As Graphics = Graphics.FromImage(picture)
            g.CopyFromScreen(target.PointToScreen(Point.Empty), Point.Empty, target.Size)
        End Using
        Return picture
    End Function
End Module

''' <summary>
''' ImageDB beside the program, with records made the way the README adds them.
''' </summary>
Module Data
    Public ReadOnly Property ProgramFolder() As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>
    ''' A new, empty ImageDB made from the schema that ships with the program.
    ''' </summary>
    Public Sub NewImageDB()
        Dim file As String = Path.Combine(ProgramFolder, "ImageDB.mdb")
        IO.File.Delete(file)
        Using db As New SqliteConnection("Data Source=" & file)
            db.Open()
            Using schema As New SqliteCommand(IO.File.ReadAllText(Path.Combine(ProgramFolder, "ImageDB.sql")), db)
                schema.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Sub AddRecord(ByVal category As String, ByVal fileName As String, ByVal memo1 As String, ByVal memo2 As String, ByVal memo3 As String, ByVal binData As Byte(), ByVal vbp As Byte())
        Using db As New SqliteConnection("Data Source=" & Path.Combine(ProgramFolder, "ImageDB.mdb"))
            db.Open()
            Using insert As New SqliteCommand("INSERT INTO imagenet9 VALUES (?, ?, ?, ?, ?, ?, ?)", db)
                For Each value As Object In New Object() {category, fileName, memo1, memo2, memo3, binData, vbp}
                    insert.Parameters.Add(New SqliteParameter() With {.Value = value})
                Next
                insert.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A zip of the named files.
    ''' </summary>
    Public Function Zip(ByVal files As Dictionary(Of String, Byte())) As Byte()
        Using buffer As New MemoryStream()
            Using archive As New ZipArchive(buffer, ZipArchiveMode.Create, True)
                For Each file As KeyValuePair(Of String, Byte()) In files
                    Using entry As Stream = archive.CreateEntry(file.Key).Open()
                        entry.Write(file.Value, 0, file.Value.Length)
                    End Using
                Next
            End Using
            Return buffer.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' A record's BinData: a zip holding a one-colour JPEG picture as TempFig.jpg.
    ''' </summary>
    Public Function PictureZip(ByVal width As Integer, ByVal height As Integer, ByVal colour As Color) As Byte()
        Using picture As New Bitmap(width, height), jpeg As New MemoryStream()
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(colour)
            End Using
            picture.Save(jpeg, Imaging.ImageFormat.Jpeg)
            Return Zip(New Dictionary(Of String, Byte()) From {{"TempFig.jpg", jpeg.ToArray()}})
        End Using
    End Function

    ''' <summary>
    ''' The Temp folder the program works in (ApriPath\Temp), in "/" form.
    ''' </summary>
    Public Function TempFolder() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.Templates) & "/Temp"
    End Function

    ''' <summary>
    ''' A new empty folder for a test's own files.
    ''' </summary>
    Public Function ScratchFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "vbspecial9-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
