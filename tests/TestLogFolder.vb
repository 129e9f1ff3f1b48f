' The tests drive the program's forms, which want one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Log folders that the tests make in a temp folder, with the files' write times set, and the
''' browser window opened on them as File > Open Log Folder... does.
''' </summary>
Public Module TestLogFolder

    Public ReadOnly T0 As New DateTime(2026, 12, 1, 10, 0, 0)

    Public Function NewLogFolder() As DirectoryInfo
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "as logs " + Path.GetRandomFileName()))
    End Function

    Public Sub WriteLog(ByVal Folder As DirectoryInfo, ByVal Name As String, ByVal Text As String, ByVal Written As DateTime)
        Dim LogPath As String = Path.Combine(Folder.FullName, Name)
        File.WriteAllText(LogPath, Text)
        File.SetLastWriteTime(LogPath, Written)
    End Sub

    ''' <summary>
    ''' A Sync with two .txt logs, a FolderSync named by its XML root and a Ping with no response,
    ''' whose ids sort in another order than they ran.
    ''' </summary>
    Public Function NewSampleLogFolder() As DirectoryInfo
        Dim Folder As DirectoryInfo = NewLogFolder()
        WriteLog(Folder, "20-bob-Request.xml", "<Sync><Collection>abc</Collection></Sync>", T0)
        WriteLog(Folder, "20-bob-Response.xml", "<Sync><Subject>Quarterly report</Subject></Sync>", T0.AddSeconds(2.5))
        WriteLog(Folder, "20-bob-Request.txt", "Cmd: Sync" + vbLf + "Resource: Sync: Response (with changes).", T0)
        WriteLog(Folder, "20-bob-Trace.txt", "Lunch at noon", T0)
        WriteLog(Folder, "3-bob-Request.xml", "<FolderSync><SyncKey>a.c</SyncKey></FolderSync>", T0.AddSeconds(60))
        WriteLog(Folder, "3-bob-Response.xml", "<FolderSync><Name>Lunch plans</Name></FolderSync>", T0.AddSeconds(61))
        WriteLog(Folder, "100-alice-Request.xml", "<Ping><Folder>inbox</Folder></Ping>", T0.AddSeconds(120))
        Return Folder
    End Function

    Public Function OpenBrowser(ByVal Folder As DirectoryInfo) As BrowserWindow
        Dim Browser As New BrowserWindow()
        Browser.Show()
        Browser.LogDirectory = Folder
        Return Browser
    End Function

    Public Function RowTexts(ByVal Browser As BrowserWindow) As String()
        Return Browser.ConversationList.Items.Cast(Of ListViewItem)().Select( _
            Function(Row) String.Join("|", Row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(Cell) Cell.Text))).ToArray()
    End Function

    ''' <summary>
    ''' Answers the modal dialogs that open next, one answer each in turn, from a timer that ticks
    ''' in the dialog's own message loop, so that a test never waits on a dialog.
    ''' </summary>
    Public Sub AnswerDialogs(ByVal ParamArray Answers() As Action(Of Form))
        Dim Answered As New List(Of Form)
        Dim DialogTimer As New Timer() With {.Interval = 50}
        AddHandler DialogTimer.Tick, _
            Sub()
                For Each Dialog As Form In Application.OpenForms
                    If Dialog.Modal AndAlso Not Answered.Contains(Dialog) Then
                        Answered.Add(Dialog)
                        If Answered.Count = Answers.Length Then DialogTimer.Dispose()
                        Answers(Answered.Count - 1)(Dialog)
                        Return
                    End If
                Next
            End Sub
        DialogTimer.Start()
    End Sub

    ''' <summary>
    ''' An answer that notes the dialog's caption and closes it with Result.
    ''' </summary>
    Public Function Answer(ByVal Result As DialogResult, ByVal Captions As List(Of String)) As Action(Of Form)
        Return Sub(Dialog)
                   Captions.Add(Dialog.Text)
                   Dialog.DialogResult = Result
               End Sub
    End Function

End Module
