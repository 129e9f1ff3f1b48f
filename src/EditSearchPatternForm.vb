' Dialog that wraps a SearchPattern control and exposes its pattern, case sensitivity and regex
' options as properties. The caller sets them, shows the dialog, and reads them back when the
' result is OK. The result is OK when Search is clicked or the control commits its pattern, and
' Cancel when the dialog is closed with the close button.
Option Explicit On
Option Strict On

Public Class EditSearchPatternForm
    ''' <summary>
    ''' Each property passes straight through to the SearchPattern control, with no copy held in the
    ''' form.
    ''' </summary>
    Public Property Pattern As String
        Get
            Return SearchPattern.Pattern
        End Get
        Set(ByVal NewValue As String)
            SearchPattern.Pattern = NewValue
        End Set
    End Property

    Public Property CaseSensitive As Boolean
        Get
            Return SearchPattern.CaseSensitive
        End Get
        Set(ByVal NewValue As Boolean)
            SearchPattern.CaseSensitive = NewValue
        End Set
    End Property

    Public Property UseRegularExpressionSyntax As Boolean
        Get
            Return SearchPattern.UseRegularExpressionSyntax
        End Get
        Set(ByVal NewValue As Boolean)
            SearchPattern.UseRegularExpressionSyntax = NewValue
        End Set
    End Property

    ''' <summary>
    ''' Shared by the Search button and the control's PatternCommitted event, so both close the
    ''' dialog with OK.
    ''' </summary>
    Private Sub PerformSearch()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CloseFormButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseFormButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        PerformSearch()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Hooked up at load time so that committing the pattern in the control acts like clicking
        ' Search.
        AddHandler SearchPattern.PatternCommitted, AddressOf PerformSearch
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        ' Runs after the form is visible, so the selected pattern text can be replaced just by
        ' typing.
        SearchPattern.SelectPatternFieldContents()
    End Sub

End Class
