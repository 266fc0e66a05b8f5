Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reset at the start of every Button1 run, so the totals shown in Label4 cover only the latest
    ''' run rather than adding up across runs.
    ''' </summary>
    Dim ctrval As Integer
    Dim ctrval2 As Integer

#Region "Form Events"
    ''' <summary>
    ''' Button2 opens the performance window, which only has something to show once Button1 has
    ''' finished a run and saved its processor and memory figures.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Disable this button until the application has been run
        Button2.Visible = False
    End Sub
#End Region

    Private Sub DriveListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveListBox1.SelectedIndexChanged
        ' Setting DirListBox1.Path raises DirListBox1.Change, which reloads the file list and
        ' updates the empty-folder error.
        DirListBox1.Path = DriveListBox1.Drive
    End Sub

    Private Sub DirListBox1_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirListBox1.Change
        ' FileListBox1 only lists files matching its "*.doc" pattern, so a folder holding only
        ' other file types also counts as empty here.
        FileListBox1.Path = DirListBox1.Path
        If FileListBox1.Items.Count = 0 Then
            ErrorProvider1.SetError(GroupBox1, "There are no files to edit." & Chr(13) & "Please select the directory that has the files that need to be edited")
        Else
            'Allow to go to the next step
            ErrorProvider1.SetError(GroupBox1, "")

        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Marks the clicked link as visited so it is drawn in the visited colour.
        LinkLabel1.Links(LinkLabel1.Links.IndexOf(e.Link)).Visited = True
        ' Starts a separate browser process; the form does not wait for it to close.
        System.Diagnostics.Process.Start("IExplore.exe", "http://www.renbetra.com")
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Repeats the empty-list check from DirListBox1_Change, using the file list as it was last
        ' loaded.
        If FileListBox1.Items.Count = 0 Then
            ErrorProvider1.SetError(GroupBox1, "There are no files to edit." & Chr(13) & "Please select the directory that has the files that need to be edited")
        Else
            'Allow to go to the next step
            ErrorProvider1.SetError(GroupBox1, "")
            ' The wizard only advances when the current folder holds at least one matching file.
            Tab1.SelectedIndex = 1
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Typing clears the error that Button1 set, so the user does not have to run it again to
        ' remove the icon.
        ErrorProvider1.SetError(TextBox1, "")
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ErrorProvider1.SetError(TextBox2, "")
    End Sub

    Private Sub RepAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAll.CheckedChanged
        ' Picking either replace option clears the error on GroupBox3.
        ErrorProvider1.SetError(GroupBox3, "")
    End Sub

    Private Sub PromptBefRepl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PromptBefRepl.CheckedChanged
        ErrorProvider1.SetError(GroupBox3, "")
    End Sub

    Private Sub Tab1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab1.Click
        If FileListBox1.Items.Count = 0 Then
            ErrorProvider1.SetError(GroupBox1, "There are no files to edit." & Chr(13) & "Please select the directory that has the files that need to be edited")
            MessageBox.Show("You have not specified any files to edit." & Chr(13) & "Please select the directory that has the files that need to be edited")
            ' Clicking either tab with no files listed sends the user back to the Location tab.
            Tab1.SelectedIndex = 0
        Else
            'Allow to go to the next step
            ErrorProvider1.SetError(GroupBox1, "")
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Application.Exit()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The checks run in order and stop at the first failure, so at most one error is shown per
        ' click. An empty replacement is rejected, so found text cannot be replaced with nothing.
        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "Please enter the text to find")
            Exit Sub
        End If
        If TextBox2.Text = "" Then
            ErrorProvider1.SetError(TextBox2, "Please enter the text to replace it with")
            Exit Sub
        End If
        ' The two options are tested separately, and at least one must be checked.
        If Not RepAll.Checked And Not PromptBefRepl.Checked Then
            ErrorProvider1.SetError(GroupBox3, "Please choose Replace All or Prompt Before Replacing")
            Exit Sub
        End If

        ' Escaping makes the find text literal, so "a.b" matches only "a.b" and not "axb".
        Dim strPattern As String = Regex.Escape(TextBox1.Text)
        ' With \b around the pattern, "cat" still matches the word "cat" but no longer matches
        ' inside "concat".
        If CheckBox2.Checked Then strPattern = "\b" & strPattern & "\b"
        Dim optMatch As RegexOptions = RegexOptions.None
        ' Matching is case-sensitive only when CheckBox1 is checked.
        If Not CheckBox1.Checked Then optMatch = RegexOptions.IgnoreCase

        'ctrval counts the files changed, ctrval2 the replacements made
        ctrval = 0
        ctrval2 = 0
        ' The maximum equals the file count, so the bar is full after the last file.
        ProgressBar.Maximum = FileListBox1.Items.Count
        ProgressBar.Value = 0
        ProgressBar.Visible = True
        Label4.Visible = True
        For Each strFile As String In FileListBox1.Items
            Dim strPath As String = System.IO.Path.Combine(FileListBox1.Path, strFile)
            Dim strText As String = System.IO.File.ReadAllText(strPath)
            ' Matches are counted before anything is written, so the prompt can show the number
            ' and files with no matches are skipped.
            Dim intFound As Integer = Regex.Matches(strText, strPattern, optMatch).Count
            ' Because of short-circuiting, the prompt appears only when a file has matches and
            ' RepAll is unchecked. If both options are checked, RepAll wins. Answering No leaves
            ' the file unchanged and out of the totals.
            If intFound > 0 AndAlso (RepAll.Checked OrElse MessageBox.Show("Replace " & intFound & " occurrence(s) of """ & TextBox1.Text & """ in " & strFile & "?", "Find And Replace", MessageBoxButtons.YesNo) = DialogResult.Yes) Then
                ' Doubling "$" keeps the replacement literal. Replacing with "$1" is passed as
                ' "$$1" and writes "$1" instead of a group reference. The file is overwritten in
                ' place.
                System.IO.File.WriteAllText(strPath, Regex.Replace(strText, strPattern, TextBox2.Text.Replace("$", "$$"), optMatch))
                ctrval += 1
                ' Regex.Replace replaces every match, so the earlier count equals the number of
                ' replacements made.
                ctrval2 += intFound
            End If
            ' The bar moves on for every file, including skipped and declined ones.
            ProgressBar.Value += 1
            Label4.Text = "Replaced " & ctrval2 & " in " & ctrval & " file(s)"
            ' Refresh repaints the label now, because the loop keeps the UI thread busy until it
            ' ends.
            Label4.Refresh()
        Next

        'Store the processor and memory use of this run
        Dim tblPerformance As New DataTable("PerformanceMonitor")
        tblPerformance.Columns.Add("ProcessorTime", GetType(Decimal))
        tblPerformance.Columns.Add("MemoryUsage", GetType(Decimal))
        ' NextValue returns Single, so CDec converts each value to fit the Decimal columns.
        tblPerformance.Rows.Add(New Object() {CDec(PerformanceCounter1.NextValue()), CDec(PerformanceCounter2.NextValue())})
        ' The new row is in the Added state, so Update sends it through the adapter's insert
        ' command. If this throws, Button2 stays hidden.
        SqlDataAdapter1.Update(tblPerformance)

        Button2.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each click opens a separate monitor window; earlier ones are not reused.
        Dim frmPerformanceMonitor As New Form2
        ' Show opens the window without blocking, so Form1 stays usable.
        frmPerformanceMonitor.Show()
    End Sub
End Class
