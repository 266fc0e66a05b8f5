Imports System.Data.SqlClient
Imports System.Diagnostics

Public Class ValidationTests

    Private Const Site As String = "http://localhost/Validation/"

    Private Shared Sub AddUser(ByVal name As String, ByVal password As String, ByVal role As String)
        ' Uses the pub catalog, not pubs. Deleting before inserting keeps one fixed row per user
        ' across runs.
        Sql("pub", "delete from [User] where userName = @p0; insert into [User] (userName, userPassword, userRole) values (@p0, @p1, @p2)", name, password, role)
    End Sub

    ''' <summary>
    ''' Returns only the path the post ended on, which names the page for the user's role or the
    ''' error page.
    ''' </summary>
    Private Shared Function Login(ByVal name As String, ByVal password As String) As String
        Dim browser As New WebSession
        browser.Open(Site & "WebForm1.aspx")
        browser.Post("userName", name, "userPassword", password, "Button", "Login")
        Return browser.Url.AbsolutePath
    End Function

    <Fact>
    Public Sub LoginTakesEachRoleToItsPage()
        AddUser("val-user", "s3cret", "user")
        AddUser("val-admin", "t0p", "Administrator")
        Assert.Equal("/Validation/homePage.aspx", Login("val-user", "s3cret"))
        Assert.Equal("/Validation/adminPage.aspx", Login("val-admin", "t0p"))
        ' The password check is case-sensitive, so S3cret fails.
        Assert.Equal("/Validation/errorPage.aspx", Login("val-user", "S3cret"))
        Assert.Equal("/Validation/errorPage.aspx", Login("val-nobody", "s3cret"))
    End Sub

    <Fact>
    Public Sub RegistrationStoresANewUserAndRefusesAnExistingName()
        Sql("pub", "delete from [User] where userName = 'val-new'")
        Dim browser As New WebSession
        browser.Open(Site & "registration.aspx")
        browser.Post("textName", "val-new", "textPassword", "n3w", "textAddress", "1 Main St", "textEmailid", "new@example.com", "Button1", "Register")
        ' A successful registration goes back to the login page, and the stored role is user.
        Assert.Equal("/Validation/WebForm1.aspx", browser.Url.AbsolutePath)
        Assert.Equal("user", Sql("pub", "select userRole from [User] where userName = 'val-new'"))
        Assert.Equal("new@example.com", Sql("pub", "select userEmailid from [User] where userName = 'val-new'"))
        Assert.Equal("/Validation/homePage.aspx", Login("val-new", "n3w"))

        browser.Open(Site & "registration.aspx")
        ' A name already taken goes to userExist.aspx and keeps the first password.
        browser.Post("textName", "val-new", "textPassword", "other", "Button1", "Register")
        Assert.Equal("/Validation/userExist.aspx", browser.Url.AbsolutePath)
        Assert.Equal("n3w", Sql("pub", "select userPassword from [User] where userName = 'val-new'"))
    End Sub

    <Fact>
    Public Sub LoginWithTheDatabaseDownShowsTheDatabaseErrorPage()
        ' Stops the database process so the login's query fails.
        Process.Start("pkill", "-f SqlServer.exe").WaitForExit()
        Try
            ' A short pause gives the process time to exit before the login is attempted.
            Threading.Thread.Sleep(500)
            Assert.Equal("/Validation/databaseExceptionPage.aspx", Login("val-user", "s3cret"))
        Finally
            'A new stand-in and a new web host: the pooled connections to the stopped one are dead.
            Process.Start("pkill", "-f fastcgi-mono-server4").WaitForExit()
            ' Climbs from the test output directory to the folder holding Enterprise.slnx, where
            ' the start script runs from.
            Dim root As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not IO.File.Exists(IO.Path.Combine(root.FullName, "Enterprise.slnx"))
                root = root.Parent
            End While
            Dim start As New ProcessStartInfo("bash", "scripts/start-services.sh")
            start.WorkingDirectory = root.FullName
            start.UseShellExecute = False
            Process.Start(start).WaitForExit()
            ' Clears this process's pools too, so later tests open new connections.
            SqlConnection.ClearAllPools()
        End Try
    End Sub

End Class
