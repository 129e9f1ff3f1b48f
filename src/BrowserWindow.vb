' A WinForms browser for a folder of request and response log files: it groups files into commands
' by id, lists them in run order, and shows each selected command's request, response and extra
' logs in browser tabs. Setting LogDirectory clears and reloads everything, while Refresh only
' merges in what changed, so the Commands dictionary and the ConversationList rows stay paired by
' command id (the row's Name). Search walks commands in run order starting after the current
' selection, and the menu items for clear, refresh and find are enabled only after a first load.
#Region "Imports"
Imports System.IO
#End Region

Public Class BrowserWindow

#Region "Private Types"

    ''' <summary>
    ''' Treats two log files as the same command when ConversationCommand.CompareLogFilesById
    ''' returns 0, so a Union over request and response files yields one file per id.
    ''' </summary>
    Private Class UniqueCommandXmlLogComparison
        Implements IEqualityComparer(Of FileInfo)

        Public Overloads Function Equals(ByVal x As System.IO.FileInfo, ByVal y As System.IO.FileInfo) As Boolean Implements System.Collections.Generic.IEqualityComparer(Of System.IO.FileInfo).Equals
            Return ConversationCommand.CompareLogFilesById(x, y) = 0
        End Function

        ''' <summary>
        ''' Hashes on the id taken from the file so files judged equal land in the same bucket; if
        ''' no id can be read, the FileInfo's own hash is used instead.
        ''' </summary>
        Public Overloads Function GetHashCode(ByVal obj As System.IO.FileInfo) As Integer Implements System.Collections.Generic.IEqualityComparer(Of System.IO.FileInfo).GetHashCode
            Dim id As String = String.Empty, mailbox As String = String.Empty
            Dim hashCode As Integer

            hashCode = obj.GetHashCode()

            If ConversationCommand.GetIdAndMailboxFromLogFile(obj, id, mailbox) Then
                hashCode = id.GetHashCode()
            End If

            Return hashCode
        End Function
    End Class

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' On a 64-bit process (IntPtr.Size 8), paths containing the product's SOFTWARE subkey are
    ''' rewritten to its Wow6432Node twin, matched case-insensitively. Keys that already contain
    ''' Wow6432Node are left as they are. Registry.GetValue returns Nothing when the key is missing
    ''' and DefaultValue when only the value is missing.
    ''' </summary>
    Public Function GetRegistryValue(ByVal sKeyName As String, ByVal sValueName As String, Optional ByVal DefaultValue As String = "") As String
        If IntPtr.Size > 4 Then
            'Only replace ActiveSync registry keys with Wow6432Node, not all keys
            If (Not sKeyName.Contains("SOFTWARE\Wow6432Node\CylaTia")) Then
                sKeyName = Replace(sKeyName, "SOFTWARE\CylaTia", "SOFTWARE\Wow6432Node\CylaTia", , , CompareMethod.Text)
            End If
        End If

        'return the key value or NULL
        Return Microsoft.Win32.Registry.GetValue(sKeyName, sValueName, DefaultValue)
    End Function

    ''' <summary>
    ''' Cached after the first Get, so later changes to the registry are not seen until a new window
    ''' is created.
    ''' </summary>
    Private _CylaTiaActiveSyncLogDirectory As IO.DirectoryInfo
    Public ReadOnly Property [CylaTiaActiveSyncLogDirectory]() As IO.DirectoryInfo
        Get
            If _CylaTiaActiveSyncLogDirectory Is Nothing Then
                Dim LogDirectory As String
                'Find ActiveSync Debug Directory. First check for a separate location for ActiveSync debug logs
                'Otherwise, use activate system logging directory\ActiveSync
                LogDirectory = GetRegistryValue("HKEY_LOCAL_MACHINE\Software\CylaTia\CylaTia", "ActiveSync Debug Path")

                ' Fallback order: a dedicated debug path, then the activity log directory plus
                ' "\ActiveSync", then a fixed folder on C:.
                If String.IsNullOrEmpty(LogDirectory) Then
                    LogDirectory = GetRegistryValue("HKEY_LOCAL_MACHINE\Software\CylaTia\CylaTia", "Activity Log Directory")
                    If Not String.IsNullOrEmpty(LogDirectory) Then
                        LogDirectory &= "\ActiveSync"
                    End If
                End If

                If String.IsNullOrEmpty(LogDirectory) Then
                    LogDirectory = "C:\ActiveSync"
                End If

                If Not String.IsNullOrEmpty(LogDirectory) Then
                    ' Creation errors are swallowed, so the returned DirectoryInfo may point at a
                    ' folder that does not exist.
                    Try
                        IO.Directory.CreateDirectory(LogDirectory)
                    Catch ex As Exception
                    End Try
                End If

                _CylaTiaActiveSyncLogDirectory = New IO.DirectoryInfo(LogDirectory)
            End If

            Return _CylaTiaActiveSyncLogDirectory
        End Get
    End Property

    Private _LogDirectory As IO.DirectoryInfo
    Public Property [LogDirectory]() As IO.DirectoryInfo
        Get
            Return _LogDirectory
        End Get
        Set(ByVal value As IO.DirectoryInfo)
            ' Every assignment reloads from scratch, even when the same folder is set again.
            _LogDirectory = value
            PopulateConversationList(_LogDirectory)
        End Set
    End Property

    Private _Commands As New Dictionary(Of String, ConversationCommand)
    Public ReadOnly Property [Commands]() As Dictionary(Of String, ConversationCommand)
        Get
            Return _Commands
        End Get
    End Property

    ''' <summary>
    ''' Builds a new sorted copy on each call, so callers may reorder it without touching Commands.
    ''' </summary>
    Public ReadOnly Property [CommandSequence]() As List(Of ConversationCommand)
        Get
            Dim cmdLst As New List(Of ConversationCommand)(Me.Commands.Values)

            'Sort our commands in the order they were run
            cmdLst.Sort(CommandSequenceComparison)

            Return cmdLst
        End Get
    End Property

    ''' <summary>
    ''' The selected command is left out, and the list wraps around after it. For example, with run
    ''' order A B C D E and C selected, Forward gives D E A B and Backward gives B A E D. With
    ''' nothing selected, every command matches IsNotSelected, so head is empty and the whole list
    ''' comes back in search order.
    ''' </summary>
    Public Function GetSequentialSearchSpace(ByVal Direction As Search.FindDirection) As List(Of ConversationCommand)
        Dim IsNotSelected As Func(Of ConversationCommand, Boolean) = Function(Command) Command IsNot Me.SelectedCommand
        Dim CmdLst As List(Of ConversationCommand)
        Dim tail, head As IEnumerable(Of ConversationCommand)
        Dim SearchSpace As List(Of ConversationCommand)

        'Sort our commands in the order they were run
        CmdLst = New List(Of ConversationCommand)(Me.CommandSequence)

        'If we're looking for commands prior to this one, reverse the command list
        'Otherwise, search in the direction of increasing time of the log entries
        If (Direction = Search.FindDirection.Backward) Then
            CmdLst.Reverse()
        End If

        head = CmdLst.SkipWhile(IsNotSelected)
        tail = CmdLst.TakeWhile(IsNotSelected)

        SearchSpace = New List(Of ConversationCommand)(head.Skip(1))
        SearchSpace.AddRange(tail)

        Return SearchSpace
    End Function

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Relies on each row's Name being the command Id, as SetCommandListItem sets it. Only the
    ''' first selected row is used.
    ''' </summary>
    Public ReadOnly Property [SelectedCommand]() As ConversationCommand
        Get
            Dim Command As ConversationCommand = Nothing

            If Me.ConversationList.SelectedIndices.Count > 0 Then
                Command = Me.Commands(Me.ConversationList.SelectedItems(0).Name)
            End If

            Return Command
        End Get
    End Property

    Public Sub SelectCommand(ByVal Command As ConversationCommand)
        Dim CommandListItem As ListViewItem

        ' The string indexer returns Nothing when no row has that key, so unknown commands are
        ' ignored.
        CommandListItem = Me.ConversationList.Items(Command.Id)
        If CommandListItem IsNot Nothing Then
            CommandListItem.Selected = True
            CommandListItem.EnsureVisible()
        End If
    End Sub

#End Region


#Region "Private Properties"

    Private CommandSequenceComparison As New Comparison(Of ConversationCommand)(AddressOf CompareConversationCommandTime)
    ''' <summary>
    ''' Ordering rules: request time decides only when both commands have a request. Otherwise a
    ''' score of 2 for a request and 1 for a response decides, so a response-only command (1) sorts
    ''' before one with both (3). Equal scores with both responses fall back to response time.
    ''' </summary>
    Private Shared Function CompareConversationCommandTime(ByVal a As ConversationCommand, ByVal b As ConversationCommand) As Integer
        Dim compares As Integer = 0

        'First, compare the request time of the commands. If we don't have a times from both, don't use this value.
        If (a.RequestAvailable And b.RequestAvailable) Then
            compares = a.RequestTime.CompareTo(b.RequestTime)
        End If

        If (compares = 0) Then
            Dim apts, bpts As Integer
            'If the request timestamps are the same, or we didn't have both, compare availability of requests and responses

            apts = 0 : bpts = 0
            If (a.RequestAvailable) Then apts += 2
            If (b.RequestAvailable) Then bpts += 2
            If (a.ResponseAvailable) Then apts += 1
            If (b.ResponseAvailable) Then bpts += 1

            compares = apts - bpts
            If (compares = 0) Then
                'While rare, that case with a request timestamp and response timestamp on same millisecond (race condition), we should populate responses first.
                If (a.ResponseAvailable AndAlso b.ResponseAvailable) Then
                    compares = a.ResponseTime.CompareTo(b.ResponseTime)
                End If
            End If
        End If

        Return compares
    End Function
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Negative sizes read "None" and zero reads "Empty". The value is divided by 1024 only while
    ''' it is strictly greater, so 1024 stays "1024 B". The decimals kept are 2 minus the floor of
    ''' log10, never below 0, giving about three significant digits. For example, 1536 becomes 1.5
    ''' with floor(log10) 0, so it rounds to 2 places and shows "1.5 KB"; 500 keeps 0 places and
    ''' shows "500 B".
    ''' </summary>
    Private Function FormatSizeForDisplay(ByVal Size As Integer) As String
        Dim displaySize As String = String.Empty

        If (Size < 0) Then
            displaySize = "None"
        ElseIf (Size = 0) Then
            displaySize = "Empty"
        Else
            Dim orderOfMagnitude As Integer, displaySizeTmp As Double
            Dim displaySizeUnit As String

            orderOfMagnitude = 0
            displaySizeTmp = Size
            While ((displaySizeTmp > 1024) AndAlso orderOfMagnitude <= 4)
                displaySizeTmp = displaySizeTmp / 1024
                orderOfMagnitude += 1
            End While
            displaySizeUnit = "B" ' (in case we screwed up)
            Select Case orderOfMagnitude
                Case 0 : displaySizeUnit = "B"
                Case 1 : displaySizeUnit = "KB"
                Case 2 : displaySizeUnit = "MB"
                Case 3 : displaySizeUnit = "GB"
                Case 4 : displaySizeUnit = "TB"
            End Select

            displaySize = String.Format("{0} {1}", Math.Round(displaySizeTmp, Math.Max(0, 2 - CInt(Math.Floor(Math.Log10(displaySizeTmp))))), displaySizeUnit)
        End If

        Return displaySize
    End Function

    ''' <summary>
    ''' A missing request takes priority over a missing response. Otherwise the duration shows one
    ''' decimal, so 2.34 seconds displays as "2.3s".
    ''' </summary>
    Private Function FormatDurationForDisplay(ByVal Command As ConversationCommand) As String
        Dim duration As String

        If Not Command.RequestAvailable Then
            duration = "No Request"
        ElseIf Not Command.ResponseAvailable Then
            duration = "No Response"
        Else
            duration = String.Format("{0:F1}s", Command.Duration.TotalSeconds)
        End If
        Return duration
    End Function

    ''' <summary>
    ''' Blanks both browsers as well as the data, so no stale log stays on screen after a reload or
    ''' clear.
    ''' </summary>
    Private Sub ResetConversationList()
        Me.RequestXml.Navigate(New Uri("about:blank"))
        Me.ResponseXml.Navigate(New Uri("about:blank"))
        Me.Commands.Clear()
        Me.ConversationList.Items.Clear()
    End Sub

    Private Sub PopulateConversationList(ByVal LogDirectory As DirectoryInfo)
        ResetConversationList()
        UpdateConversationList(LogDirectory)
    End Sub

    ''' <summary>
    ''' Request files are enumerated before response files, and Union keeps the first file seen per
    ''' id, so the request file is the one used when both exist. Known ids are re-queued only when
    ''' the new entry has a request or response the stored one lacks. For example, a stored
    ''' request-only command is re-queued once its response file appears.
    ''' </summary>
    Private Sub UpdateConversationList(ByVal LogDirectory As DirectoryInfo)
        Dim NewCommands As New List(Of ConversationCommand)
        Dim UpdatedCommands As New List(Of ConversationCommand)

        For Each XmlLogFile As FileInfo In LogDirectory.GetFiles("*Request*.xml").Union( _
                                          LogDirectory.GetFiles("*Response*.xml"), _
                                          New UniqueCommandXmlLogComparison())
            Dim ncmd As ConversationCommand, cmd As ConversationCommand
            ncmd = New ConversationCommand(XmlLogFile)

            'If the Command doesn't already exist in our list, add it
            If Not Me.Commands.ContainsKey(ncmd.Id) Then
                NewCommands.Add(ncmd)
                Continue For
            End If

            cmd = Me.Commands(ncmd.Id)
            'If this entry has no info that the existing entry lacks, don't re-add it
            If (cmd.RequestAvailable OrElse Not ncmd.RequestAvailable) AndAlso _
               (cmd.ResponseAvailable OrElse Not ncmd.ResponseAvailable) Then
                Continue For
            End If

            'Otherwise, if this entry has a request but the other doesn't, add it
            'or, if this entry has a response but the other doesn't, add it
            UpdatedCommands.Add(ncmd)
        Next

        'Sort our commands in the order they were run
        NewCommands.Sort(CommandSequenceComparison)

        'Add new commands to our command list
        'Add new commands to our conversation list
        For Each cmd As ConversationCommand In NewCommands
            Me.Commands.Add(cmd.Id, cmd)
            Dim cmdLstItem As ListViewItem
            ' The placeholder text is overwritten at once by SetCommandListItem, which also sets
            ' the row key.
            cmdLstItem = Me.ConversationList.Items.Add("No Request")
            SetCommandListItem(cmd, cmdLstItem)
        Next

        'Add Entries that are the same, set the time of either the request or response
        For Each ncmd As ConversationCommand In UpdatedCommands
            Dim cmd As ConversationCommand, cmdLstItem As ListViewItem

            cmd = Me.Commands(ncmd.Id)
            ' The stored command is refreshed in place, while the row is redrawn from the newly
            ' read ncmd.
            cmd.Update()

            cmdLstItem = FindCommandListItem(ncmd.Id)
            If cmdLstItem IsNot Nothing Then
                SetCommandListItem(ncmd, cmdLstItem)
            End If
        Next

        Me.ClearToolStripMenuItem.Enabled = True
        Me.RefreshToolStripMenuItem.Enabled = True
        Me.FindToolStripMenuItem.Enabled = True
        Me.FindNextToolStripMenuItem.Enabled = True
        Me.FindPrevToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Searches row keys only (not subitems), so it matches the Name set to the command Id. Returns
    ''' the first match or Nothing.
    ''' </summary>
    Private Function FindCommandListItem(ByVal CommandId As String) As ListViewItem
        Dim lstItem As ListViewItem
        Dim lstItems() As ListViewItem

        lstItem = Nothing
        lstItems = Me.ConversationList.Items.Find(CommandId, False)
        If lstItems.Length > 0 Then
            lstItem = lstItems(0)
        End If

        Return lstItem
    End Function

    ''' <summary>
    ''' Subitems are rebuilt in column order: request time as the row text, then response time,
    ''' name, duration, request size, response size, mailbox, and id. A mailbox equal to the
    ''' resource is shown in brackets.
    ''' </summary>
    Private Sub SetCommandListItem(ByVal Command As ConversationCommand, ByVal ListItem As ListViewItem)
        Dim requestTime As String, responseTime As String
        ListItem.SubItems.Clear()
        requestTime = "No Request"
        If Command.RequestAvailable Then
            requestTime = Command.RequestTime.ToString()
        End If
        ListItem.Text = requestTime
        ListItem.Name = Command.Id
        responseTime = "No Response"
        If Command.ResponseAvailable Then
            responseTime = Command.ResponseTime.ToString()
        End If
        ListItem.SubItems.Add(responseTime)
        ListItem.SubItems.Add(Command.Name)
        ListItem.SubItems.Add(FormatDurationForDisplay(Command))
        ListItem.SubItems.Add(FormatSizeForDisplay(Command.RequestSize))
        ListItem.SubItems.Add(FormatSizeForDisplay(Command.ResponseSize))
        If (Not String.IsNullOrEmpty(Command.Resource)) AndAlso _
            Command.Mailbox.Equals(Command.Resource) Then
            ListItem.SubItems.Add("[" + Command.Resource + "]")
        Else
            ListItem.SubItems.Add(Command.Mailbox)
        End If

        ListItem.SubItems.Add(Command.Id)
    End Sub

    Private Sub RefreshLog()
        UpdateConversationList(Me.LogDirectory)
    End Sub

    Public ReadOnly Property [Search]() As Search
        Get
            Return _Search
        End Get
    End Property
    ''' <summary>
    ''' Field initializers run in the constructor, so the Search already holds this window before
    ''' any menu handler runs.
    ''' </summary>
    Private _Search As New Search(Me)

    Private Sub ViewSelectedCommandDetails()
        If Me.SelectedCommand IsNot Nothing Then
            ' Stale tabs go first, so that only the tabs for this command's extra logs remain
            ' before new ones are added or reused.
            RemoveUnavailableSupplementalLogTabs(Me.SelectedCommand)

            If Me.SelectedCommand.RequestAvailable Then
                ' XML logs are loaded by the browser from the file. Other text is HTML-encoded
                ' inside pre so that markup in the log shows literally.
                If Me.SelectedCommand.RequestIsXml Then
                    Me.RequestXml.Navigate(New Uri(Me.SelectedCommand.RequestXmlLog.FullName))
                Else
                    Me.RequestXml.Document.Body.InnerHtml = "<pre>" + _
                        System.Net.WebUtility.HtmlEncode(File.ReadAllText(Me.SelectedCommand.RequestXmlLog.FullName)) + _
                        "</pre>"
                End If

            Else
                Me.RequestXml.Document.Body.InnerHtml = "Not available."
            End If

            If Me.SelectedCommand.ResponseAvailable Then
                If Me.SelectedCommand.ResponseIsXml Then
                    Me.ResponseXml.Navigate(New Uri(Me.SelectedCommand.ResponseXmlLog.FullName))
                Else
                    Me.ResponseXml.Document.Body.InnerHtml = "<pre>" + _
                        System.Net.WebUtility.HtmlEncode(File.ReadAllText(Me.SelectedCommand.ResponseXmlLog.FullName)) + _
                        "</pre>"
                End If

            Else
                Me.ResponseXml.Document.Body.InnerHtml = "Not available."
            End If

            For Each supLog As SupplementalLog In Me.SelectedCommand.SupplementalLogs
                AddSupplementalLogTab(supLog)
            Next
            FocusSelectedTab()
        End If
    End Sub

    ''' <summary>
    ''' Names are gathered first and removed afterwards, because removing controls while enumerating
    ''' the same collection would change it mid-loop. The Request and Response tabs are never
    ''' removed; other tabs are kept only if a supplemental log has the same DisplayName.
    ''' </summary>
    Private Sub RemoveUnavailableSupplementalLogTabs(ByVal Command As ConversationCommand)
        Dim toBeRemoved As New List(Of String)
        For Each ctrl As Control In Me.ConversationEntryDetails.Controls
            If (ctrl.Name <> "RequestTab") And (ctrl.Name <> "ResponseTab") Then
                'Check to see if the log tab exists for this command
                If Command.SupplementalLogs.Find( _
                            Function(SupLog) SupLog.DisplayName = ctrl.Name) Is Nothing Then
                    'Tab was not found, schedule it to be removed
                    toBeRemoved.Add(ctrl.Name)
                End If
            End If
        Next

        For Each tbr As String In toBeRemoved
            Me.ConversationEntryDetails.Controls.RemoveByKey(tbr)
        Next

    End Sub

    ''' <summary>
    ''' Tabs are keyed by the log's DisplayName, and their browser child by the name "Browser". A
    ''' reused tab therefore just navigates its existing browser to the new file.
    ''' </summary>
    Private Sub AddSupplementalLogTab(ByVal SupLog As SupplementalLog)
        Dim tab As TabPage = Nothing, browser As WebBrowser = Nothing

        'Check to see if the log tab already exists

        If Me.ConversationEntryDetails.Controls.ContainsKey(SupLog.DisplayName) Then
            tab = DirectCast(Me.ConversationEntryDetails.Controls(SupLog.DisplayName), TabPage)
            browser = DirectCast(tab.Controls("Browser"), WebBrowser)

        Else
            'Tab not found, create it. 
            tab = New TabPage(SupLog.DisplayName)
            tab.Name = SupLog.DisplayName

            'Create the webbrowser
            browser = New WebBrowser()
            browser.Name = "Browser"
            browser.Dock = DockStyle.Fill

            'Add the browser to the tab
            tab.Controls.Add(browser)

            'Add the tab to the control
            Me.ConversationEntryDetails.Controls.Add(tab)
        End If

        browser.Navigate(New Uri(SupLog.LogFile.FullName))

    End Sub

#End Region

#Region "Window Event Handlers"

    Private Sub OpenLogFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLogFolderToolStripMenuItem.Click
        Dim folderDlg As New FolderBrowserDialog
        ' The dialog opens at the current folder when one is loaded, otherwise at the default log
        ' directory, whose getter may create it.
        If (Me.LogDirectory IsNot Nothing) Then
            'If we've already had a directory opened, start from there.
            folderDlg.SelectedPath = Me.LogDirectory.FullName
        Else
            'If we haven't opened a directory yet, use the defult log if it exists
            folderDlg.SelectedPath = Me.CylaTiaActiveSyncLogDirectory.FullName
        End If

        ' Only OK replaces LogDirectory, which triggers a full reload through the property setter.
        If (folderDlg.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Me.LogDirectory = New DirectoryInfo(folderDlg.SelectedPath)
        End If
    End Sub

    Private Sub ConversationList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConversationList.SelectedIndexChanged
        ViewSelectedCommandDetails()
    End Sub

    Private Sub FocusRequestXml()
        Me.RequestXml.Select()
    End Sub

    Private Sub FocusResponseXml()
        Me.ResponseXml.Select()
    End Sub

    Private Sub FocusSelectedTab()
        If Me.ConversationEntryDetails.SelectedTab Is Me.RequestTab Then
            FocusRequestXml()
        ElseIf Me.ConversationEntryDetails.SelectedTab Is Me.ResponseTab Then
            FocusResponseXml()
        End If
    End Sub

    Private Sub ConversationEntryDetails_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConversationEntryDetails.SelectedIndexChanged
        FocusSelectedTab()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        If MessageBox.Show( _
            "This will permanently delete all logs from the current log directory. Continue?", "Confirm Clear Request", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Every file is attempted even after a failure; only the first error message is kept
            ' for the report.
            Dim hadFailure As Boolean
            Dim firstFailure As String

            hadFailure = False
            firstFailure = String.Empty

            ' Only files directly in the folder are deleted; subfolders are not touched.
            For Each fi As FileInfo In Me.LogDirectory.GetFiles("*.*")
                Try
                    fi.Delete()
                Catch ex As Exception
                    hadFailure = True
                    If String.IsNullOrEmpty(firstFailure) Then
                        firstFailure = ex.Message
                    End If
                End Try
            Next

            If (hadFailure) Then
                MessageBox.Show( _
                        "Failed to completely clear the log. First failure was:" + vbCrLf + firstFailure, _
                        "Failure", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

            ' The list is emptied even when some deletes failed, so files that remain reappear on
            ' the next refresh.
            ResetConversationList()

        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        RefreshLog()
    End Sub

    ''' <summary>
    ''' Find, Find Next and Find Previous all go through the single Search instance bound to this
    ''' window.
    ''' </summary>
    Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
        Me.Search.EditPattern()
    End Sub

    Private Sub FindNextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextToolStripMenuItem.Click
        Me.Search.FindNext()
    End Sub

    Private Sub FindPrevToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindPrevToolStripMenuItem.Click
        Me.Search.FindPrevious()
    End Sub

    Private Sub MainWindowMenu_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MainWindowMenu.ItemClicked

    End Sub


    Private Sub TimezoneDecodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimezoneDecodeToolStripMenuItem.Click
        ' Shows the default instance kept by My.Forms, so repeated clicks reuse the same form.
        My.Forms.frmTZDecode.Show()
    End Sub

    Private Sub ConversationList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConversationList.DoubleClick
        If (Me.SelectedCommand IsNot Nothing) AndAlso (Me.SelectedCommand.RequestAvailable) AndAlso (Me.SelectedCommand.RequestIsXml) Then
            ' The path is quoted so folders with spaces reach notepad as one argument. Only XML
            ' request logs are opened, so an entry with no request opens nothing.
            Shell("notepad.exe """ + Me.SelectedCommand.RequestXmlLog.FullName + """")
        End If
    End Sub

#End Region

End Class
