Imports System.Data.SqlClient
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'The tests' own rows in the SQL Server stand-in, and the forms' controls and message boxes.
Module Helpers

    Public Function Sql(ByVal catalog As String, ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using conn As New SqlConnection("Data Source=127.0.0.1;User ID=sa;Password=;Initial Catalog=" & catalog)
            Dim cmd As New SqlCommand(text, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub AddAuthor(ByVal id As String, ByVal fname As String, ByVal lname As String)
        Sql("pubs", "delete from titleauthor where au_id = @p0; delete from authors where au_id = @p0", id)
        Sql("pubs", "insert into authors values (@p0, @p1, @p2, '415 986-7020', '309 63rd St.', 'Oakland', 'CA', '94618', 1)", id, lname, fname)
    End Sub

    Public Function Find(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    'A Friend member of a form, such as a WithEvents component.
    Public Function Member(Of T)(ByVal form As Object, ByVal name As String) As T
        Return CType(form.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form, Nothing), T)
    End Function

    'Raises a control's protected On... event method, as a user's click would.
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {args})
    End Sub

    'Runs the action, answering each message box or input box it shows (typing the response into an
    'input box); gives back the boxes' texts.
    Public Function Dialogs(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal response As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer()
        timer.Interval = 50
        AddHandler timer.Tick, Sub()
                                   Dim boxes As New List(Of Form)
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal Then boxes.Add(f)
                                   Next
                                   For Each f As Form In boxes
                                       Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                                       For Each c As Control In f.Controls
                                           If response IsNot Nothing AndAlso TypeOf c Is TextBox Then c.Text = response
                                       Next
                                       f.DialogResult = answer
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return shown
    End Function

    'Runs the action and gives back what it asked the browser stand-in to open.
    Public Function Browsed(ByVal action As Action) As String
        Dim log As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("BROWSER_LOG", log)
        action()
        For i As Integer = 1 To 50
            If IO.File.ReadAllText(log) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return IO.File.ReadAllText(log).Trim()
    End Function

End Module
