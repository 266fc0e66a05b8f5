Imports System.Data.SqlClient
Public Class WebForm1
    Inherits System.Web.UI.Page
    Protected WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents userName As System.Web.UI.WebControls.TextBox



#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.SelectCommand = New System.Data.SqlClient.SqlCommand
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "data source=DEVBOX-01\VSTE;initial catalog=pub;integrated security=SSPI;pers" & _
        "ist security info=False;workstation id=DEVBOX-01;packet size=4096"
        '
        'SelectCommand
        '
        Me.SelectCommand.CommandText = "SELECT userName, userPassword, userRole FROM [User] WHERE (userName = @Name)"
        Me.SelectCommand.Connection = Me.SqlConnection1
        Me.SelectCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.VarChar, 50, "userName"))

    End Sub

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

    Protected WithEvents SelectCommand As System.Data.SqlClient.SqlCommand
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents Button As System.Web.UI.WebControls.Button
    Protected WithEvents HyperLink1 As System.Web.UI.WebControls.HyperLink
    Protected WithEvents userPassword As System.Web.UI.WebControls.TextBox

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button.Click

        Dim userNameInDB As String
        Dim userPasswordInDB As String
        Dim userPasswordEntered As String
        ' Roles are compared case-insensitively below, so "User" or "ADMINISTRATOR" in the table
        ' also match.
        Dim userRoleUser As String = "user"
        Dim userRoleAdmin As String = "administrator"
        Dim userRoleInDB As String

        userPasswordEntered = Me.userPassword.Text
        Me.SelectCommand.Parameters("@Name").Value = Me.userName.Text

        Dim reader As SqlDataReader

        Try

            Me.SqlConnection1.Open()

            reader = SelectCommand.ExecuteReader()

            ' Only the first row is read; when no row matches, the three InDB variables stay
            ' Nothing.
            If reader.Read Then
                userNameInDB = reader(0)
                userPasswordInDB = reader(1)
                userRoleInDB = reader(2)
            End If

            reader.Close()
            Me.SqlConnection1.Close()

        Catch ex As Exception

            Me.SqlConnection1.Close()
            ' Redirect ends the request by throwing ThreadAbortException, so the password check is
            ' not reached after a database error.
            Response.Redirect("databaseExceptionPage.aspx")

        End Try

        ' This is an ordinal, case-sensitive match; with no row found, userPasswordInDB is
        ' Nothing, which compares unequal to any non-null entry, so the user goes to errorPage.
        Dim passwordMatches As Boolean = (String.CompareOrdinal(userPasswordEntered, userPasswordInDB) = 0)

        ' A matching password whose role is neither value gets no redirect, and the login page
        ' renders again.
        If Not passwordMatches Then
            Response.Redirect("errorPage.aspx")

        ElseIf passwordMatches And String.Compare(userRoleInDB, userRoleUser, True) = 0 Then
            Response.Redirect("homePage.aspx")

        ElseIf passwordMatches And String.Compare(userRoleInDB, userRoleAdmin, True) = 0 Then
            Response.Redirect("adminPage.aspx")
        End If

    End Sub


End Class
