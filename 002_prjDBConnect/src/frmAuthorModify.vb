' Lets the user browse authors and edit one author's record. On load and after each save, the
' whole authors table is read into a DataSet, and the combo box is filled with names. A parallel
' ID array is filled at the same positions, so a combo index maps to an au_id. Choosing an author
' copies that row into the text boxes. Modify unlocks editing. Save writes the edits through a
' parameterized update and reloads, while Cancel restores the values from the DataSet.
Imports System.Data.OleDb

Partial Public Class frmAuthorModify

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim instDataSet As DataSet
    Dim strConnectionString As String
    Dim instOleDBConnection As OleDbConnection
    Dim instOleDBDataAdapter As OleDbDataAdapter

    ''' <summary>
    ''' Indexed by combo item position, so strArrAuthID(i) holds the au_id of the author shown at
    ''' cmbAuthors item i.
    ''' </summary>
    Dim strArrAuthID() As String

    Private Sub frmAuthorModify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initializeDataSetAndCombo()
    End Sub

    Private Sub cmbAuthors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAuthors.SelectedIndexChanged
        Dim intAuthorIdx As Integer
        Dim strCurrentID As String
        Dim instDataRowArr As DataRow()

        intAuthorIdx = cmbAuthors.SelectedIndex

        ' Relies on the combo and the array being filled together in initializeDataSetAndCombo, so
        ' the same index addresses the same author.
        strCurrentID = strArrAuthID(intAuthorIdx)

        instDataRowArr = instDataSet.Tables("authors").Select("au_id='" & strCurrentID & "'")

        If (Not instDataRowArr Is Nothing) Then
            txtID.Text = strCurrentID
            txtLname.Text = instDataRowArr(0).Item("au_lname")
            txtFname.Text = instDataRowArr(0).Item("au_fname")
            txtPhone.Text = instDataRowArr(0).Item("phone")
            txtAddress.Text = instDataRowArr(0).Item("address")
            txtCity.Text = instDataRowArr(0).Item("city")
            txtState.Text = instDataRowArr(0).Item("state")
            txtZip.Text = instDataRowArr(0).Item("zip")
            txtContract.Text = instDataRowArr(0).Item("contract")
        End If
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Locking the combo while editing keeps txtID tied to the author being edited until Save
        ' or Cancel.
        grpDetails.Enabled = True
        btnSave.Enabled = True
        btnCancel.Enabled = True
        btnModify.Enabled = False
        cmbAuthors.Enabled = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intRows As Integer
        Dim strUpdate As String

        ' Any blank or whitespace-only field stops the save before the database is touched.
        If Trim(txtFname.Text) = "" Or Trim(txtLname.Text) = "" Or Trim(txtPhone.Text) = "" Or Trim(txtAddress.Text) = "" Or Trim(txtCity.Text) = "" Or Trim(txtState.Text) = "" Or Trim(txtZip.Text) = "" Or Trim(txtContract.Text) = "" Then
            MsgBox("Data validation failed. Please enter data for all fields in required format!")
            Exit Sub
        End If
        strUpdate = "update authors set " & _
                             "au_lname = ? ," & _
                             "au_fname = ? ," & _
                             "phone = ? ," & _
                             "address = ? ," & _
                             "city = ? ," & _
                             "state = ? ," & _
                             "zip= ? ," & _
                             "contract = ? where au_id= ?"

        Try
            If (instOleDBConnection.State <> System.Data.ConnectionState.Open) Then
                instOleDBConnection.Open()
            End If

            Dim instOleDBCommand As OleDbCommand

            ' OleDb binds "?" placeholders by position, not by name, so the Add calls below must
            ' follow the column order of strUpdate, with au_id last.
            instOleDBCommand = New OleDbCommand(strUpdate, instOleDBConnection)
            instOleDBCommand.Parameters.Add("au_lname", txtLname.Text)
            instOleDBCommand.Parameters.Add("au_fname", txtFname.Text)
            instOleDBCommand.Parameters.Add("phone", txtPhone.Text)
            instOleDBCommand.Parameters.Add("address", txtAddress.Text)
            instOleDBCommand.Parameters.Add("city", txtCity.Text)
            instOleDBCommand.Parameters.Add("state", txtState.Text)
            instOleDBCommand.Parameters.Add("zip", txtZip.Text)
            ' CBool turns text such as "True" or "False" into a Boolean; text it cannot convert
            ' throws, and the Catch below reports it.
            instOleDBCommand.Parameters.Add("contract", CBool(txtContract.Text))
            instOleDBCommand.Parameters.Add("au_ID", txtID.Text)

            intRows = instOleDBCommand.ExecuteNonQuery

            MsgBox("Record updated for Author ID: " & txtID.Text)
        Catch ex As Exception
            MsgBox("Error Occurred:" & Chr(10) & ex.ToString)
        Finally
            ' Runs on success and on failure, so the connection opened above is closed either way.
            instOleDBConnection.Close()
        End Try

        ' Rebuilds the DataSet and combo so they show the saved values; the first author is
        ' selected again.
        initializeDataSetAndCombo()

        btnSave.Enabled = False
        btnModify.Enabled = True
        grpDetails.Enabled = False
        cmbAuthors.Enabled = True
        btnCancel.Enabled = False

    End Sub

    Private Sub initializeDataSetAndCombo()

        ' Reads the connection string from the application settings on every reload.
        strConnectionString = _
                System.Configuration.ConfigurationSettings.AppSettings("AuthorModifyConnectionString")

        instDataSet = New DataSet

        ' A new connection is created on each reload; btnSave_Click uses whichever one was made
        ' last.
        instOleDBConnection = New OleDbConnection(strConnectionString)
        instOleDBDataAdapter = New OleDbDataAdapter("select * from authors", instOleDBConnection)
        Try
            instOleDBDataAdapter.Fill(instDataSet, "authors")

            'Load the combo box with authors
            'Also populate the strArrAuthID() with the author ids
            Dim intRows As Integer

            intRows = instDataSet.Tables("authors").Rows.Count()
            ' ReDim with intRows gives indices 0 to intRows, one more slot than there are rows.
            ReDim strArrAuthID(intRows)
            cmbAuthors.Items.Clear()
            Dim instDRow As DataRow
            For Each instDRow In instDataSet.Tables("authors").Rows
                Dim itemindex As Integer
                itemindex = cmbAuthors.Items.Add(instDRow.Item("au_fname") & " " & instDRow.Item("au_lname"))
                ' Add returns the new item's index, so each au_id lands at the same position as
                ' its displayed name.
                strArrAuthID(itemindex) = instDRow.Item("au_id")
            Next
            'Select the first author
            cmbAuthors.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Error Occured:" & Chr(10) & ex.ToString)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Re-running the selection handler overwrites any unsaved edits with the values still held
        ' in the DataSet.
        cmbAuthors_SelectedIndexChanged(sender, e)
        btnSave.Enabled = False
        btnModify.Enabled = True
        grpDetails.Enabled = False
        cmbAuthors.Enabled = True
        btnCancel.Enabled = False
    End Sub
End Class
