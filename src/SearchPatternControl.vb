''' <summary>
''' Wraps a find text box and two check boxes as a search-pattern editor; the three properties read
''' and write those controls directly, so the control keeps no state of its own. Releasing Enter in
''' the text box raises PatternCommitted, letting the host read the properties once the user is
''' done. SelectPatternFieldContents selects the whole field so new typing replaces the old pattern.
''' </summary>
Public Class SearchPatternControl

#Region "Properties"
    Public Property Pattern() As String
        Get
            Return Me.FindTextBox.Text
        End Get
        Set(ByVal value As String)
            Me.FindTextBox.Text = value
        End Set
    End Property

    Public Property CaseSensitive() As Boolean
        Get
            Return Me.CaseSensitivityCheckbox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.CaseSensitivityCheckbox.Checked = value
        End Set
    End Property

    Public Property UseRegularExpressionSyntax() As Boolean
        Get
            Return Me.UseRegularExpressionCheckbox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.UseRegularExpressionCheckbox.Checked = value
        End Set
    End Property
#End Region

#Region "Events"
    Public Event PatternCommitted()

    Protected Sub RaisePatternCommitted()
        RaiseEvent PatternCommitted()
    End Sub
#End Region

    Public Sub SelectPatternFieldContents()
        Me.FindTextBox.SelectAll()
        Me.FindTextBox.Focus()
    End Sub

    Private Sub FindTextBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FindTextBox.KeyUp
        If (e.KeyCode = Keys.Enter) Then
            RaisePatternCommitted()
        End If
    End Sub
End Class
