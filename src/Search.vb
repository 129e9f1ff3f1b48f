Option Strict On
Option Explicit On

Imports System.Text.RegularExpressions

''' <summary>
''' Finds the commands of a browser window whose request, response or supplemental logs hold the
''' pattern last entered in EditSearchPatternForm, and selects them one at a time.
''' </summary>
Public Class Search

    Public Enum FindDirection
        Forward
        Backward
    End Enum

    Private _Browser As BrowserWindow
    Private _Pattern As String = String.Empty
    Private _CaseSensitive As Boolean = False
    Private _UseRegularExpressionSyntax As Boolean = False

    Public Sub New(ByVal Browser As BrowserWindow)
        _Browser = Browser
    End Sub

    ''' <summary>
    ''' Opens the pattern dialog and searches forward on OK. Cancel keeps the previous pattern and
    ''' searches nothing.
    ''' </summary>
    Public Sub EditPattern()
        If AskForPattern() Then
            Find(FindDirection.Forward)
        End If
    End Sub

    Public Sub FindNext()
        Find(FindDirection.Forward)
    End Sub

    Public Sub FindPrevious()
        Find(FindDirection.Backward)
    End Sub

    Private Function AskForPattern() As Boolean
        Using PatternForm As New EditSearchPatternForm
            PatternForm.Pattern = _Pattern
            PatternForm.CaseSensitive = _CaseSensitive
            PatternForm.UseRegularExpressionSyntax = _UseRegularExpressionSyntax

            If PatternForm.ShowDialog(_Browser) <> DialogResult.OK Then
                Return False
            End If

            _Pattern = PatternForm.Pattern
            _CaseSensitive = PatternForm.CaseSensitive
            _UseRegularExpressionSyntax = PatternForm.UseRegularExpressionSyntax
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Walks the commands after the selected one in the given direction, wrapping round, and
    ''' selects the first whose logs match. The selection is left alone when none does.
    ''' </summary>
    Private Sub Find(ByVal Direction As FindDirection)
        Dim PatternRegex As Regex
        Dim Options As RegexOptions = RegexOptions.None
        Dim RegexPattern As String

        'With no pattern yet, ask for one first
        If String.IsNullOrEmpty(_Pattern) AndAlso Not AskForPattern() Then
            Return
        End If

        If Not _CaseSensitive Then
            Options = RegexOptions.IgnoreCase
        End If
        RegexPattern = _Pattern
        If Not _UseRegularExpressionSyntax Then
            RegexPattern = Regex.Escape(_Pattern)
        End If

        Try
            PatternRegex = New Regex(RegexPattern, Options)
        Catch ex As ArgumentException
            MessageBox.Show( _
                    "The search pattern is not a valid regular expression:" + vbCrLf + ex.Message, _
                    "Invalid Pattern", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        For Each Command As ConversationCommand In _Browser.GetSequentialSearchSpace(Direction)
            If Command.ContentContainsMatch(PatternRegex) Then
                _Browser.SelectCommand(Command)
                Return
            End If
        Next

        MessageBox.Show( _
                String.Format("""{0}"" was not found in the log.", _Pattern), _
                "Not Found", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
