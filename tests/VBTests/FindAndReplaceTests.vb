Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports WindowsApplication1

Public Class FindAndReplaceTests

    'A new folder holding the given files, as name and text pairs.
    Private Shared Function Folder(ByVal ParamArray files() As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(dir)
        For i As Integer = 0 To files.Length - 1 Step 2
            File.WriteAllText(Path.Combine(dir, files(i)), files(i + 1))
        Next
        Return dir
    End Function

    ''' <summary>
    ''' Setting the directory list's path is what fills the file list, as when a user picks a
    ''' folder.
    ''' </summary>
    Private Shared Function Open(ByVal dir As String) As Form1
        Dim form As New Form1
        form.Show()
        Find(Of DirListBox)(form, "DirListBox1").Path = dir
        Return form
    End Function

    ''' <summary>
    ''' ErrorProvider is a component rather than a control, so Member reaches it. An empty string
    ''' means no error is shown.
    ''' </summary>
    Private Shared Function ErrorOn(ByVal form As Form1, ByVal control As String) As String
        Return Member(Of ErrorProvider)(form, "ErrorProvider1").GetError(Find(Of Control)(form, control))
    End Function

    ''' <summary>
    ''' Moves from the Location tab to the options first. An empty option name leaves the radio
    ''' buttons as they are.
    ''' </summary>
    Private Shared Sub Options(ByVal form As Form1, ByVal findText As String, ByVal replaceText As String, ByVal replaceOption As String, ByVal matchCase As Boolean, ByVal wholeWords As Boolean)
        Find(Of Button)(form, "NextButton").PerformClick()
        Find(Of TextBox)(form, "TextBox1").Text = findText
        Find(Of TextBox)(form, "TextBox2").Text = replaceText
        If replaceOption <> "" Then Find(Of RadioButton)(form, replaceOption).Checked = True
        Find(Of CheckBox)(form, "CheckBox1").Checked = matchCase
        Find(Of CheckBox)(form, "CheckBox2").Checked = wholeWords
    End Sub

    <Fact>
    Public Sub LocationListsTheDocFilesAndNextNeedsSome()
        ' The folder holds only a .txt file, so the location error is set and Next must not
        ' advance.
        Dim empty As String = Folder("notes.txt", "x")
        Using form As Form1 = Open(empty)
            Dim tabs As TabControl = Find(Of TabControl)(form, "Tab1")
            Assert.NotEqual("", ErrorOn(form, "GroupBox1"))
            Find(Of Button)(form, "NextButton").PerformClick()
            Assert.Equal(0, tabs.SelectedIndex)
            ' Clicking the tab strip instead shows exactly one message and stays on tab 0.
            Assert.Single(Dialogs(Sub() Raise(tabs, "OnClick", EventArgs.Empty)))
            Assert.Equal(0, tabs.SelectedIndex)

            Find(Of DirListBox)(form, "DirListBox1").Path = Folder("a.doc", "x", "b.doc", "y", "c.txt", "z")
            ' Only .doc files are listed, and the error clears once there are some.
            Assert.Equal({"a.doc", "b.doc"}, Find(Of FileListBox)(form, "FileListBox1").Items.Cast(Of String)())
            Assert.Equal("", ErrorOn(form, "GroupBox1"))

            'This machine lists one drive: another entry stands for a second drive.
            Dim drives As DriveListBox = Find(Of DriveListBox)(form, "DriveListBox1")
            Dim otherDrive As String = Folder("d.doc", "x")
            ' Selecting the added entry moves the directory list there, and the file list follows.
            drives.SelectedIndex = drives.Items.Add(otherDrive)
            Assert.Equal(otherDrive, Find(Of DirListBox)(form, "DirListBox1").Path)
            Assert.Equal({"d.doc"}, Find(Of FileListBox)(form, "FileListBox1").Items.Cast(Of String)())
            Find(Of Button)(form, "NextButton").PerformClick()
            Assert.Equal(1, tabs.SelectedIndex)
            'A click on the Location tab selects it, then raises Click.
            tabs.SelectedIndex = 0
            Raise(tabs, "OnClick", EventArgs.Empty)
            Assert.Equal(0, tabs.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesTheListedFilesAndStoresTheCounters()
        ' Whole words, case-insensitive: "cat" and "Cat" in a.doc match but "concat" does not, and
        ' b.doc adds one, giving 3 replacements in 2 files. c.txt is not a .doc, so it is
        ' untouched.
        Dim dir As String = Folder("a.doc", "The cat sat on the Cat mat, concat.", "b.doc", "cat", "c.txt", "cat")
        Dim before As Integer = CInt(Sql("pubs", "select count(*) from PerformanceMonitor"))
        Using form As Form1 = Open(dir)
            Options(form, "cat", "dog", "RepAll", False, True)
            Find(Of Button)(form, "Button1").PerformClick()
            Assert.Equal("The dog sat on the dog mat, concat.", File.ReadAllText(Path.Combine(dir, "a.doc")))
            Assert.Equal("dog", File.ReadAllText(Path.Combine(dir, "b.doc")))
            Assert.Equal("cat", File.ReadAllText(Path.Combine(dir, "c.txt")))
            ' The bar counts files processed, one step for each listed file.
            Assert.Equal(2, Find(Of ProgressBar)(form, "ProgressBar").Value)
            Assert.Equal("Replaced 3 in 2 file(s)", Find(Of Label)(form, "Label4").Text)
            ' Each replace run stores exactly one row of counters.
            Assert.Equal(before + 1, CInt(Sql("pubs", "select count(*) from PerformanceMonitor")))
            ' The performance monitor button appears only after a replace has run.
            Assert.True(Find(Of Button)(form, "Button2").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PromptBeforeReplacingAsksForEachFile()
        Dim dir As String = Folder("a.doc", "Cat cat concat", "b.doc", "cat")
        Using form As Form1 = Open(dir)
            ' Match case on, whole words off: in "Cat cat concat" the lower-case "cat" and the one
            ' inside "concat" match, giving 2, while "Cat" stays.
            Options(form, "cat", "dog", "PromptBefRepl", True, False)
            ' Answering No to both prompts must leave every file unchanged.
            Dim asked = Dialogs(Sub() Find(Of Button)(form, "Button1").PerformClick(), DialogResult.No)
            Assert.Equal({"Replace 2 occurrence(s) of ""cat"" in a.doc?", "Replace 1 occurrence(s) of ""cat"" in b.doc?"}, asked)
            Assert.Equal("Cat cat concat", File.ReadAllText(Path.Combine(dir, "a.doc")))
            Dialogs(Sub() Find(Of Button)(form, "Button1").PerformClick(), DialogResult.Yes)
            Assert.Equal("Cat dog condog", File.ReadAllText(Path.Combine(dir, "a.doc")))
            Assert.Equal("dog", File.ReadAllText(Path.Combine(dir, "b.doc")))
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceNeedsFindTextReplaceTextAndAnOption()
        Dim dir As String = Folder("a.doc", "cat")
        Using form As Form1 = Open(dir)
            ' The checks run in order: find text, replace text, then option. Each error clears as
            ' soon as its field is filled.
            Options(form, "", "dog", "", False, False)
            Find(Of Button)(form, "Button1").PerformClick()
            Assert.NotEqual("", ErrorOn(form, "TextBox1"))
            Find(Of TextBox)(form, "TextBox1").Text = "cat"
            Assert.Equal("", ErrorOn(form, "TextBox1"))

            Find(Of TextBox)(form, "TextBox2").Text = ""
            Find(Of Button)(form, "Button1").PerformClick()
            Assert.NotEqual("", ErrorOn(form, "TextBox2"))

            Find(Of TextBox)(form, "TextBox2").Text = "dog"
            Find(Of Button)(form, "Button1").PerformClick()
            Assert.NotEqual("", ErrorOn(form, "GroupBox3"))
            Find(Of RadioButton)(form, "RepAll").Checked = True
            Assert.Equal("", ErrorOn(form, "GroupBox3"))
            ' Nothing is replaced while any check fails, and the monitor button stays hidden.
            Assert.Equal("cat", File.ReadAllText(Path.Combine(dir, "a.doc")))
            Assert.False(Find(Of Button)(form, "Button2").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PerformanceMonitorShowsTheStoredRows()
        ' The table keeps rows from earlier runs, so the check looks for this row with Contains
        ' rather than counting.
        Sql("pubs", "insert into PerformanceMonitor (ProcessorTime, MemoryUsage) values (77, 12)")
        Using form As Form1 = Open(Folder())
            ' The button opens a separate Form2, which is found by type among the open forms.
            Raise(Find(Of Button)(form, "Button2"), "OnClick", EventArgs.Empty)
            Using monitor As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) TypeOf f Is Form2)
                Dim rows As DataTable = CType(Find(Of DataGrid)(monitor, "DataGrid1").DataSource, DataTable)
                ' Both values pass through CDec, so the check does not depend on the columns'
                ' numeric type.
                Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) CDec(r("ProcessorTime")) = 77D AndAlso CDec(r("MemoryUsage")) = 12D)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PoweredByLinkOpensTheBrowser()
        Using form As Form1 = Open(Folder())
            Dim link As LinkLabel = Find(Of LinkLabel)(form, "LinkLabel1")
            ' Browsed returns what the link asked the browser to open.
            Assert.Equal("http://www.renbetra.com", Browsed(Sub() Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))))
        End Using
    End Sub

End Class
