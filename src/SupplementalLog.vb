' Pairs a supplementary log file with a short display name made by removing a leading Id and
' optional Mailbox from its file name.
Imports System.Text.RegularExpressions

Public Class SupplementalLog
    Private _DisplayName As String

    Public Property DisplayName() As String
        Get
            Return _DisplayName
        End Get
        Private Set(ByVal value As String)
            _DisplayName = value
        End Set
    End Property

    Private _LogFile As System.IO.FileInfo

    Public Property LogFile() As System.IO.FileInfo
        Get
            Return _LogFile
        End Get
        Set(ByVal value As System.IO.FileInfo)
            _LogFile = value
        End Set
    End Property

    Public Sub New(ByVal LogFile As System.IO.FileInfo, ByVal Id As String, ByVal Mailbox As String)
        Me.LogFile = LogFile

        ' Escaping keeps any regex characters in Id and Mailbox literal; for Id "42", Mailbox
        ' "box", "42-box-trace.log" and "42-trace.log" both yield "trace.log".
        Dim NameSuffix As Regex = New Regex(String.Format("{0}(?:-{1})?-?(.+)", Regex.Escape(Id), Regex.Escape(Mailbox)))
        Dim SuffixMatch As Match = NameSuffix.Match(LogFile.Name)
        If SuffixMatch.Success Then
            Me.DisplayName = SuffixMatch.Groups(1).Value
        Else
            ' The full file name is kept when Id does not appear, or nothing follows it.
            Me.DisplayName = LogFile.Name
        End If
    End Sub
End Class
