Imports System.Data.SqlClient
''' <summary>
''' Registers a new user from the form's name, password, address and e-mail fields.
''' InitializeComponent, run from Page_Init, binds two parameterized commands to one connection: a
''' SELECT that checks whether the name is taken and an INSERT that adds the row. Button1_Click runs
''' the check first and redirects to userExist.aspx on a hit; otherwise it inserts the row and
''' returns to WebForm1.aspx.
''' </summary>
Public Class WebForm2
    Inherits System.Web.UI.Page
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents textName As System.Web.UI.WebControls.TextBox
    Protected WithEvents textPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents textAddress As System.Web.UI.WebControls.TextBox
    Protected WithEvents textEmailid As System.Web.UI.WebControls.TextBox
    Protected WithEvents SqlConnectionreg As System.Data.SqlClient.SqlConnection
    Protected WithEvents SqlCommandreg As System.Data.SqlClient.SqlCommand

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SqlConnectionreg = New System.Data.SqlClient.SqlConnection
        Me.SqlCommandreg = New System.Data.SqlClient.SqlCommand
        Me.sqlCommandSelectreg = New System.Data.SqlClient.SqlCommand
        '
        'SqlConnectionreg
        '
        Me.SqlConnectionreg.ConnectionString = "data source=DEVBOX-01\VSTE;initial catalog=pub;integrated security=SSPI;pers" & _
        "ist security info=False;workstation id=DEVBOX-01;packet size=4096"
        '
        'SqlCommandreg
        '
        Me.SqlCommandreg.CommandText = "INSERT INTO [User] (userName, userPassword, userRole, userAddress, userEmailid) V" & _
        "ALUES (@userName, @userPassword, @userRole, @userAddress, @userEmailid)"
        Me.SqlCommandreg.Connection = Me.SqlConnectionreg
        Me.SqlCommandreg.Parameters.Add(New System.Data.SqlClient.SqlParameter("@userName", System.Data.SqlDbType.VarChar, 50, "userName"))
        Me.SqlCommandreg.Parameters.Add(New System.Data.SqlClient.SqlParameter("@userPassword", System.Data.SqlDbType.VarChar, 50, "userPassword"))
        Me.SqlCommandreg.Parameters.Add(New System.Data.SqlClient.SqlParameter("@userRole", System.Data.SqlDbType.VarChar, 50, "userRole"))
        Me.SqlCommandreg.Parameters.Add(New System.Data.SqlClient.SqlParameter("@userAddress", System.Data.SqlDbType.VarChar, 50, "userAddress"))
        Me.SqlCommandreg.Parameters.Add(New System.Data.SqlClient.SqlParameter("@userEmailid", System.Data.SqlDbType.VarChar, 50, "userEmailid"))
        '
        'sqlCommandSelectreg
        '
        Me.sqlCommandSelectreg.CommandText = "SELECT userName, userPassword FROM [User] WHERE (userName = @userName)"
        Me.sqlCommandSelectreg.Connection = Me.SqlConnectionreg
        Me.sqlCommandSelectreg.Parameters.Add(New System.Data.SqlClient.SqlParameter("@userName", System.Data.SqlDbType.VarChar, 50, "userName"))

    End Sub
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents sqlCommandSelectreg As System.Data.SqlClient.SqlCommand

    'NOTE: The following procedure is required by the Web Form Designer
    'Do not modify it using the code editor.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim reader As SqlDataReader

        With Me.sqlCommandSelectreg
            .Parameters("@userName").Value = textName.Text
        End With

        ' The connection is opened outside the Try, so if opening fails the Finally is skipped and
        ' the exception propagates.
        Me.SqlConnectionreg.Open()

        Try
            reader = sqlCommandSelectreg.ExecuteReader()

            ' Any row for the name means it is taken. The reader and connection are closed before
            ' Redirect, which throws ThreadAbortException, so the insert is skipped.
            If reader.Read Then
                reader.Close()
                SqlConnectionreg.Close()
                Response.Redirect("userExist.aspx")
                Response.Redirect("databaseExceptionPage.aspx")

            End If

            With Me.SqlCommandreg
                .Parameters("@userName").Value = textName.Text
                .Parameters("@userPassword").Value = textPassword.Text
                ' New accounts get the lowercase "user" role, which the login page sends to
                ' homePage.aspx.
                .Parameters("@userRole").Value = "user"
                .Parameters("@userAddress").Value = textAddress.Text
                .Parameters("@userEmailid").Value = textEmailid.Text
            End With
            ' The reader must be closed first, because the connection cannot run another command
            ' while a SqlDataReader is open on it.
            reader.Close()
            Me.sqlCommandreg.ExecuteNonQuery()
        Finally
            ' This runs whether the insert succeeds or throws, including the ThreadAbortException
            ' from the redirect.
            Me.SqlConnectionreg.Close()
        End Try
        Response.Redirect("WebForm1.aspx")
    End Sub


End Class
