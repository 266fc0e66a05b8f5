Partial Public Class frmAuthorModify
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents txtLname As System.Windows.Forms.TextBox
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtContract As System.Windows.Forms.TextBox
    Friend WithEvents cmbAuthors As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.cmbAuthors = New System.Windows.Forms.ComboBox
        Me.btnModify = New System.Windows.Forms.Button
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.txtContract = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtFname = New System.Windows.Forms.TextBox
        Me.txtLname = New System.Windows.Forms.TextBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Choose Author name"
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(288, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(168, 344)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 24)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'cmbAuthors
        '
        Me.cmbAuthors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthors.DropDownWidth = 152
        Me.cmbAuthors.Location = New System.Drawing.Point(184, 32)
        Me.cmbAuthors.Name = "cmbAuthors"
        Me.cmbAuthors.Size = New System.Drawing.Size(224, 21)
        Me.cmbAuthors.TabIndex = 0
        '
        'btnModify
        '
        Me.btnModify.Location = New System.Drawing.Point(48, 344)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 4
        Me.btnModify.Text = "Modify"
        '
        'grpDetails
        '
        Me.grpDetails.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtContract, Me.txtZip, Me.txtState, Me.txtCity, Me.txtAddress, Me.txtPhone, Me.txtFname, Me.txtLname, Me.txtID, Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.Label6, Me.Label5, Me.Label4, Me.Label3, Me.Label2})
        Me.grpDetails.Enabled = False
        Me.grpDetails.Location = New System.Drawing.Point(16, 64)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(400, 272)
        Me.grpDetails.TabIndex = 6
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Author Details"
        '
        'txtContract
        '
        Me.txtContract.Location = New System.Drawing.Point(168, 240)
        Me.txtContract.Name = "txtContract"
        Me.txtContract.Size = New System.Drawing.Size(200, 20)
        Me.txtContract.TabIndex = 17
        Me.txtContract.Text = "TextBox9"
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(168, 212)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(200, 20)
        Me.txtZip.TabIndex = 16
        Me.txtZip.Text = "TextBox8"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(168, 184)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(200, 20)
        Me.txtState.TabIndex = 15
        Me.txtState.Text = "TextBox7"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(168, 156)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(200, 20)
        Me.txtCity.TabIndex = 14
        Me.txtCity.Text = "TextBox6"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(168, 128)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, 20)
        Me.txtAddress.TabIndex = 13
        Me.txtAddress.Text = "TextBox5"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(168, 100)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(200, 20)
        Me.txtPhone.TabIndex = 12
        Me.txtPhone.Text = "TextBox4"
        '
        'txtFname
        '
        Me.txtFname.Location = New System.Drawing.Point(168, 72)
        Me.txtFname.Name = "txtFname"
        Me.txtFname.Size = New System.Drawing.Size(200, 20)
        Me.txtFname.TabIndex = 11
        Me.txtFname.Text = "TextBox3"
        '
        'txtLname
        '
        Me.txtLname.Location = New System.Drawing.Point(168, 44)
        Me.txtLname.Name = "txtLname"
        Me.txtLname.Size = New System.Drawing.Size(200, 20)
        Me.txtLname.TabIndex = 10
        Me.txtLname.Text = "TextBox2"
        '
        'txtID
        '
        Me.txtID.Enabled = False
        Me.txtID.Location = New System.Drawing.Point(168, 16)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(200, 20)
        Me.txtID.TabIndex = 9
        Me.txtID.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(40, 240)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Contract"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(40, 213)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Zip"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(40, 186)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "State"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(40, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "City"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Address"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Phone"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "First Name"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Last Name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ID"
        '
        'frmAuthorModify
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 381)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grpDetails, Me.btnCancel, Me.btnSave, Me.btnModify, Me.Label1, Me.cmbAuthors})
        Me.Name = "frmAuthorModify"
        Me.Text = "Author Details Modification"
        Me.grpDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
