Partial Public Class clsfrmDataViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mnuMore As System.Windows.Forms.MenuItem
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents mnuTitleByAuthor As System.Windows.Forms.MenuItem
    Friend WithEvents llblOpenHTMView As System.Windows.Forms.LinkLabel
    Friend WithEvents stbDataViewer As System.Windows.Forms.StatusBar
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents lvReports As System.Windows.Forms.ListView
    Friend WithEvents mnuDataViewer As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents stbPanelMSG As System.Windows.Forms.StatusBarPanel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuDataViewer = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuTitleByAuthor = New System.Windows.Forms.MenuItem
        Me.mnuMore = New System.Windows.Forms.MenuItem
        Me.lvReports = New System.Windows.Forms.ListView
        Me.stbDataViewer = New System.Windows.Forms.StatusBar
        Me.stbPanelMSG = New System.Windows.Forms.StatusBarPanel
        Me.lblReportName = New System.Windows.Forms.Label
        Me.llblOpenHTMView = New System.Windows.Forms.LinkLabel
        CType(Me.stbPanelMSG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuDataViewer
        '
        Me.mnuDataViewer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen})
        Me.mnuFile.Text = "File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTitleByAuthor, Me.mnuMore})
        Me.mnuOpen.Text = "Open"
        '
        'mnuTitleByAuthor
        '
        Me.mnuTitleByAuthor.Index = 0
        Me.mnuTitleByAuthor.Text = "Title by Author"
        '
        'mnuMore
        '
        Me.mnuMore.Enabled = False
        Me.mnuMore.Index = 1
        Me.mnuMore.Text = "More..."
        '
        'lvReports
        '
        Me.lvReports.Location = New System.Drawing.Point(0, 32)
        Me.lvReports.Name = "lvReports"
        Me.lvReports.Size = New System.Drawing.Size(504, 400)
        Me.lvReports.TabIndex = 3
        Me.lvReports.View = System.Windows.Forms.View.Details
        '
        'stbDataViewer
        '
        Me.stbDataViewer.Location = New System.Drawing.Point(0, 447)
        Me.stbDataViewer.Name = "stbDataViewer"
        Me.stbDataViewer.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbPanelMSG})
        Me.stbDataViewer.ShowPanels = True
        Me.stbDataViewer.Size = New System.Drawing.Size(504, 22)
        Me.stbDataViewer.TabIndex = 4
        '
        'stbPanelMSG
        '
        Me.stbPanelMSG.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbPanelMSG.Text = "StatusBarPanel1"
        Me.stbPanelMSG.Width = 99
        '
        'lblReportName
        '
        Me.lblReportName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportName.Location = New System.Drawing.Point(8, 8)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(384, 16)
        Me.lblReportName.TabIndex = 5
        Me.lblReportName.Text = "Report: Title IDs by Author"
        Me.lblReportName.Visible = False
        '
        'llblOpenHTMView
        '
        Me.llblOpenHTMView.Location = New System.Drawing.Point(400, 8)
        Me.llblOpenHTMView.Name = "llblOpenHTMView"
        Me.llblOpenHTMView.Size = New System.Drawing.Size(96, 16)
        Me.llblOpenHTMView.TabIndex = 6
        Me.llblOpenHTMView.TabStop = True
        Me.llblOpenHTMView.Text = "Open HTML View"
        Me.llblOpenHTMView.Visible = False
        '
        'clsfrmDataViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 469)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.llblOpenHTMView, Me.lblReportName, Me.stbDataViewer, Me.lvReports})
        Me.Menu = Me.mnuDataViewer
        Me.Name = "clsfrmDataViewer"
        Me.Text = "Data Viewer"
        CType(Me.stbPanelMSG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
