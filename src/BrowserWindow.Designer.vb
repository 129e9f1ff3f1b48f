<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrowserWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BrowserWindow))
        Me.RootSplitter = New System.Windows.Forms.SplitContainer
        Me.ConversationList = New System.Windows.Forms.ListView
        Me.RequestTimeColumn = New System.Windows.Forms.ColumnHeader
        Me.ResponseTimeColumn = New System.Windows.Forms.ColumnHeader
        Me.RequestColumn = New System.Windows.Forms.ColumnHeader
        Me.DurationColumn = New System.Windows.Forms.ColumnHeader
        Me.RequestSizeColumn = New System.Windows.Forms.ColumnHeader
        Me.ResponseSizeColumn = New System.Windows.Forms.ColumnHeader
        Me.MailboxColumn = New System.Windows.Forms.ColumnHeader
        Me.IdColumn = New System.Windows.Forms.ColumnHeader
        Me.MainWindowMenu = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenLogFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FindNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FindPrevToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConversationEntryDetails = New System.Windows.Forms.TabControl
        Me.RequestTab = New System.Windows.Forms.TabPage
        Me.RequestXml = New System.Windows.Forms.WebBrowser
        Me.ResponseTab = New System.Windows.Forms.TabPage
        Me.ResponseXml = New System.Windows.Forms.WebBrowser
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimezoneDecodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RootSplitter.Panel1.SuspendLayout()
        Me.RootSplitter.Panel2.SuspendLayout()
        Me.RootSplitter.SuspendLayout()
        Me.MainWindowMenu.SuspendLayout()
        Me.ConversationEntryDetails.SuspendLayout()
        Me.RequestTab.SuspendLayout()
        Me.ResponseTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootSplitter
        '
        Me.RootSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootSplitter.Location = New System.Drawing.Point(0, 0)
        Me.RootSplitter.Name = "RootSplitter"
        Me.RootSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'RootSplitter.Panel1
        '
        Me.RootSplitter.Panel1.Controls.Add(Me.ConversationList)
        Me.RootSplitter.Panel1.Controls.Add(Me.MainWindowMenu)
        '
        'RootSplitter.Panel2
        '
        Me.RootSplitter.Panel2.Controls.Add(Me.ConversationEntryDetails)
        Me.RootSplitter.Size = New System.Drawing.Size(943, 690)
        Me.RootSplitter.SplitterDistance = 314
        Me.RootSplitter.TabIndex = 0
        '
        'ConversationList
        '
        Me.ConversationList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.RequestTimeColumn, Me.ResponseTimeColumn, Me.RequestColumn, Me.DurationColumn, Me.RequestSizeColumn, Me.ResponseSizeColumn, Me.MailboxColumn, Me.IdColumn})
        Me.ConversationList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConversationList.FullRowSelect = True
        Me.ConversationList.HideSelection = False
        Me.ConversationList.Location = New System.Drawing.Point(0, 24)
        Me.ConversationList.MultiSelect = False
        Me.ConversationList.Name = "ConversationList"
        Me.ConversationList.Size = New System.Drawing.Size(943, 290)
        Me.ConversationList.TabIndex = 0
        Me.ConversationList.UseCompatibleStateImageBehavior = False
        Me.ConversationList.View = System.Windows.Forms.View.Details
        '
        'RequestTimeColumn
        '
        Me.RequestTimeColumn.Text = "Request Time"
        Me.RequestTimeColumn.Width = 160
        '
        'ResponseTimeColumn
        '
        Me.ResponseTimeColumn.Text = "Response Time"
        Me.ResponseTimeColumn.Width = 160
        '
        'RequestColumn
        '
        Me.RequestColumn.Text = "Request"
        Me.RequestColumn.Width = 100
        '
        'DurationColumn
        '
        Me.DurationColumn.Text = "Duration"
        Me.DurationColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DurationColumn.Width = 90
        '
        'RequestSizeColumn
        '
        Me.RequestSizeColumn.Text = "Request Size"
        Me.RequestSizeColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RequestSizeColumn.Width = 90
        '
        'ResponseSizeColumn
        '
        Me.ResponseSizeColumn.Text = "Response Size"
        Me.ResponseSizeColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ResponseSizeColumn.Width = 90
        '
        'MailboxColumn
        '
        Me.MailboxColumn.Text = "Mailbox"
        Me.MailboxColumn.Width = 90
        '
        'IdColumn
        '
        Me.IdColumn.Text = "Identifier"
        Me.IdColumn.Width = 80
        '
        'MainWindowMenu
        '
        Me.MainWindowMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SearchToolStripMenuItem, Me.LogToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MainWindowMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainWindowMenu.Name = "MainWindowMenu"
        Me.MainWindowMenu.Size = New System.Drawing.Size(943, 24)
        Me.MainWindowMenu.TabIndex = 1
        Me.MainWindowMenu.Text = "MainWindowMenu"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLogFolderToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenLogFolderToolStripMenuItem
        '
        Me.OpenLogFolderToolStripMenuItem.Name = "OpenLogFolderToolStripMenuItem"
        Me.OpenLogFolderToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OpenLogFolderToolStripMenuItem.Text = "Open Log Folder..."
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindToolStripMenuItem, Me.FindNextToolStripMenuItem, Me.FindPrevToolStripMenuItem})
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.SearchToolStripMenuItem.Text = "Search"
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Enabled = False
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.FindToolStripMenuItem.Text = "Find..."
        '
        'FindNextToolStripMenuItem
        '
        Me.FindNextToolStripMenuItem.Enabled = False
        Me.FindNextToolStripMenuItem.Name = "FindNextToolStripMenuItem"
        Me.FindNextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.FindNextToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.FindNextToolStripMenuItem.Text = "Find Next"
        '
        'FindPrevToolStripMenuItem
        '
        Me.FindPrevToolStripMenuItem.Enabled = False
        Me.FindPrevToolStripMenuItem.Name = "FindPrevToolStripMenuItem"
        Me.FindPrevToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.FindPrevToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.FindPrevToolStripMenuItem.Text = "Find Previous"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem, Me.RefreshToolStripMenuItem})
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.LogToolStripMenuItem.Text = "Log"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Enabled = False
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Enabled = False
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ConversationEntryDetails
        '
        Me.ConversationEntryDetails.Controls.Add(Me.RequestTab)
        Me.ConversationEntryDetails.Controls.Add(Me.ResponseTab)
        Me.ConversationEntryDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConversationEntryDetails.Location = New System.Drawing.Point(0, 0)
        Me.ConversationEntryDetails.Name = "ConversationEntryDetails"
        Me.ConversationEntryDetails.SelectedIndex = 0
        Me.ConversationEntryDetails.Size = New System.Drawing.Size(943, 372)
        Me.ConversationEntryDetails.TabIndex = 0
        '
        'RequestTab
        '
        Me.RequestTab.Controls.Add(Me.RequestXml)
        Me.RequestTab.Location = New System.Drawing.Point(4, 22)
        Me.RequestTab.Name = "RequestTab"
        Me.RequestTab.Padding = New System.Windows.Forms.Padding(3)
        Me.RequestTab.Size = New System.Drawing.Size(935, 346)
        Me.RequestTab.TabIndex = 0
        Me.RequestTab.Text = "Request"
        Me.RequestTab.UseVisualStyleBackColor = True
        '
        'RequestXml
        '
        Me.RequestXml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RequestXml.Location = New System.Drawing.Point(3, 3)
        Me.RequestXml.MinimumSize = New System.Drawing.Size(20, 20)
        Me.RequestXml.Name = "RequestXml"
        Me.RequestXml.Size = New System.Drawing.Size(929, 340)
        Me.RequestXml.TabIndex = 0
        '
        'ResponseTab
        '
        Me.ResponseTab.Controls.Add(Me.ResponseXml)
        Me.ResponseTab.Location = New System.Drawing.Point(4, 22)
        Me.ResponseTab.Name = "ResponseTab"
        Me.ResponseTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ResponseTab.Size = New System.Drawing.Size(935, 346)
        Me.ResponseTab.TabIndex = 1
        Me.ResponseTab.Text = "Response"
        Me.ResponseTab.UseVisualStyleBackColor = True
        '
        'ResponseXml
        '
        Me.ResponseXml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResponseXml.Location = New System.Drawing.Point(3, 3)
        Me.ResponseXml.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ResponseXml.Name = "ResponseXml"
        Me.ResponseXml.Size = New System.Drawing.Size(929, 340)
        Me.ResponseXml.TabIndex = 0
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimezoneDecodeToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'TimezoneDecodeToolStripMenuItem
        '
        Me.TimezoneDecodeToolStripMenuItem.Name = "TimezoneDecodeToolStripMenuItem"
        Me.TimezoneDecodeToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.TimezoneDecodeToolStripMenuItem.Text = "Timezone Decode..."
        '
        'BrowserWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(943, 690)
        Me.Controls.Add(Me.RootSplitter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MainWindowMenu
        Me.Name = "BrowserWindow"
        Me.Text = "ActiveSync Log Browser"
        Me.RootSplitter.Panel1.ResumeLayout(False)
        Me.RootSplitter.Panel1.PerformLayout()
        Me.RootSplitter.Panel2.ResumeLayout(False)
        Me.RootSplitter.ResumeLayout(False)
        Me.MainWindowMenu.ResumeLayout(False)
        Me.MainWindowMenu.PerformLayout()
        Me.ConversationEntryDetails.ResumeLayout(False)
        Me.RequestTab.ResumeLayout(False)
        Me.ResponseTab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents ConversationList As System.Windows.Forms.ListView
    Friend WithEvents RequestTimeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents RequestColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConversationEntryDetails As System.Windows.Forms.TabControl
    Friend WithEvents RequestTab As System.Windows.Forms.TabPage
    Friend WithEvents RequestXml As System.Windows.Forms.WebBrowser
    Friend WithEvents ResponseTab As System.Windows.Forms.TabPage
    Friend WithEvents ResponseXml As System.Windows.Forms.WebBrowser
    Friend WithEvents MainWindowMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLogFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DurationColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents RequestSizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResponseSizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents IdColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailboxColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindPrevToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResponseTimeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimezoneDecodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
