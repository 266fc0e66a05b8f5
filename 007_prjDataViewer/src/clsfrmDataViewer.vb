' Builds a report from XML data when a menu item is clicked. The handler reads XML from a
' user-supplied URL into a typed dataset and transforms it with an XSLT stylesheet into an HTML
' file. It then lists each author and their titles in the list view. The HTML file's path is
' stored in the link label's Tag, which the link handler reads to open that file.
Imports System.Xml
Imports System.Xml.Xsl
Imports System.Text

Partial Public Class clsfrmDataViewer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "private members"

#End Region

#Region "public members"

#End Region

#Region "events"

#End Region

#Region "public properties"

#End Region

#Region "constructors"

#End Region

#Region "functions and subs"
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New clsfrmDataViewer)
    End Sub

    Private Sub mnuTitleByAuthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTitleByAuthor.Click
        Dim myTitleAuthDS As New tdsTitleAuth
        Dim strURL As String = "http://dataserver.example/pubs/datafiles/reports/titlebyauthor/xmldata.xml"
        ' InputBox returns an empty string when the user cancels, so cancelling or entering only
        ' spaces ends the handler before any status text changes.
        strURL = InputBox("Please enter the URL to pick the XML data file from", "Data Viewer", strURL)
        If Trim(strURL) = "" Then Exit Sub
        myTitleAuthDS.DataSetName = "TitlesbyAuthor"
        stbDataViewer.Panels(0).Text = "Connecting to URL to Read XML data..."
        Try
            ' Reading, loading the stylesheet and transforming each reset the status to "Ready..."
            ' and exit on failure, so the list view keeps whatever report it showed before.
            myTitleAuthDS.ReadXml(strURL)
        Catch ex As Exception
            MsgBox("Error Occured:" + vbLf + ex.Message.ToString)
            stbDataViewer.Panels(0).Text = "Ready..."
            Exit Sub
        End Try
        ' Wrapping the dataset in an XmlDataDocument lets the stylesheet read the loaded tables as
        ' an XML tree.
        Dim XMLDoc As New XmlDataDocument(myTitleAuthDS)
        Const xsltFileName As String = "transform_TitleIDByAuthor.xslt"
        Dim xsltTransform As New Xsl.XslTransform

        Dim xmlwriter As XmlTextWriter
        stbDataViewer.Panels(0).Text = "Loading XML transformation file..."
        Try
            xsltTransform.Load(xsltFileName)
        Catch ex As Exception
            MsgBox("Error Occured:" + vbLf + ex.Message.ToString)
            stbDataViewer.Panels(0).Text = "Ready..."
            Exit Sub
        End Try
        xmlwriter = New XmlTextWriter("rptTitleIDByAuthor.html", System.Text.Encoding.UTF8)
        Try
            xsltTransform.Transform(XMLDoc, Nothing, xmlwriter)
        Catch ex As Exception
            MsgBox("Error Occured:" + vbLf + ex.Message.ToString)
            stbDataViewer.Panels(0).Text = "Ready..."
            Exit Sub
        Finally
            xmlwriter.Close()
        End Try
        stbDataViewer.Panels(0).Text = "Rendering report data..."
        lvReports.Items.Clear()
        lvReports.Columns.Clear()
        Dim clncolAuthID As New ColumnHeader
        Dim clncolAuthName As New ColumnHeader
        Dim clncolTtlID As New ColumnHeader
        Dim clncolTtlName As New ColumnHeader
        ' The headers are added before their text and width are set; the collection holds these
        ' same objects, so the later assignments still show.
        lvReports.Columns.AddRange(New ColumnHeader() {clncolAuthID, clncolAuthName, clncolTtlID, clncolTtlName})
        lvReports.GridLines = True
        lvReports.View = View.Details
        clncolAuthID.Text = "Author ID"
        clncolAuthID.Width = 68
        clncolAuthName.Text = "Author Name"
        clncolAuthName.Width = 95
        clncolTtlID.Text = "Title ID"
        clncolTtlID.Width = 76
        clncolTtlName.Text = "Title Name"
        clncolTtlName.Width = 251
        Dim drowAuth As tdsTitleAuth.authorsRow
        Dim drowTitleAuth As tdsTitleAuth.titleauthorRow
        Dim strMsg1() As String
        Dim arrDataRows() As DataRow
        ' Each author gets one row with ID and "first, last" name, followed by one row per linked
        ' title with the first two columns blank. For example, an author with two titles yields
        ' three rows.
        For Each drowAuth In myTitleAuthDS.authors.Rows
            strMsg1 = New String() {drowAuth.au_id, drowAuth.au_fname + ", " + drowAuth.au_lname}
            lvReports.Items.Add(New ListViewItem(strMsg1))
            ' An author with no child rows in this relation adds only the author row.
            arrDataRows = drowAuth.GetChildRows(myTitleAuthDS.Relations("author_titleauthor"))
            For Each drowTitleAuth In arrDataRows
                Dim strMsg2() As String
                strMsg2 = New String() {"", "", drowTitleAuth.title_id, drowTitleAuth.title}
                lvReports.Items.Add(New ListViewItem(strMsg2))
            Next
        Next
        lblReportName.Text = "Report: Title IDs by Author"
        lblReportName.Visible = True
        llblOpenHTMView.Visible = True
        ' The report was written to the current directory, where the stylesheet was found.
        llblOpenHTMView.Tag = CurDir() & "\rptTitleIDByAuthor.html"
        stbDataViewer.Panels(0).Text = "Ready..."
    End Sub

    Private Sub llblOpenHTMView_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblOpenHTMView.LinkClicked
        ' The Tag is set, and the link made visible, only after a report has been written, so
        ' clicking opens that HTML file with its associated program.
        Process.Start(llblOpenHTMView.Tag)
    End Sub

#End Region

End Class
