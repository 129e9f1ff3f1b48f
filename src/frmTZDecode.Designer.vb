<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTZDecode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.TimeZoneLabel = New System.Windows.Forms.Label()
        Me.TimeZoneTextBox = New System.Windows.Forms.TextBox()
        Me.DecodeButton = New System.Windows.Forms.Button()
        Me.DecodedTextBox = New System.Windows.Forms.TextBox()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 3
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.RootLayout.Controls.Add(Me.TimeZoneLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.TimeZoneTextBox, 1, 0)
        Me.RootLayout.Controls.Add(Me.DecodeButton, 2, 0)
        Me.RootLayout.Controls.Add(Me.DecodedTextBox, 0, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(484, 261)
        Me.RootLayout.TabIndex = 0
        '
        'TimeZoneLabel
        '
        Me.TimeZoneLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TimeZoneLabel.Location = New System.Drawing.Point(3, 0)
        Me.TimeZoneLabel.Name = "TimeZoneLabel"
        Me.TimeZoneLabel.Size = New System.Drawing.Size(64, 30)
        Me.TimeZoneLabel.TabIndex = 0
        Me.TimeZoneLabel.Text = "TimeZone:"
        Me.TimeZoneLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimeZoneTextBox
        '
        Me.TimeZoneTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TimeZoneTextBox.Location = New System.Drawing.Point(73, 3)
        Me.TimeZoneTextBox.Name = "TimeZoneTextBox"
        Me.TimeZoneTextBox.Size = New System.Drawing.Size(327, 20)
        Me.TimeZoneTextBox.TabIndex = 1
        '
        'DecodeButton
        '
        Me.DecodeButton.Location = New System.Drawing.Point(406, 3)
        Me.DecodeButton.Name = "DecodeButton"
        Me.DecodeButton.Size = New System.Drawing.Size(75, 23)
        Me.DecodeButton.TabIndex = 2
        Me.DecodeButton.Text = "Decode"
        Me.DecodeButton.UseVisualStyleBackColor = True
        '
        'DecodedTextBox
        '
        Me.RootLayout.SetColumnSpan(Me.DecodedTextBox, 3)
        Me.DecodedTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DecodedTextBox.Location = New System.Drawing.Point(3, 33)
        Me.DecodedTextBox.Multiline = True
        Me.DecodedTextBox.Name = "DecodedTextBox"
        Me.DecodedTextBox.ReadOnly = True
        Me.DecodedTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DecodedTextBox.Size = New System.Drawing.Size(478, 225)
        Me.DecodedTextBox.TabIndex = 3
        '
        'frmTZDecode
        '
        Me.AcceptButton = Me.DecodeButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 261)
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "frmTZDecode"
        Me.Text = "Timezone Decode"
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TimeZoneLabel As System.Windows.Forms.Label
    Friend WithEvents TimeZoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DecodeButton As System.Windows.Forms.Button
    Friend WithEvents DecodedTextBox As System.Windows.Forms.TextBox
End Class
