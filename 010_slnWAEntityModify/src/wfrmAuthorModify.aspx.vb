Imports System.Data.OleDb
Public Class wfrmAuthorModify
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Protected WithEvents txtZip As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ddlAuthors As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtLname As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtFname As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtPhone As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtAddress As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtCity As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtState As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents txtContract As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblOut As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnModify As Global.System.Web.UI.WebControls.Button

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' These fields live only for one request; values needed across postbacks are read back from
    ''' Session instead.
    ''' </summary>
    Private instDataSet As System.Data.DataSet
    Private strConnectionString As String
    Private instOleDBConnection As System.Data.OleDb.OleDbConnection
    Private instOleDBDataAdapter As System.Data.OleDb.OleDbDataAdapter

    ''' <summary>
    ''' Slot i holds the au_id for drop-down item i, so the list index doubles as a lookup key.
    ''' </summary>
    Public strArrAuthID() As String 'holds the author ID's fetched from database according to the index of the drop down list

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Only a session that logged in through wfrmLogin may see or edit the authors
        If Session("s_strLoginID") Is Nothing Then Response.Redirect("wfrmLogin.aspx")

        ' Data is loaded only on the first request; on postbacks the drop-down keeps its items via
        ' view state and the data comes from Session.
        If Not IsPostBack Then


            ' Controls are set to browse mode before loading, so a load failure still leaves the
            ' list enabled and the edit fields locked.
            prcEnableControls(enCommandType.INIT)
            initializeDataSetAndDDL()
            'Checking if page was reached via wfrmLogin
            If (Me.Request.UrlReferrer Is Nothing) Then
                Response.Redirect("wfrmLogin.aspx")
            End If
            ' The last 14 characters must be exactly wfrmLogin.aspx; for example, a referrer
            ' ending in wfrmLogin.aspx?x=1 fails the match and is redirected.
            If Len(Me.Request.UrlReferrer.ToString()) < 14 Or Right(Me.Request.UrlReferrer.ToString(), 14) <> "wfrmLogin.aspx" Then
                Response.Redirect("wfrmLogin.aspx")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Switches the form between browse mode (INIT, SAVE, CANCEL: pick an author, fields locked)
    ''' and edit mode (MODIFY: list locked, fields editable); the author ID box stays disabled in
    ''' both, so the key being updated cannot be edited.
    ''' </summary>
    Public Sub prcEnableControls(ByVal intCommand As Integer)

        Select Case intCommand

            Case enCommandType.INIT, enCommandType.SAVE, enCommandType.CANCEL '-- enable ddlAuthors, disable id,,lname ,fname, etc

                ddlAuthors.Enabled = True
                txtID.Enabled = False
                txtLname.Enabled = False
                txtFname.Enabled = False
                txtPhone.Enabled = False
                txtAddress.Enabled = False
                txtCity.Enabled = False
                txtState.Enabled = False
                txtZip.Enabled = False
                txtContract.Enabled = False
                btnCancel.Enabled = False
                btnSave.Enabled = False
                btnModify.Enabled = True

            Case enCommandType.MODIFY '-- disable ddlAuthors, enable id,,lname ,fname, etc

                ddlAuthors.Enabled = False
                txtID.Enabled = False
                txtLname.Enabled = True
                txtFname.Enabled = True
                txtPhone.Enabled = True
                txtAddress.Enabled = True
                txtCity.Enabled = True
                txtState.Enabled = True
                txtZip.Enabled = True
                txtContract.Enabled = True
                btnCancel.Enabled = True
                btnSave.Enabled = True
                btnModify.Enabled = False


        End Select

        ' The status label is shown only after a save; any other command, including an unlisted
        ' value, hides it.
        If intCommand = enCommandType.SAVE Then
            lblOut.Visible = True
        Else
            lblOut.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Reloads every author from the database, rebuilds the drop-down and the index-to-ID array,
    ''' stores both with the dataset in Session, and then shows the first author.
    ''' </summary>
    Private Sub initializeDataSetAndDDL()

        Dim dr As System.Data.DataRow
        Dim intCount As Integer


        'Connection string
        strConnectionString = System.Configuration.ConfigurationSettings.AppSettings("PubsConnectionString")

        'instantiating datatset
        instDataSet = New System.Data.DataSet()

        'build connection object
        instOleDBConnection = New System.Data.OleDb.OleDbConnection(strConnectionString)

        'building select commandObject using connection object
        instOleDBDataAdapter = New System.Data.OleDb.OleDbDataAdapter("select * from authors", instOleDBConnection)

        'work with datset object
        Try

            'filling data using dataadapter
            instOleDBDataAdapter.Fill(instDataSet, "authors")

            intCount = instDataSet.Tables("authors").Rows.Count

            ' ReDim takes an upper bound, so 23 rows give slots 0 to 23; the last slot stays
            ' unused.
            ReDim strArrAuthID(intCount)

            ' Populating drop down list
            ddlAuthors.Items.Clear()


            ' Because the list was just cleared, Items.Count - 1 equals the index of the item just
            ' added, keeping the array aligned with the list.
            For Each dr In instDataSet.Tables("authors").Rows
                ddlAuthors.Items.Add((dr("au_fname") & " " & dr("au_lname")))
                strArrAuthID(ddlAuthors.Items.Count - 1) = CStr(dr("au_id"))
            Next

            ' Saving to Session variables for later use
            Session.Add("s_strArrAuthID", strArrAuthID)
            ' Session.Add overwrites an existing key, so each reload replaces the previous dataset
            ' and ID array.
            Session.Add("s_instDataSet", instDataSet)
            Session.Add("s_instOleDBConnection", instOleDBConnection)


            'Change displayed data to currently selected indexed Author
            ddlAuthors.SelectedIndex = 0


            ' Called while the index array is already in Session, because prcHandleDDLChange reads
            ' it from there rather than from the field.
            prcHandleDDLChange() ' displaying data in list

        Catch ex As System.Exception

            ' The full exception text, including the stack trace, is shown on the page instead of
            ' being rethrown.
            lblOut.Text = "Error Occured:" & ControlChars.Lf & ex.ToString()
            lblOut.Visible = True

        End Try

    End Sub

    ''' <summary>
    ''' Fills the text boxes from the session dataset for the author at the drop-down's current
    ''' index; no database call is made, so after an edit is cancelled the fields show the last
    ''' loaded values.
    ''' </summary>
    Public Sub prcHandleDDLChange()

        'variable initialization
        strArrAuthID = CType(Session("s_strArrAuthID"), String())
        instDataSet = CType(Session("s_instDataSet"), DataSet)

        Dim strAuthID As String
        Dim tblArrayRow() As System.Data.DataRow

        'Change displayed data to currently selected indexed Author
        strAuthID = strArrAuthID(ddlAuthors.SelectedIndex) 'uses index position of DDL as index
        txtID.Text = strAuthID

        'find indexed author in dataset
        tblArrayRow = instDataSet.Tables("authors").Select("au_id='" & strAuthID & "'")

        If Not tblArrayRow Is Nothing Then

            ' au_id is used as the row key, so the first match is taken as the only one.
            txtLname.Text = CType(tblArrayRow(0)("au_lname"), String) ' Index 0 of tblArrayRow is the first AND last occurence of the row 
            txtFname.Text = CType(tblArrayRow(0)("au_fname"), String)
            txtPhone.Text = CType(tblArrayRow(0)("phone"), String)
            txtAddress.Text = CType(tblArrayRow(0)("address"), String)
            txtCity.Text = CType(tblArrayRow(0)("city"), String)
            txtState.Text = CType(tblArrayRow(0)("state"), String)
            txtZip.Text = CType(tblArrayRow(0)("zip"), String)
            txtContract.Text = CType(tblArrayRow(0)("contract"), String)

        End If

        ' Hides any previous status message; after a save, prcEnableControls(SAVE) makes it
        ' visible again.
        lblOut.Visible = False

    End Sub


    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click

        prcEnableControls(enCommandType.MODIFY)


    End Sub

    ''' <summary>
    ''' Validates that every field is non-blank, writes the edited author back with a parameterized
    ''' UPDATE, then reloads all data so the list and fields show the stored values.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        'variable initialization
        Dim intNumRowsAffected As Integer
        Dim strSQLUpdate As String
        Dim instOleDBCommand As System.Data.OleDb.OleDbCommand


        ' Or evaluates every condition, and whitespace-only input counts as empty after Trim.
        If Trim(txtFname.Text) = "" Or _
         Trim(txtLname.Text) = "" Or _
         Trim(txtPhone.Text) = "" Or _
         Trim(txtAddress.Text) = "" Or _
         Trim(txtCity.Text) = "" Or _
         Trim(txtState.Text) = "" Or _
         Trim(txtZip.Text) = "" Or _
         Trim(txtContract.Text) = "" Then

            lblOut.Text = "data validation falied. Please enter data for all fields in required format!"
            lblOut.Visible = True

        Else
            ' Generate SQL Query
            strSQLUpdate = "update authors set " & _
                "au_lname = ? " & _
                ",au_fname = ? " & _
                ",phone = ? " & _
                ",address = ? " & _
                ",city = ? " & _
                ",state = ? " & _
                ",zip= ? " & _
                ",contract = ? " & _
                "where au_id= ?" 'Question marks used for parameter passing

            'work with database object
            Try

                'getting command object
                instOleDBConnection = CType(Session("s_instOleDBConnection"), OleDb.OleDbConnection)

                'opening connection
                If instOleDBConnection.State <> ConnectionState.Open Then
                    ' The connection kept in Session is reused and may already be closed from an
                    ' earlier save, so it is opened only when needed.
                    instOleDBConnection.Open()
                End If

                'work with command object
                instOleDBCommand = _
                 New System.Data.OleDb.OleDbCommand(strSQLUpdate, instOleDBConnection)

                'modifying parameters to build sql
                instOleDBCommand.Parameters.Add("au_lname", txtLname.Text)
                ' OleDb binds ? placeholders by position, not by name, so these Add calls must
                ' stay in the same order as the columns in the UPDATE text, with au_ID last for
                ' the WHERE clause.
                instOleDBCommand.Parameters.Add("au_fname", txtFname.Text)
                instOleDBCommand.Parameters.Add("phone", txtPhone.Text)
                instOleDBCommand.Parameters.Add("address", txtAddress.Text)
                instOleDBCommand.Parameters.Add("city", txtCity.Text)
                instOleDBCommand.Parameters.Add("state", txtState.Text)
                instOleDBCommand.Parameters.Add("zip", txtZip.Text)
                ' The contract text must convert to Boolean, such as True or False; any other text
                ' throws and is reported by the Catch below.
                instOleDBCommand.Parameters.Add("contract", CType(txtContract.Text, Boolean))
                instOleDBCommand.Parameters.Add("au_ID", txtID.Text)

                ' The affected-row count is stored but not checked, so an ID that matches no row
                ' still reports success.
                intNumRowsAffected = instOleDBCommand.ExecuteNonQuery()
                instOleDBConnection.Close()

                lblOut.Text = "Record updated for Author ID: " & txtID.Text
                lblOut.Visible = True

                '-- load data and displayed values again to reflect changes
                initializeDataSetAndDDL()
                ' Must follow the reload: the reload hides the status label, and SAVE mode shows
                ' it again with the success message.
                prcEnableControls(enCommandType.SAVE)

            Catch ex As System.Exception

                ' Closes the connection even when the failure happened before or during execution,
                ' so the next save starts from a closed connection.
                If Not instOleDBConnection Is Nothing Then instOleDBConnection.Close()
                lblOut.Text = "Error Occured:" & ControlChars.Lf & ex.Message.ToString()
                lblOut.Visible = True

            End Try
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' reload all the widgets to reflect original data before modification
        prcHandleDDLChange()
        ' The fields are first restored from the session dataset, discarding the unsaved edits;
        ' CANCEL mode then locks them and hides the status label.
        prcEnableControls(enCommandType.CANCEL)

    End Sub

    Private Sub ddlAuthors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlAuthors.SelectedIndexChanged

        ' The selected index is already updated when this event runs, so the fields follow the
        ' newly chosen author.
        prcHandleDDLChange()

    End Sub
End Class
