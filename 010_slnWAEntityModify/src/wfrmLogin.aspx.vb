Option Strict On
Option Explicit On

Public Class wfrmLogin
    Inherits System.Web.UI.Page


#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTE: The following procedure is required by the Web Form Designer
    'Do not modify it using the code editor.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub


#End Region
    Protected WithEvents btnSubmit As System.Web.UI.WebControls.Button
    Protected WithEvents lblMessage As System.Web.UI.WebControls.Label
    Protected WithEvents ddlEntity As System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtLoginID As System.Web.UI.WebControls.TextBox

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        Me.ddlEntity.Items.Clear()
        Me.ddlEntity.Items.Add("Authors")

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim objAuthSvr As New localhost.CAuthenticationService()
        Dim enAuthStatus As localhost.enAuthStatusType
        Dim strLoginID As String
        Dim strPassword As String

        strLoginID = txtLoginID.Text.Trim
        strPassword = txtPassword.Text.Trim

        enAuthStatus = CType(objAuthSvr.fncAuthenticateUser(strLoginID, strPassword), localhost.enAuthStatusType)

        Select Case enAuthStatus
            Case slnWAEntityModify.localhost.enAuthStatusType.enSuccess
                Me.lblMessage.Text = "Login Successful"
                Me.Session("s_strLoginID") = strLoginID

                'Redirect to the appropriate page
                Dim strEntity As String
                strEntity = ddlEntity.SelectedItem.Text
                If (strEntity = "Authors") Then
                    Me.Response.Redirect("wfrmAuthorModify.aspx")
                End If
            Case slnWAEntityModify.localhost.enAuthStatusType.enInvalidLoginID
                Me.lblMessage.Text = "Invalid login ID. Please try again"
            Case slnWAEntityModify.localhost.enAuthStatusType.enInvalidPassword
                Me.lblMessage.Text = "Invalid password. Please try again"
        End Select
        Me.lblMessage.Visible = True

    End Sub

End Class
