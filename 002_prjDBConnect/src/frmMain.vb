''' <summary>
''' Starts the application on a main menu that opens author-editing windows and a titles-by-author
''' window, and writes XML through that titles window. Each author-modification click builds a new
''' form. The titles window is kept in one field and reused until it has been disposed. All three
''' XML items go through fncTitleByAuthor, so choosing one with no titles window open first creates
''' and shows a window, then calls its write method on that same instance.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run keeps the message loop going until this form closes, and closing it ends
        ' the program.
        Application.Run(New frmMain)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuForms As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAuthorModify As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTitleByAuthor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWriteXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWriteXMLSchema As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWriteXMLWithSchema As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuForms = New System.Windows.Forms.MenuItem
        Me.mnuAuthorModify = New System.Windows.Forms.MenuItem
        Me.mnuTitleByAuthor = New System.Windows.Forms.MenuItem
        Me.mnuXML = New System.Windows.Forms.MenuItem
        Me.mnuWriteXML = New System.Windows.Forms.MenuItem
        Me.mnuWriteXMLSchema = New System.Windows.Forms.MenuItem
        Me.mnuWriteXMLWithSchema = New System.Windows.Forms.MenuItem
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuForms, Me.mnuXML})
        '
        'mnuForms
        '
        Me.mnuForms.Index = 0
        Me.mnuForms.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAuthorModify, Me.mnuTitleByAuthor})
        Me.mnuForms.Text = "Forms"
        '
        'mnuAuthorModify
        '
        Me.mnuAuthorModify.Index = 0
        Me.mnuAuthorModify.Text = "Author Details Modification"
        '
        'mnuTitleByAuthor
        '
        Me.mnuTitleByAuthor.Index = 1
        Me.mnuTitleByAuthor.Text = "Titles Authored by each Author"
        '
        'mnuXML
        '
        Me.mnuXML.Index = 1
        Me.mnuXML.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWriteXML, Me.mnuWriteXMLSchema, Me.mnuWriteXMLWithSchema})
        Me.mnuXML.Text = "XML"
        '
        'mnuWriteXML
        '
        Me.mnuWriteXML.Index = 0
        Me.mnuWriteXML.Text = "Write XML"
        '
        'mnuWriteXMLSchema
        '
        Me.mnuWriteXMLSchema.Index = 1
        Me.mnuWriteXMLSchema.Text = "Write XML Schema"
        '
        'mnuWriteXMLWithSchema
        '
        Me.mnuWriteXMLWithSchema.Index = 2
        Me.mnuWriteXMLWithSchema.Text = "Write XML with Schema"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 81)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "prjDBConnect"

    End Sub

#End Region

    ''' <summary>
    ''' Holds the single titles window. It is Nothing until first needed, and it still points at a
    ''' disposed form after the user closes the window, so callers check both cases before reusing
    ''' it.
    ''' </summary>
    Dim instTitleByAuthor As frmTitleByAuthor

    Private Sub mnuAuthorModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAuthorModify.Click
        ' A new instance on every click, so several author windows can be open at once.
        Dim instAuthorModify As New frmAuthorModify
        instAuthorModify.Show()
    End Sub

    'The titles form fills its list when it loads; the XML items write what it holds.
    Private Function fncTitleByAuthor() As frmTitleByAuthor
        ' Closing a form disposes it, so IsDisposed catches the stale reference and a new window
        ' replaces it.
        If instTitleByAuthor Is Nothing OrElse instTitleByAuthor.IsDisposed Then
            instTitleByAuthor = New frmTitleByAuthor
            instTitleByAuthor.Show()
        End If
        Return instTitleByAuthor
    End Function

    Private Sub mnuTitleByAuthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTitleByAuthor.Click
        If instTitleByAuthor Is Nothing OrElse instTitleByAuthor.IsDisposed Then
            fncTitleByAuthor()
        Else
            ' An open window is reused: prcTIDbyAuthShow is called on it instead of building a
            ' second window.
            instTitleByAuthor.prcTIDbyAuthShow()
        End If
    End Sub

    Private Sub mnuWriteXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteXML.Click
        ' Creates the window first if none is open, then writes from that same instance.
        fncTitleByAuthor().prcTIDbyAuthWriteXML()
    End Sub

    Private Sub mnuWriteXMLSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteXMLSchema.Click
        fncTitleByAuthor().prcTIDbyAuthWriteXMLSchema()
    End Sub

    Private Sub mnuWriteXMLWithSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteXMLWithSchema.Click
        fncTitleByAuthor().prcTIDbyAuthWriteXMLWithSchema()
    End Sub
End Class
