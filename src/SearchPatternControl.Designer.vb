<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchPatternControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.FindLabel = New System.Windows.Forms.Label
        Me.FindTextBox = New System.Windows.Forms.TextBox
        Me.CaseSensitivityCheckbox = New System.Windows.Forms.CheckBox
        Me.UseRegularExpressionCheckbox = New System.Windows.Forms.CheckBox
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.FindLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.FindTextBox, 1, 0)
        Me.RootLayout.Controls.Add(Me.CaseSensitivityCheckbox, 0, 1)
        Me.RootLayout.Controls.Add(Me.UseRegularExpressionCheckbox, 0, 2)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 4
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(361, 150)
        Me.RootLayout.TabIndex = 0
        '
        'FindLabel
        '
        Me.FindLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FindLabel.Location = New System.Drawing.Point(3, 0)
        Me.FindLabel.Name = "FindLabel"
        Me.FindLabel.Size = New System.Drawing.Size(54, 24)
        Me.FindLabel.TabIndex = 0
        Me.FindLabel.Text = "Find:"
        Me.FindLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FindTextBox
        '
        Me.FindTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FindTextBox.Location = New System.Drawing.Point(63, 3)
        Me.FindTextBox.Name = "FindTextBox"
        Me.FindTextBox.Size = New System.Drawing.Size(295, 20)
        Me.FindTextBox.TabIndex = 1
        '
        'CaseSensitivityCheckbox
        '
        Me.CaseSensitivityCheckbox.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.CaseSensitivityCheckbox, 2)
        Me.CaseSensitivityCheckbox.Location = New System.Drawing.Point(3, 27)
        Me.CaseSensitivityCheckbox.Name = "CaseSensitivityCheckbox"
        Me.CaseSensitivityCheckbox.Size = New System.Drawing.Size(96, 17)
        Me.CaseSensitivityCheckbox.TabIndex = 2
        Me.CaseSensitivityCheckbox.Text = "Case Sensitive"
        Me.CaseSensitivityCheckbox.UseVisualStyleBackColor = True
        '
        'UseRegularExpressionCheckbox
        '
        Me.UseRegularExpressionCheckbox.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.UseRegularExpressionCheckbox, 2)
        Me.UseRegularExpressionCheckbox.Location = New System.Drawing.Point(3, 51)
        Me.UseRegularExpressionCheckbox.Name = "UseRegularExpressionCheckbox"
        Me.UseRegularExpressionCheckbox.Size = New System.Drawing.Size(174, 17)
        Me.UseRegularExpressionCheckbox.TabIndex = 3
        Me.UseRegularExpressionCheckbox.Text = "Use Regular Expression Syntax"
        Me.UseRegularExpressionCheckbox.UseVisualStyleBackColor = True
        '
        'SearchPatternControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "SearchPatternControl"
        Me.Size = New System.Drawing.Size(361, 150)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FindLabel As System.Windows.Forms.Label
    Friend WithEvents FindTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CaseSensitivityCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents UseRegularExpressionCheckbox As System.Windows.Forms.CheckBox

End Class
