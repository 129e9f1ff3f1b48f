''' <summary>
''' Drives a BrowserWindow opened on temporary log folders and checks what it shows and does. The
''' checks cover the row texts, the detail tabs, double-click launching, refresh, confirmed
''' clearing, run order, size and duration units, and the XML flags of a ConversationCommand. Each
''' row is read as its cell texts joined by "|": start, end, command, duration, request size,
''' response size, user and id. Dialogs are answered from a timer set up by AnswerDialogs before the
''' click that opens them.
''' </summary>
Public Class BrowserWindowTests

    <Fact>
    Public Sub StartingTheProgramKeepsItsMainWindowOpen()
        ' The executable's path is quoted because it may hold spaces.
        Dim Program As Process = Process.Start("mono", """" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ActiveSyncLogBrowser.exe") + """")
        ' The test passes only if the program is still running after five seconds; it is then
        ' killed so it does not outlive the test.
        Dim Ended As Boolean = Program.WaitForExit(5000)
        If Not Ended Then Program.Kill()
        Assert.False(Ended, "the program ended at start")
    End Sub

    <Fact>
    Public Sub OpeningAFolderListsItsCommandsInRunOrder()
        Using Browser As BrowserWindow = OpenBrowser(NewSampleLogFolder())
            ' The sizes are file byte counts: "<Sync><Collection>abc</Collection></Sync>" is 41
            ' bytes. Rows follow write time (20, then 3, then 100), not id order. Ping 100 has no
            ' response file.
            Assert.Equal(New String() { _
                String.Format("{0}|{1}|Sync|2.5s|41 B|48 B|bob|20", T0, T0.AddSeconds(2.5)), _
                String.Format("{0}|{1}|FolderSync|1.0s|47 B|49 B|bob|3", T0.AddSeconds(60), T0.AddSeconds(61)), _
                String.Format("{0}|No Response|Ping|No Response|35 B|None|alice|100", T0.AddSeconds(120))}, _
                RowTexts(Browser))
        End Using
    End Sub

    <Fact>
    Public Sub SelectingACommandShowsOneTabForEachOfItsExtraLogs()
        Using Browser As BrowserWindow = OpenBrowser(NewSampleLogFolder())
            ' The lambda is called again after each selection, so it reads the current tabs;
            ' sorting makes the check independent of tab order.
            Dim TabNames = Function() Browser.ConversationEntryDetails.TabPages.Cast(Of TabPage)().Select(Function(Tab) Tab.Text).OrderBy(Function(Name) Name)

            ' Items are looked up by row name, which is the command id. Command 20 has Request.txt
            ' and Trace.txt, so it gets one tab for each of them next to Request and Response.
            Browser.ConversationList.Items("20").Selected = True
            Assert.Equal(New String() {"Request", "Request.txt", "Response", "Trace.txt"}, TabNames())

            ' Only two tabs after selecting 3 shows that 20's extra tabs are removed, not kept.
            Browser.ConversationList.Items("3").Selected = True
            Assert.Equal(New String() {"Request", "Response"}, TabNames())
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickingACommandOpensItsXmlRequestInNotepad()
        Dim Folder As DirectoryInfo = NewSampleLogFolder()
        Dim Opened As String = Path.Combine(Folder.FullName, "opened")
        Dim Notepad As String = Path.Combine(NewLogFolder().FullName, "notepad.exe")
        Dim SearchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The script writes its argument count and first argument to Opened, overwriting it on
        ' each run; it sits in its own folder, outside the browsed logs.
        File.WriteAllText(Notepad, "#!/bin/sh" + vbLf + "echo ""$# $1"" > """ + Opened + """" + vbLf)
        Process.Start("chmod", "+x """ + Notepad + """").WaitForExit()
        ' Putting the script's folder first on PATH makes a process started by that name run the
        ' script.
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(Notepad) + ":" + SearchPath)

        ' Adds entry 5, which has a response but no request.
        WriteLog(Folder, "5-bob-Response.xml", "<Sync/>", T0.AddSeconds(200))

        Try
            Using Browser As BrowserWindow = OpenBrowser(Folder)
                ' OnDoubleClick is protected, so it is invoked through reflection to raise the
                ' list's DoubleClick as a user would.
                Dim DoubleClick = Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance). _
                    Invoke(Browser.ConversationList, New Object() {EventArgs.Empty})
                Browser.ConversationList.Items("20").Selected = True
                DoubleClick()

                ' An entry with no request opens nothing. Showing it throws first under Mono, whose
                ' WebBrowser has no Document (README).
                Record.Exception(Sub() Browser.ConversationList.Items("5").Selected = True)
                ' Had this launched anything, the script would overwrite Opened and the assertion
                ' below would fail.
                DoubleClick()
            End Using
            ' The launched script runs on its own, so Opened is polled for up to 100 × 100 ms.
            For Wait As Integer = 1 To 100
                If File.Exists(Opened) Then Exit For
                Threading.Thread.Sleep(100)
            Next

            ' "1 " proves the path, which holds spaces, arrived as a single argument.
            Assert.Equal("1 " + Path.Combine(Folder.FullName, "20-bob-Request.xml"), File.ReadAllText(Opened).Trim())
        Finally
            ' PATH is process-wide, so it is restored even on failure.
            Environment.SetEnvironmentVariable("PATH", SearchPath)
        End Try
    End Sub

    <Fact>
    Public Sub RefreshAddsFilesWrittenSinceTheFolderWasOpened()
        Dim Folder As DirectoryInfo = NewSampleLogFolder()
        Using Browser As BrowserWindow = OpenBrowser(Folder)
            WriteLog(Folder, "100-alice-Response.xml", "<Ping><Status>1</Status></Ping>", T0.AddSeconds(150))
            WriteLog(Folder, "101-alice-Request.xml", "<Ping/>", T0.AddSeconds(160))

            Browser.RefreshToolStripMenuItem.PerformClick()

            Dim Rows As String() = RowTexts(Browser)
            Assert.Equal(4, Rows.Length)
            ' Ping 100 now has its response: 150 s − 120 s gives 30.0s, and
            ' "<Ping><Status>1</Status></Ping>" is 31 bytes.
            Assert.Equal(String.Format("{0}|{1}|Ping|30.0s|35 B|31 B|alice|100", T0.AddSeconds(120), T0.AddSeconds(150)), Rows(2))
            Assert.Equal(String.Format("{0}|No Response|Ping|No Response|7 B|None|alice|101", T0.AddSeconds(160)), Rows(3))
        End Using
    End Sub

    <Fact>
    Public Sub ClearDeletesTheFolderFilesOnlyWhenConfirmed()
        Dim Folder As DirectoryInfo = NewSampleLogFolder()
        Dim Captions As New List(Of String)
        Using Browser As BrowserWindow = OpenBrowser(Folder)
            ' Answering No must leave all seven sample files and the three rows.
            AnswerDialogs(Answer(DialogResult.No, Captions))
            Browser.ClearToolStripMenuItem.PerformClick()
            Assert.Equal(7, Folder.GetFiles().Length)
            Assert.Equal(3, Browser.ConversationList.Items.Count)

            AnswerDialogs(Answer(DialogResult.Yes, Captions))
            Browser.ClearToolStripMenuItem.PerformClick()
            ' One caption per click shows that each Clear asks exactly once.
            Assert.Equal({"Confirm Clear Request", "Confirm Clear Request"}, Captions)
            Assert.Empty(Folder.GetFiles())
            Assert.Equal(0, Browser.ConversationList.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RunOrderPutsResponseOnlyEntriesFirstThenRequestsByTime()
        Dim Folder As DirectoryInfo = NewLogFolder()
        WriteLog(Folder, "1-bob-Request.xml", "<Sync/>", T0.AddSeconds(10))
        WriteLog(Folder, "1-bob-Response.xml", "<Sync/>", T0.AddSeconds(11))
        WriteLog(Folder, "2-bob-Request.xml", "<Ping/>", T0)
        WriteLog(Folder, "3-bob-Response.xml", "<Sync/>", T0.AddSeconds(5))
        WriteLog(Folder, "4-bob-Request.xml", "<Sync/>", T0.AddSeconds(20))
        WriteLog(Folder, "4-bob-Response.xml", "<Sync/>", T0.AddSeconds(21))

        Using Browser As BrowserWindow = OpenBrowser(Folder)
            ' Response-only 3 comes first although 2's request is older. Then 2, 1 and 4 follow
            ' their request times (0 s, 10 s and 20 s).
            Assert.Equal(New String() {"3", "2", "1", "4"}, Browser.CommandSequence.Select(Function(Command) Command.Id))
            Assert.Equal(New String() {"3", "2", "1", "4"}, Browser.ConversationList.Items.Cast(Of ListViewItem)().Select(Function(Row) Row.Name))
        End Using
    End Sub

    <Fact>
    Public Sub SizesAndDurationsAreShownInTheirUnits()
        Dim Folder As DirectoryInfo = NewLogFolder()
        WriteLog(Folder, "1-bob-Request.xml", "", T0)
        WriteLog(Folder, "1-bob-Response.xml", New String("x"c, 1536), T0.AddMilliseconds(2460))
        WriteLog(Folder, "2-bob-Request.xml", New String("x"c, 1024), T0.AddSeconds(10))
        WriteLog(Folder, "2-bob-Response.xml", New String("x"c, 1000000), T0.AddSeconds(10))
        WriteLog(Folder, "3-bob-Response.xml", New String("x"c, 1000), T0.AddSeconds(20))

        Using Browser As BrowserWindow = OpenBrowser(Folder)
            ' Keeps the duration, request size and response size cells.
            Dim Columns = RowTexts(Browser).Select(Function(Row) String.Join("|", Row.Split("|"c).Skip(3).Take(3)))
            ' 1000 stays in bytes and 1024 also stays "1024 B". An empty file is "Empty", 1536
            ' bytes is "1.5 KB", 1000000 bytes is "977 KB", and 2460 ms shows as "2.5s".
            Assert.Equal(New String() {"No Request|None|1000 B", "2.5s|Empty|1.5 KB", "0.0s|1024 B|977 KB"}, Columns)
        End Using
    End Sub

    <Fact>
    Public Sub LogsThatAreNotXmlAreMarkedSo()
        Dim Folder As DirectoryInfo = NewLogFolder()
        WriteLog(Folder, "1-bob-Request.xml", "not <xml", T0)
        WriteLog(Folder, "1-bob-Response.xml", "<Sync/>", T0)
        WriteLog(Folder, "2-bob-Request.xml", "<Ping/>", T0)
        WriteLog(Folder, "2-bob-Response.xml", "not <xml", T0)
        WriteLog(Folder, "3-bob-Request.xml", "<Ping/>", T0)

        Dim NotXmlRequest As New ConversationCommand(New FileInfo(Path.Combine(Folder.FullName, "1-bob-Request.xml")))
        ' Named by the request's root, "Ping", although its response is not XML.
        Dim NotXmlResponse As New ConversationCommand(New FileInfo(Path.Combine(Folder.FullName, "2-bob-Request.xml")))
        Dim NoResponse As New ConversationCommand(New FileInfo(Path.Combine(Folder.FullName, "3-bob-Request.xml")))

        Assert.Equal({False, True}, {NotXmlRequest.RequestIsXml, NotXmlRequest.ResponseIsXml})
        Assert.Equal({True, False}, {NotXmlResponse.RequestIsXml, NotXmlResponse.ResponseIsXml})
        Assert.Equal("Ping", NotXmlResponse.Name)
        Assert.False(NoResponse.ResponseIsXml)
    End Sub

End Class
