''' <summary>
''' Exercises Search through the Find, Find Next and Find Previous menu items and checks which
''' command ends up selected. In the sample folder "Lunch" appears in 20's Trace.txt and in 3's
''' response, and "a.c" appears literally only in 3's request.
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' Fills the three dialog fields and clicks Search, the button these tests rely on to accept
    ''' the dialog.
    ''' </summary>
    Private Shared Function EnterPattern(ByVal Pattern As String, Optional ByVal CaseSensitive As Boolean = False, Optional ByVal UseRegularExpressionSyntax As Boolean = False) As Action(Of Form)
        Return Sub(Dialog)
                   Dim PatternForm As EditSearchPatternForm = DirectCast(Dialog, EditSearchPatternForm)
                   PatternForm.Pattern = Pattern
                   PatternForm.CaseSensitive = CaseSensitive
                   PatternForm.UseRegularExpressionSyntax = UseRegularExpressionSyntax
                   PatternForm.SearchButton.PerformClick()
               End Sub
    End Function

    Private Shared Function SelectedId(ByVal Browser As BrowserWindow) As String
        Return If(Browser.SelectedCommand Is Nothing, Nothing, Browser.SelectedCommand.Id)
    End Function

    <Fact>
    Public Sub FindNextAndFindPreviousWalkTheMatchesInRunOrderAndWrapRound()
        Using Browser As BrowserWindow = OpenBrowser(NewSampleLogFolder())
            ' The first search starts with nothing selected and lands on 20, the first in run
            ' order.
            AnswerDialogs(EnterPattern("lunch"))
            Browser.FindToolStripMenuItem.PerformClick()
            Assert.Equal("20", SelectedId(Browser))
            ' Four tabs show that the find displays 20's details.
            Assert.Equal(4, Browser.ConversationEntryDetails.TabPages.Count)

            Browser.FindNextToolStripMenuItem.PerformClick()
            Assert.Equal("3", SelectedId(Browser))
            Browser.FindNextToolStripMenuItem.PerformClick()
            Assert.Equal("20", SelectedId(Browser))
            Browser.FindPrevToolStripMenuItem.PerformClick()
            Assert.Equal("3", SelectedId(Browser))

            ' Closing the dialog keeps the old pattern and the selection, so Find Next still moves
            ' on from 3 to 20.
            AnswerDialogs(Sub(Dialog) DirectCast(Dialog, EditSearchPatternForm).CloseFormButton.PerformClick())
            Browser.FindToolStripMenuItem.PerformClick()
            Assert.Equal("3", SelectedId(Browser))
            Browser.FindNextToolStripMenuItem.PerformClick()
            Assert.Equal("20", SelectedId(Browser))
        End Using
    End Sub

    <Fact>
    Public Sub CaseSensitivityDecidesWhatIsFound()
        Dim Captions As New List(Of String)
        Using Browser As BrowserWindow = OpenBrowser(NewSampleLogFolder())
            AnswerDialogs(EnterPattern("LUNCH"))
            Browser.FindToolStripMenuItem.PerformClick()
            Assert.Equal("20", SelectedId(Browser))

            ' The second answer closes the Not Found message, and the selection stays put.
            AnswerDialogs(EnterPattern("LUNCH", CaseSensitive:=True), Answer(DialogResult.OK, Captions))
            Browser.FindToolStripMenuItem.PerformClick()
            Assert.Equal({"Not Found"}, Captions)
            Assert.Equal("20", SelectedId(Browser))
        End Using
    End Sub

    <Fact>
    Public Sub PlainTextPatternsMatchRegexCharactersLiterally()
        Dim Captions As New List(Of String)
        Using Browser As BrowserWindow = OpenBrowser(NewSampleLogFolder())
            ' Find Next with no pattern yet opens the dialog first.
            AnswerDialogs(EnterPattern("a.c"))
            Browser.FindNextToolStripMenuItem.PerformClick()
            Assert.Equal("3", SelectedId(Browser))

            ' As a regex, "a.c" matches "abc"; searching forward from 3 passes 100 and wraps round
            ' to 20.
            AnswerDialogs(EnterPattern("a.c", UseRegularExpressionSyntax:=True))
            Browser.FindToolStripMenuItem.PerformClick()
            Assert.Equal("20", SelectedId(Browser))

            ' The unbalanced parenthesis makes the Regex constructor throw.
            AnswerDialogs(EnterPattern("a(c", UseRegularExpressionSyntax:=True), Answer(DialogResult.OK, Captions))
            Browser.FindToolStripMenuItem.PerformClick()
            Assert.Equal({"Invalid Pattern"}, Captions)
            Assert.Equal("20", SelectedId(Browser))
        End Using
    End Sub

End Class
