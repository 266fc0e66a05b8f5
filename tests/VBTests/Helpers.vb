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

End Module
