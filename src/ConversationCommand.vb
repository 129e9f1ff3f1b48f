' Models one logged command exchange, built from a request or response log file whose name begins
' with an id and a mailbox separated by dashes. Load sets the request or response file, collects
' same-id .txt files from that directory as supplemental logs, and reads the command name and
' resource from the matching Request.txt header. If no name is found there, the root element of
' the XML log is used. The timing and size properties read the file metadata live, so they change
' when the files on disk change. Update clears the state and runs Load again from whichever file
' still exists.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' 2009-11:
''' 
''' Cmd: Ping
'''Server Id: '<id>'
'''Device Id: '<device>'
'''User: '<user>'
'''Status: Success
'''HttpStatus: 200
'''Resource: Ping: Waiting 15.092 minutes for update.
'''Resource: Ping: Update received with content for inbox.
'''Resource: Ping: Returned 1 updated folders.
''' 
''' 
''' 2013-07:
''' 
'''[Connhost]: Syncing mailbox: <mailbox>.
'''[Amministratore]: Cmd: Sync
'''Server Id: '<mailbox>'
'''Device Id: '<device>'
'''User: '<user>'
'''Status: Success
'''HttpStatus: 200
'''Resource: Sync: Response (with changes).
'''Resource: Sync: Returning changes for 1 collection(s).
'''[Amministratore]: Cmd: Sync
'''Server Id: '<mailbox>'
'''Device Id: '<device>'
'''User: '<user>'
'''Status: Success
'''HttpStatus: 200
'''Resource: Sync: Response (with changes).
'''Resource: Sync: Returning changes for 1 collection(s).
'''[Connhost]: Syncing mailbox: <mailbox>.
''' </summary>
Public Class ConversationCommand

    ''' <summary>
    ''' Reads the file one line at a time and stops at the first line the regex matches, so a large
    ''' log is not read past its first hit.
    ''' </summary>
    Private Function FileContainsMatch(ByVal Regex As Regex, ByVal File As FileInfo) As Boolean
        Dim LogContainsMatch As Boolean = False

        Using Reader As StreamReader = File.OpenText
            While Not Reader.EndOfStream And Not LogContainsMatch
                Dim Line As String = Reader.ReadLine
                LogContainsMatch = Regex.IsMatch(Line)
            End While
        End Using

        Return LogContainsMatch
    End Function

    ''' <summary>
    ''' Searches the request log first, then the response log, then each supplemental log in list
    ''' order, and returns True on the first file with a match; missing request or response files
    ''' are skipped.
    ''' </summary>
    Public Function ContentContainsMatch(ByVal Regex As Regex) As Boolean
        Dim Match As Boolean = False

        'main log files first.
        If (Not Match And RequestAvailable) Then
            Match = FileContainsMatch(Regex, RequestXmlLog)
        End If
        If (Not Match And ResponseAvailable) Then
            Match = FileContainsMatch(Regex, ResponseXmlLog)
        End If

        If (Not Match) Then
            'no match found, now we'll look at the supplemental logs.
            For Each Log In SupplementalLogs
                Match = FileContainsMatch(Regex, Log.LogFile)
                If (Match) Then
                    Exit For
                End If
            Next
        End If

        Return Match
    End Function

    ''' <summary>
    ''' The pattern is not anchored and takes the first two dash-terminated segments, e.g.
    ''' "42-box-Request.xml" gives Id "42" and Mailbox "box", while a name with fewer than two
    ''' dashes fails.
    ''' </summary>
    Public Shared Function GetIdAndMailboxFromLogFile(ByVal LogFile As FileInfo, ByRef Id As String, ByRef Mailbox As String) As Boolean
        Dim LogNameRegex As Regex = New Regex("([^-]+)-([^-]+)-")
        Dim LogFileMatch As Match

        LogFileMatch = LogNameRegex.Match(LogFile.Name)
        ' On failure the ByRef arguments keep whatever values the caller passed in.
        If (LogFileMatch.Success) Then
            Id = LogFileMatch.Groups(1).Value
            Mailbox = LogFileMatch.Groups(2).Value
        End If

        Return LogFileMatch.Success
    End Function

    ''' <summary>
    ''' Compares by Id as text, not as a number, so "10" sorts before "9".
    ''' </summary>
    Public Shared Function CompareLogFilesById(ByVal x As System.IO.FileInfo, ByVal y As System.IO.FileInfo) As Integer
        Dim IdX As String = String.Empty
        Dim MailboxX As String = String.Empty
        Dim IdY As String = String.Empty
        Dim MailboxY As String = String.Empty
        Dim Order As Integer = 0

        ' If either name cannot be parsed the files are reported as equal (zero).
        If (GetIdAndMailboxFromLogFile(x, IdX, MailboxX) And GetIdAndMailboxFromLogFile(y, IdY, MailboxY)) Then
            Order = IdX.CompareTo(IdY)
        End If

        Return Order
    End Function


    Public Property Name As String

    Public Property Resource As String

    Private _Id As String
    Public Property Id As String
        Get
            Return _Id
        End Get
        Private Set(ByVal value As String)
            _Id = value
        End Set
    End Property

    Private _Mailbox As String
    Public Property Mailbox As String
        Get
            Return _Mailbox
        End Get
        Private Set(ByVal value As String)
            _Mailbox = value
        End Set
    End Property

    Public ReadOnly Property RequestTime As DateTime
        Get
            Return RequestXmlLog.LastWriteTime
        End Get
    End Property
    Public ReadOnly Property ResponseTime As DateTime
        Get
            Return ResponseXmlLog.LastWriteTime
        End Get
    End Property
    ''' <summary>
    ''' Zero unless both files exist; otherwise the response file's last write time minus the
    ''' request file's.
    ''' </summary>
    Public ReadOnly Property Duration As TimeSpan
        Get
            Duration = TimeSpan.Zero
            If (RequestAvailable And ResponseAvailable) Then
                Duration = ResponseXmlLog.LastWriteTime - RequestXmlLog.LastWriteTime
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 as the "no file" marker rather than zero, so an empty existing file can be told
    ''' apart.
    ''' </summary>
    Public ReadOnly Property RequestSize As Integer
        Get
            RequestSize = -1
            If (RequestAvailable) Then
                RequestSize = CInt(RequestXmlLog.Length)
            End If
        End Get
    End Property
    Public ReadOnly Property ResponseSize As Integer
        Get
            ResponseSize = -1
            If (ResponseAvailable) Then
                ResponseSize = CInt(ResponseXmlLog.Length)
            End If
        End Get
    End Property

    Private _RequestXmlLog As FileInfo
    Public Property RequestXmlLog As FileInfo
        Get
            Return _RequestXmlLog
        End Get
        Private Set(ByVal value As FileInfo)
            _RequestXmlLog = value
        End Set
    End Property

    Private _ResponseXmlLog As FileInfo
    Public Property ResponseXmlLog As FileInfo
        Get
            Return _ResponseXmlLog
        End Get
        Private Set(ByVal value As FileInfo)
            _ResponseXmlLog = value
        End Set
    End Property

    ''' <summary>
    ''' Starts True and only becomes accurate after Load has run its XML parse attempts.
    ''' </summary>
    Private _RequestIsXml As Boolean = True
    Public Property RequestIsXml As Boolean
        Get
            Return _RequestIsXml
        End Get
        Private Set(ByVal value As Boolean)
            _RequestIsXml = value
        End Set
    End Property

    Private _ResponseIsXml As Boolean = True
    Public Property ResponseIsXml As Boolean
        Get
            Return _ResponseIsXml
        End Get
        Private Set(ByVal value As Boolean)
            _ResponseIsXml = value
        End Set
    End Property

    ''' <summary>
    ''' False both when no file is assigned and when the assigned file is no longer on disk.
    ''' </summary>
    Public ReadOnly Property RequestAvailable As Boolean
        Get
            RequestAvailable = False
            If (RequestXmlLog IsNot Nothing) Then
                RequestAvailable = RequestXmlLog.Exists
            End If
        End Get
    End Property
    Public ReadOnly Property ResponseAvailable As Boolean
        Get
            ResponseAvailable = False
            If (ResponseXmlLog IsNot Nothing) Then
                ResponseAvailable = ResponseXmlLog.Exists
            End If
        End Get
    End Property

    Private _SupplementalLogs As List(Of SupplementalLog) = New List(Of SupplementalLog)
    Public Property SupplementalLogs As List(Of SupplementalLog)
        Get
            Return _SupplementalLogs
        End Get
        Private Set(ByVal value As List(Of SupplementalLog))
            _SupplementalLogs = value
        End Set
    End Property

    ''' <summary>
    ''' Reloads from the request file if it still exists, otherwise from the response file, so a
    ''' request that was deleted falls back to its response.
    ''' </summary>
    Public Sub Update()
        Dim f As FileInfo

        If (RequestAvailable) Then
            f = RequestXmlLog
        Else
            f = ResponseXmlLog
        End If

        ' Clears state so Load rebuilds it from scratch; without clearing SupplementalLogs, the
        ' loop in Load would add the same files again.
        RequestXmlLog = Nothing
        ResponseXmlLog = Nothing
        SupplementalLogs.Clear()
        Name = String.Empty
        RequestIsXml = False
        ResponseIsXml = False

        Load(f)
    End Sub

    ''' <summary>
    ''' A name containing "Request" makes this the request log, and the response path is then
    ''' derived from it; any other name is taken as the response log alone.
    ''' </summary>
    Private Sub Load(ByVal XmlLog As FileInfo)
        Dim RequestPrefix As Boolean = XmlLog.Name.Contains("Request")
        Dim ResponseName As String
        Dim NameToCheck As String
        Dim File As FileInfo
        Dim LineCount As Integer
        Dim TextReader As StreamReader
        Dim HaveName As Boolean
        Dim HaveResource As Boolean
        Dim Line As String
        Dim NameMatch As Match
        Dim ResourceMatch As Match
        Dim RequestDoc As XmlDocument
        Dim DocException As Exception
        Dim ResponseDoc As XmlDocument

        If (RequestPrefix) Then
            RequestXmlLog = XmlLog
        Else
            ResponseXmlLog = XmlLog
        End If

        ' Id and Mailbox are properties passed ByRef, so VB copies them in and writes them back
        ' after the call through their private setters.
        If (GetIdAndMailboxFromLogFile(XmlLog, Id, Mailbox)) Then
            'we have a desirable ID, we can try to get additional logs
            NameToCheck = String.Format("{0}-{1}-Request.txt", Id, Mailbox)
            ' Lists every .txt file in the same folder that starts with this id and a dash,
            ' whatever its mailbox part.
            For Each File In XmlLog.Directory.GetFiles(String.Format("{0}-*.txt", Id))
                ' Only "<id>-<mailbox>-Request.txt" is scanned for the Cmd and Resource header
                ' lines; the others are just recorded.
                If (File.Name.Equals(NameToCheck, StringComparison.InvariantCultureIgnoreCase)) Then
                    LineCount = 0
                    TextReader = New StreamReader(File.OpenRead)
                    Try
                        HaveResource = False
                        HaveName = False
                        While (Not TextReader.EndOfStream)
                            LineCount += 1
                            Line = TextReader.ReadLine
                            If (Not HaveName) Then
                                NameMatch = Regex.Match(Line, "^Cmd: (.+)$")
                                HaveName = NameMatch.Success
                                If (HaveName) Then
                                    Name = NameMatch.Groups(1).Value
                                End If
                            End If
                            If (Not HaveResource) Then
                                ResourceMatch = Regex.Match(Line, "^Resource: (.+)$")
                                HaveResource = ResourceMatch.Success
                                If (HaveResource) Then
                                    Resource = ResourceMatch.Groups(1).Value
                                End If
                            End If
                            ' Stops once both header lines are found, or after the eleventh line,
                            ' so a header beyond that is ignored.
                            If ((HaveResource And HaveName) Or (LineCount > 10)) Then
                                Exit While
                            End If
                        End While
                        TextReader.Close()
                    Finally
                        If (TextReader IsNot Nothing) Then
                            TextReader.Dispose()
                        End If
                    End Try
                End If
                ' Every listed file is added, including the Request.txt that was just scanned.
                SupplementalLogs.Add(New SupplementalLog(File, Id, Mailbox))
            Next
        End If

        'now look for request/response and set properties accodingly.
        If (RequestPrefix) Then
            ' E.g. "42-box-Request.xml" gives "42-box-Response.xml"; the FileInfo is created even
            ' if that file does not exist, and ResponseAvailable reports whether it does.
            ResponseName = XmlLog.Name.Replace("Request", "Response")
            ResponseXmlLog = New FileInfo(Path.Combine(XmlLog.DirectoryName, ResponseName))
        End If

        'Folder Sync has no Cmd line, its name is within the XML document.
        'Same for multiple Sync / PING requests.
        Try
            ' Without a Cmd line, the root element name of the log (such as a FolderSync document)
            ' becomes the command name.
            If (String.IsNullOrEmpty(Name)) Then
                'should be a Folder Sync.
                RequestDoc = New XmlDocument
                ' With no resolver, no external DTDs or entities are fetched while loading.
                RequestDoc.XmlResolver = Nothing
                RequestDoc.Load(XmlLog.FullName)
                Name = RequestDoc.DocumentElement.Name
            End If
            RequestIsXml = True
        Catch DocException
            RequestIsXml = False
        End Try
        Try
            ResponseDoc = New XmlDocument
            ResponseDoc.XmlResolver = Nothing
            ' A missing or non-XML response file throws, which is caught here and shown as
            ' ResponseIsXml = False.
            ResponseDoc.Load(ResponseXmlLog.FullName)
            ResponseIsXml = True
        Catch DocException
            ResponseIsXml = False
        End Try
    End Sub

    Public Sub New(ByVal XmlLog As FileInfo)
        Load(XmlLog)
    End Sub

End Class
