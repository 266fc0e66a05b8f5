Imports System.IO
Imports prjDataViewer

Public Class DataViewerTests

    ''' <summary>
    ''' Two authors: the first holds a nested titleauthor and the second holds none, so the report
    ''' has an author with a title row and one without.
    ''' </summary>
    Private Const Data As String = "<NewDataSet><authors><au_id>172-32-1176</au_id><au_lname>White</au_lname><au_fname>Johnson</au_fname><contract>true</contract>" &
        "<titleauthor><au_id>172-32-1176</au_id><title_id>PS3333</title_id><title>Prolonged Data Deprivation</title></titleauthor></authors>" &
        "<authors><au_id>213-46-8915</au_id><au_lname>Green</au_lname><au_fname>Marjorie</au_fname><contract>true</contract></authors></NewDataSet>"

    'Opens File > Open > Title by Author on the form, typing the address into the input box.
    Private Shared Function OpenReport(ByVal form As clsfrmDataViewer, ByVal address As String) As List(Of String)
        ' Points the working directory at the test output folder, where the relative report file
        ' is later read.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        form.Show()
        ' The menu path takes the first item at each of three levels. Dialogs types the address
        ' into the input box and returns every box's text.
        Return Dialogs(Sub() form.Menu.MenuItems(0).MenuItems(0).MenuItems(0).PerformClick(), DialogResult.OK, address)
    End Function

    Private Shared Function Rows(ByVal form As clsfrmDataViewer) As List(Of String)
        Dim lines As New List(Of String)
        For Each item As ListViewItem In Find(Of ListView)(form, "lvReports").Items
            ' Each item becomes its sub-item texts joined by "|", so empty columns show as "||".
            lines.Add(String.Join("|", item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
        Next
        Return lines
    End Function

    <Fact>
    Public Sub TitleByAuthorListsAndWritesTheReport()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, Data)
        Using form As New clsfrmDataViewer
            OpenReport(form, "file://" & file)
            Assert.Equal({"172-32-1176|Johnson, White", "||PS3333|Prolonged Data Deprivation", "213-46-8915|Marjorie, Green"}, Rows(form))
            ' The report is written into the working directory that OpenReport set.
            Dim report As String = IO.File.ReadAllText("rptTitleIDByAuthor.html")
            Assert.Contains("<td>172-32-1176</td><td>Johnson, White</td>", report)
            Assert.Contains("<td></td><td></td><td>PS3333</td><td>Prolonged Data Deprivation</td>", report)
            Assert.Equal("Ready...", form.Controls.OfType(Of StatusBar)().Single().Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenHtmlViewOpensTheReportInTheBrowser()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, Data)
        Using form As New clsfrmDataViewer
            OpenReport(form, file)
            Dim link As LinkLabel = Find(Of LinkLabel)(form, "llblOpenHTMView")
            Assert.Equal(Path.Combine(Environment.CurrentDirectory, "rptTitleIDByAuthor.html"), Browsed(Sub() Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))))
        End Using
    End Sub

    <Fact>
    Public Sub BlankOrUnreadableAddressesLeaveTheReportAsItWas()
        Using form As New clsfrmDataViewer
            ' Blank input shows only the input box, titled Data Viewer, and leaves the HTML link
            ' hidden.
            Assert.Equal({"Data Viewer"}, OpenReport(form, "   "))
            Assert.False(Find(Of LinkLabel)(form, "llblOpenHTMView").Visible)

            Dim shown = OpenReport(form, "/no/such/folder/xmldata.xml")
            ' Two boxes appear: the input box, then the error message.
            Assert.Equal(2, shown.Count)
            Assert.StartsWith("Error Occured:", shown(1))
            Assert.Empty(Rows(form))
            Assert.Equal("Ready...", form.Controls.OfType(Of StatusBar)().Single().Panels(0).Text)
        End Using
    End Sub

End Class
