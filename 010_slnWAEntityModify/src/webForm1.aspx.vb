Imports System.Data.OleDb
Public Class WebForm1
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ddlEntity As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnSubmit As Global.System.Web.UI.WebControls.Button
    Protected WithEvents txtLoginID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtPassword As Global.System.Web.UI.WebControls.TextBox

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ddlEntity.Items.Clear()
        ddlEntity.Items.Add("Authors")

    End Sub

    Private Function fncAuthenticate(ByVal strLoginID As String, ByVal strPassword As String) As Integer

        'Return 0 - login valid
        'Return 1 - invalid login ID
        'Return 2 - invalid password
        'variable initialization
        Dim instDataReader As System.Data.OleDb.OleDbDataReader
        Dim strConnectionString As String
        Dim instOleDBConnection As System.Data.OleDb.OleDbConnection

        Dim strSQLSelect As String
        Dim instOleDBCommand As System.Data.OleDb.OleDbCommand

        'Connection string
        strConnectionString = System.Configuration.ConfigurationSettings.AppSettings("PubsConnectionString")

        'building connection object
        instOleDBConnection = New System.Data.OleDb.OleDbConnection(strConnectionString)

        ' Generate SQL Query
        strSQLSelect = "SELECT login_id, password from login_details where login_id= ? "

        'work with database object
        instOleDBCommand = _
            New System.Data.OleDb.OleDbCommand(strSQLSelect, instOleDBConnection)

        'modifying parameters to build sql
        instOleDBCommand.Parameters.Add("login_id", strLoginID.Trim())

        'opening connection
        instOleDBConnection.Open()

        Try

            'work with data reader object
            instDataReader = instOleDBCommand.ExecuteReader()

            'reading data
            If instDataReader.Read() Then

                If instDataReader.GetString(1).Trim() = strPassword.Trim() Then 'LoginID and password correct
                    Return 0
                Else 'Correct LoginID but Incorrect password

                    Return 2

                End If

            Else 'Invalid LoginID

                Return 1

            End If

        Finally

            'closing datareader and connection
            If Not instDataReader Is Nothing Then instDataReader.Close()
            instOleDBConnection.Close()
        End Try

    End Function

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim strEntity As String

        Select Case fncAuthenticate(txtLoginID.Text.Trim(), txtPassword.Text.Trim())

            Case 0 'Valid login
                lblMessage.Text = "Login Successful"

                strEntity = ddlEntity.SelectedItem.Text
                If strEntity = "Authors" Then
                    Response.Redirect("wfrmAuthorModify.aspx")
                End If

            Case 1 'Invalid LoginID
                lblMessage.Text = "Invalid login ID. Please try again"

            Case 2 'Incorrect Password

                lblMessage.Text = "Invalid password. Please try again"

        End Select

        lblMessage.Visible = True
    End Sub
End Class
