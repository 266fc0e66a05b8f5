Imports slnWAEntityModify

Public Class EntityModifyTests

    ''' <summary>
    ''' Every page is fetched from this root. Each test starts a fresh WebSession, so no login
    ''' carries over between tests.
    ''' </summary>
    Private Const Site As String = "http://localhost/slnWAEntityModify/"

    Public Sub New()
        ' xUnit runs this before every test, since it builds a new instance per test, resetting
        ' the clerk login to a known password.
        Sql("pubs", "delete from login_details where login_id = 'clerk'; insert into login_details values ('clerk', 'pa55')")
    End Sub

    ''' <summary>
    ''' Opens the page first so the post goes back to that page, then submits both fields with the
    ''' Submit button.
    ''' </summary>
    Private Shared Function Login(ByVal page As String, ByVal loginID As String, ByVal password As String) As WebSession
        Dim browser As New WebSession
        browser.Open(Site & page)
        browser.Post("txtLoginID", loginID, "txtPassword", password, "btnSubmit", "Submit")
        Return browser
    End Function

    Private Shared Function Message(ByVal browser As WebSession, ByVal id As String) As String
        ' Returns the text of the span with this id. An absent span gives an empty string, because
        ' an unmatched group's Value is empty.
        Return Text.RegularExpressions.Regex.Match(browser.Page, "<span id=""" & id & """>([^<]*)</span>").Groups(1).Value
    End Function

    <Fact>
    Public Sub AuthenticationServiceAnswersOverSoap()
        'The proxy works in a domain of its own: on Mono, System.Web's configuration takes over the
        'domain that uses it, and this one's appSettings (read by 002's forms) would read empty.
        Dim domain As AppDomain = AppDomain.CreateDomain("soap", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            ' Creating the proxy inside the other domain and unwrapping it makes the calls run
            ' there, apart from this domain's configuration.
            Dim service = CType(domain.CreateInstanceAndUnwrap(GetType(localhost.CAuthenticationService).Assembly.FullName, GetType(localhost.CAuthenticationService).FullName), localhost.CAuthenticationService)
            ' The values 0, 1 and 2 match enSuccess, enInvalidLoginID and enInvalidPassword.
            Assert.Equal(0, service.fncAuthenticateUser("clerk", "pa55"))
            Assert.Equal(1, service.fncAuthenticateUser("nobody", "pa55"))
            Assert.Equal(2, service.fncAuthenticateUser("clerk", "wrong"))
        Finally
            ' Unloading in Finally releases the domain even when an assertion fails.
            AppDomain.Unload(domain)
        End Try
    End Sub

    <Fact>
    Public Sub LoginThroughTheServiceGivesEachMessageAndTakesAuthorsToTheirPage()
        Assert.Equal("Invalid login ID. Please try again", Message(Login("wfrmLogin.aspx", "nobody", "pa55"), "lblMessage"))
        Assert.Equal("Invalid password. Please try again", Message(Login("wfrmLogin.aspx", "clerk", "wrong"), "lblMessage"))
        ' A good login ends on the author page after the redirect.
        Assert.EndsWith("/wfrmAuthorModify.aspx", Login("wfrmLogin.aspx", "clerk", "pa55").Url.ToString())
    End Sub

    <Fact>
    Public Sub LoginAgainstTheDatabaseGivesEachMessage()
        Assert.Equal("Invalid login ID. Please try again", Message(Login("WebForm1.aspx", "nobody", "pa55"), "lblMessage"))
        Assert.Equal("Invalid password. Please try again", Message(Login("WebForm1.aspx", "clerk", "wrong"), "lblMessage"))
        'A valid login goes to wfrmAuthorModify.aspx, which sends a visitor from any page but wfrmLogin
        'on to wfrmLogin.aspx.
        Assert.EndsWith("/wfrmLogin.aspx", Login("WebForm1.aspx", "clerk", "pa55").Url.ToString())
    End Sub

    <Fact>
    Public Sub AuthorsArePickedModifiedSavedAndCancelled()
        AddAuthor("903-03-0001", "Abraham", "Bennet")
        AddAuthor("903-03-0002", "Reginald", "Blotchet")
        Dim browser As WebSession = Login("wfrmLogin.aspx", "clerk", "pa55")
        ' The fields start disabled until Modify is posted.
        Assert.Equal("disabled", browser.Field("txtLname", "disabled"))
        ' Posting the drop-down choice loads that author's fields.
        browser.Post("ddlAuthors", "Reginald Blotchet")
        Assert.Equal("903-03-0002", browser.Field("txtID", "value"))
        Assert.Equal("Blotchet", browser.Field("txtLname", "value"))

        browser.Post("btnModify", "Modify")
        Assert.Null(browser.Field("txtLname", "disabled"))
        ' A city of only a space refuses the save and leaves the stored Oakland value.
        browser.Post("txtCity", " ", "btnSave", "Save")
        Assert.Equal("data validation falied. Please enter data for all fields in required format!", Message(browser, "lblOut"))
        Assert.Equal("Oakland", Sql("pubs", "select city from authors where au_id = '903-03-0002'"))

        browser.Post("txtCity", "Palo Alto", "btnSave", "Save")
        Assert.Equal("Record updated for Author ID: 903-03-0002", Message(browser, "lblOut"))
        Assert.Equal("Palo Alto", Sql("pubs", "select city from authors where au_id = '903-03-0002'"))

        ' Reselecting reloads the saved row, so Cancel restores Palo Alto instead of the typed
        ' Covelo and disables the fields again.
        browser.Post("ddlAuthors", "Reginald Blotchet")
        browser.Post("btnModify", "Modify")
        browser.Post("txtCity", "Covelo", "btnCancel", "Cancel")
        Assert.Equal("Palo Alto", browser.Field("txtCity", "value"))
        Assert.Equal("disabled", browser.Field("txtCity", "disabled"))
    End Sub

    <Fact>
    Public Sub AuthorPageReachedAnyOtherWayGoesToLogin()
        Dim browser As New WebSession
        browser.Open(Site & "wfrmAuthorModify.aspx")
        Assert.EndsWith("/wfrmLogin.aspx", browser.Url.ToString())
        ' The second argument is the referrer, and coming from another page of the site still
        ' leads back to login.
        browser.Open(Site & "wfrmAuthorModify.aspx", Site & "WebForm1.aspx")
        Assert.EndsWith("/wfrmLogin.aspx", browser.Url.ToString())
        'A referrer naming wfrmLogin is not a login.
        browser.Open(Site & "wfrmAuthorModify.aspx", Site & "wfrmLogin.aspx")
        Assert.EndsWith("/wfrmLogin.aspx", browser.Url.ToString())
    End Sub

End Class
