Imports System.IO
Imports prjDBConnect

Public Class DBConnectTests

    ''' <summary>
    ''' Showing the form loads its controls first. IndexOf returns -1 for a missing "first last"
    ''' name, which leaves nothing selected.
    ''' </summary>
    Private Shared Function ShowAuthor(ByVal form As frmAuthorModify, ByVal name As String) As ComboBox
        form.Show()
        Dim cmb As ComboBox = Find(Of ComboBox)(form, "cmbAuthors")
        cmb.SelectedIndex = cmb.Items.IndexOf(name)
        Return cmb
    End Function

    <Fact>
    Public Sub ModifySavesTheEditedAuthorAndCancelPutsBackTheStoredValues()
        ' AddAuthor deletes the row and inserts it again, so every run starts from Oakland and
        ' contract 1, which the form shows as True.
        AddAuthor("902-02-0001", "Cheryl", "Carson")
        Using form As New frmAuthorModify
            ShowAuthor(form, "Cheryl Carson")
            Assert.Equal("902-02-0001", Find(Of TextBox)(form, "txtID").Text)
            Assert.Equal("Oakland", Find(Of TextBox)(form, "txtCity").Text)
            Assert.Equal("True", Find(Of TextBox)(form, "txtContract").Text)

            ' The details group stays disabled until Modify is clicked, and saving disables it
            ' again, as checked below.
            Find(Of Button)(form, "btnModify").PerformClick()
            Assert.True(Find(Of GroupBox)(form, "grpDetails").Enabled)
            Find(Of TextBox)(form, "txtCity").Text = "Berkeley"
            ' Dialogs answers the confirmation box while the click runs, so the save does not
            ' block the test.
            Dim shown = Dialogs(Sub() Find(Of Button)(form, "btnSave").PerformClick())
            Assert.Equal({"Record updated for Author ID: 902-02-0001"}, shown)
            Assert.Equal("Berkeley", Sql("pubs", "select city from authors where au_id = @p0", "902-02-0001"))
            Assert.False(Find(Of GroupBox)(form, "grpDetails").Enabled)

            ' Reselecting the author reloads the saved Berkeley row, so Cancel must bring back the
            ' stored value, not the typed Palo Alto.
            ShowAuthor(form, "Cheryl Carson")
            Find(Of Button)(form, "btnModify").PerformClick()
            Find(Of TextBox)(form, "txtCity").Text = "Palo Alto"
            Find(Of Button)(form, "btnCancel").PerformClick()
            Assert.Equal("Berkeley", Find(Of TextBox)(form, "txtCity").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWithAnEmptyFieldShowsTheMessageAndWritesNothing()
        AddAuthor("902-02-0002", "Dean", "Straight")
        Using form As New frmAuthorModify
            ShowAuthor(form, "Dean Straight")
            Find(Of Button)(form, "btnModify").PerformClick()
            Find(Of TextBox)(form, "txtLname").Text = "Curved"
            ' A city of only spaces counts as empty, so the whole save is refused, including the
            ' valid last-name change.
            Find(Of TextBox)(form, "txtCity").Text = "  "
            Dim shown = Dialogs(Sub() Find(Of Button)(form, "btnSave").PerformClick())
            Assert.Equal({"Data validation failed. Please enter data for all fields in required format!"}, shown)
            Assert.Equal("Straight", Sql("pubs", "select au_lname from authors where au_id = @p0", "902-02-0002"))
        End Using
    End Sub

    <Fact>
    Public Sub TitlesByAuthorListEachAuthorWithTheirTitlesAndWriteAsXml()
        AddAuthor("902-02-0003", "Ann", "Dull")
        ' The delete before the insert lets the test run again without a duplicate key.
        Sql("pubs", "delete from titles where title_id = 'PS9903'; insert into titles values ('PS9903', 'Secrets of Silicon Valley')")
        Sql("pubs", "insert into titleauthor values ('902-02-0003', 'PS9903')")
        Using form As New frmTitleByAuthor
            form.Show()
            Dim items = Find(Of ListView)(form, "lvReport").Items
            ' The author's own row carries the ID and a "first, last" name. Each title follows on
            ' the next row, with its ID and name in sub-items 2 and 3.
            Dim row As Integer = -1
            For i As Integer = 0 To items.Count - 1
                If items(i).Text = "902-02-0003" Then row = i
            Next
            Assert.Equal("Ann, Dull", items(row).SubItems(1).Text)
            Assert.Equal("PS9903", items(row + 1).SubItems(2).Text)
            Assert.Equal("Secrets of Silicon Valley", items(row + 1).SubItems(3).Text)

            ' All three writes land in Application.StartupPath. The data-with-schema file is read
            ' back so the authors-to-titleauthor relation can be followed.
            form.prcTIDbyAuthWriteXML()
            form.prcTIDbyAuthWriteXMLSchema()
            form.prcTIDbyAuthWriteXMLWithSchema()
            Dim written As New DataSet
            written.ReadXml(Path.Combine(Application.StartupPath, "XMLData_with_Schema.XML"))
            Dim author = written.Tables("authors").Select("au_id = '902-02-0003'")(0)
            Assert.Equal("PS9903", author.GetChildRows("author_titleauthor")(0)("title_id"))
            Assert.Contains("<xs:element name=""titleauthor""", File.ReadAllText(Path.Combine(Application.StartupPath, "XMLSchema.XML")))
            Assert.Contains("<title_id>PS9903</title_id>", File.ReadAllText(Path.Combine(Application.StartupPath, "XMLData.XML")))
        End Using
    End Sub

End Class
