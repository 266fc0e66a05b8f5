' Reads authors and their titles from an OLE DB source, using a connection string from app
' settings, into the form's DataSet and lists them in a ListView; the form's Load handler triggers
' this. The DataSet field is the shared state: prcTIDbyAuthShow fills it, and the three XML
' methods write it beside the executable. Those XML methods do nothing while the field is Nothing,
' so a show must run first. Each author's titles are found through a relation on au_id.
Partial Public Class frmTitleByAuthor

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub prcTIDbyAuthShow()
        Dim strConnectTitle As String
        Dim instConnection As System.Data.OleDb.OleDbConnection
        Dim instAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim authorRow As DataRow, childRow As DataRow, lvitem() As String, lvitem1() As String, childRows() As DataRow

        lvReport.Items.Clear()
        strConnectTitle = System.Configuration.ConfigurationSettings.AppSettings("TitleByAuthorConnectionString")

        ' A fresh DataSet on every call keeps repeated calls from adding the same tables or
        ' relation twice.
        instDataSet = New System.Data.DataSet

        instConnection = New System.Data.OleDb.OleDbConnection(strConnectTitle)
        instAdapter = New System.Data.OleDb.OleDbDataAdapter("select * from authors", instConnection)
        Try
            instAdapter.Fill(instDataSet, "authors")
            ' The same adapter is reused with new command text, so the second Fill loads the
            ' author-to-title pairs into their own table.
            instAdapter.SelectCommand.CommandText = "select distinct titleauthor.au_id,titles.title_id,titles.title " & _
                "from titleauthor,titles where titleauthor.title_id=titles.title_id"
            instAdapter.Fill(instDataSet, "titleauthor")
            ' Nested makes WriteXml place each author's title rows inside that author's element.
            instDataSet.Relations.Add("author_titleauthor", _
                instDataSet.Tables("authors").Columns("au_id"), _
                instDataSet.Tables("titleauthor").Columns("au_id")).Nested = True
            For Each authorRow In instDataSet.Tables("authors").Rows
                lvitem = New String() {authorRow.Item("au_ID"), _
                    authorRow.Item("au_fname") & ", " & authorRow.Item("au_lname")}
                lvReport.Items.Add(New ListViewItem(lvitem))
                childRows = authorRow.GetChildRows(instDataSet.Relations.Item("author_titleauthor"))
                For Each childRow In childRows
                    ' Two empty leading cells put the title ID and title in the third and fourth
                    ' columns, under their author row.
                    lvitem1 = New String() {"", "", childRow.Item("title_ID"), childRow.Item("title")}
                    lvReport.Items.Add(New ListViewItem(lvitem1))
                Next
            Next
        Catch ex As Exception
            MsgBox("Error Occured:" & Chr(10) & ex.ToString)
        End Try
        instConnection.Close()
        instAdapter.Dispose()
    End Sub

    Public Sub prcTIDbyAuthWriteXML()
        If Not (instDataSet Is Nothing) Then
            ' IgnoreSchema writes the data only, while the method below prefixes it with an inline
            ' schema.
            instDataSet.WriteXml(Application.StartupPath & "\XMLData.XML", System.Data.XmlWriteMode.IgnoreSchema)
        End If
    End Sub

    Public Sub prcTIDbyAuthWriteXMLSchema()
        If Not (instDataSet Is Nothing) Then
            instDataSet.WriteXmlSchema(Application.StartupPath & "\XMLSchema.XML")
        End If
    End Sub

    Public Sub prcTIDbyAuthWriteXMLWithSchema()
        If Not (instDataSet Is Nothing) Then
            instDataSet.WriteXml(Application.StartupPath & "\XMLData_with_Schema.XML", System.Data.XmlWriteMode.WriteSchema)
        End If

    End Sub

    ''' <summary>
    ''' Stays Nothing until prcTIDbyAuthShow has run.
    ''' </summary>
    Dim instDataSet As System.Data.DataSet

    Private Sub frmTitleByAuthor_Load(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load

        prcTIDbyAuthShow()
    End Sub
End Class
