Partial Public Class RenterInfo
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents txtLname As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtUTEID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtGraduation As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents dgCertification As System.Windows.Forms.DataGrid
    Friend WithEvents btnAddNewCert As System.Windows.Forms.Button
    Friend WithEvents cboLevel As System.Windows.Forms.ComboBox
    Friend WithEvents txtCertDate As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel3 As System.Windows.Forms.Button
    Friend WithEvents txtGraduation2 As System.Windows.Forms.TextBox
    Friend WithEvents lblGraduation2 As System.Windows.Forms.Label
    Friend WithEvents txtEmail2 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail2 As System.Windows.Forms.Label
    Friend WithEvents txtPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone2 As System.Windows.Forms.Label
    Friend WithEvents txtUTEID2 As System.Windows.Forms.TextBox
    Friend WithEvents lblUTEID2 As System.Windows.Forms.Label
    Friend WithEvents txtLname2 As System.Windows.Forms.TextBox
    Friend WithEvents lblLname2 As System.Windows.Forms.Label
    Friend WithEvents txtFname2 As System.Windows.Forms.TextBox
    Friend WithEvents lblFname2 As System.Windows.Forms.Label
    Friend WithEvents lblCert As System.Windows.Forms.Label
    Friend WithEvents lblCertDate As System.Windows.Forms.Label
    Friend WithEvents btnAddCert As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboRenter = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFname = New System.Windows.Forms.TextBox
        Me.txtLname = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUTEID = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtGraduation = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.txtGraduation2 = New System.Windows.Forms.TextBox
        Me.lblGraduation2 = New System.Windows.Forms.Label
        Me.txtEmail2 = New System.Windows.Forms.TextBox
        Me.lblEmail2 = New System.Windows.Forms.Label
        Me.txtPhone2 = New System.Windows.Forms.TextBox
        Me.lblPhone2 = New System.Windows.Forms.Label
        Me.txtUTEID2 = New System.Windows.Forms.TextBox
        Me.lblUTEID2 = New System.Windows.Forms.Label
        Me.txtLname2 = New System.Windows.Forms.TextBox
        Me.lblLname2 = New System.Windows.Forms.Label
        Me.txtFname2 = New System.Windows.Forms.TextBox
        Me.lblFname2 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCancel2 = New System.Windows.Forms.Button
        Me.dgCertification = New System.Windows.Forms.DataGrid
        Me.btnAddNewCert = New System.Windows.Forms.Button
        Me.cboLevel = New System.Windows.Forms.ComboBox
        Me.lblCert = New System.Windows.Forms.Label
        Me.lblCertDate = New System.Windows.Forms.Label
        Me.txtCertDate = New System.Windows.Forms.TextBox
        Me.btnAddCert = New System.Windows.Forms.Button
        Me.btnCancel3 = New System.Windows.Forms.Button
        CType(Me.dgCertification, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Renter:"
        '
        'cboRenter
        '
        Me.cboRenter.Location = New System.Drawing.Point(16, 48)
        Me.cboRenter.Name = "cboRenter"
        Me.cboRenter.Size = New System.Drawing.Size(296, 21)
        Me.cboRenter.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "First Name"
        '
        'txtFname
        '
        Me.txtFname.Location = New System.Drawing.Point(128, 80)
        Me.txtFname.Name = "txtFname"
        Me.txtFname.ReadOnly = True
        Me.txtFname.Size = New System.Drawing.Size(184, 20)
        Me.txtFname.TabIndex = 3
        Me.txtFname.Text = ""
        '
        'txtLname
        '
        Me.txtLname.Location = New System.Drawing.Point(128, 112)
        Me.txtLname.Name = "txtLname"
        Me.txtLname.ReadOnly = True
        Me.txtLname.Size = New System.Drawing.Size(184, 20)
        Me.txtLname.TabIndex = 5
        Me.txtLname.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Last Name"
        '
        'txtUTEID
        '
        Me.txtUTEID.Location = New System.Drawing.Point(128, 144)
        Me.txtUTEID.Name = "txtUTEID"
        Me.txtUTEID.ReadOnly = True
        Me.txtUTEID.Size = New System.Drawing.Size(184, 20)
        Me.txtUTEID.TabIndex = 7
        Me.txtUTEID.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "UT EID"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(128, 176)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.ReadOnly = True
        Me.txtPhone.Size = New System.Drawing.Size(184, 20)
        Me.txtPhone.TabIndex = 9
        Me.txtPhone.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Phone"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(128, 208)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(184, 20)
        Me.txtEmail.TabIndex = 11
        Me.txtEmail.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Email"
        '
        'txtGraduation
        '
        Me.txtGraduation.Location = New System.Drawing.Point(128, 240)
        Me.txtGraduation.Name = "txtGraduation"
        Me.txtGraduation.ReadOnly = True
        Me.txtGraduation.Size = New System.Drawing.Size(184, 20)
        Me.txtGraduation.TabIndex = 13
        Me.txtGraduation.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Graduation Date"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(320, 48)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.Text = "Delete"
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(440, 48)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(136, 23)
        Me.btnAddNew.TabIndex = 15
        Me.btnAddNew.Text = "Add New Renter"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(16, 272)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 16
        Me.btnEdit.Text = "Edit"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(152, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(240, 272)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.TabIndex = 18
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.Visible = False
        '
        'txtGraduation2
        '
        Me.txtGraduation2.Location = New System.Drawing.Point(440, 240)
        Me.txtGraduation2.Name = "txtGraduation2"
        Me.txtGraduation2.Size = New System.Drawing.Size(184, 20)
        Me.txtGraduation2.TabIndex = 30
        Me.txtGraduation2.Text = ""
        Me.txtGraduation2.Visible = False
        '
        'lblGraduation2
        '
        Me.lblGraduation2.Location = New System.Drawing.Point(328, 240)
        Me.lblGraduation2.Name = "lblGraduation2"
        Me.lblGraduation2.TabIndex = 29
        Me.lblGraduation2.Text = "Graduation Date"
        Me.lblGraduation2.Visible = False
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(440, 208)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(184, 20)
        Me.txtEmail2.TabIndex = 28
        Me.txtEmail2.Text = ""
        Me.txtEmail2.Visible = False
        '
        'lblEmail2
        '
        Me.lblEmail2.Location = New System.Drawing.Point(328, 208)
        Me.lblEmail2.Name = "lblEmail2"
        Me.lblEmail2.TabIndex = 27
        Me.lblEmail2.Text = "Email"
        Me.lblEmail2.Visible = False
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(440, 176)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(184, 20)
        Me.txtPhone2.TabIndex = 26
        Me.txtPhone2.Text = ""
        Me.txtPhone2.Visible = False
        '
        'lblPhone2
        '
        Me.lblPhone2.Location = New System.Drawing.Point(328, 176)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.TabIndex = 25
        Me.lblPhone2.Text = "Phone"
        Me.lblPhone2.Visible = False
        '
        'txtUTEID2
        '
        Me.txtUTEID2.Location = New System.Drawing.Point(440, 144)
        Me.txtUTEID2.Name = "txtUTEID2"
        Me.txtUTEID2.Size = New System.Drawing.Size(184, 20)
        Me.txtUTEID2.TabIndex = 24
        Me.txtUTEID2.Text = ""
        Me.txtUTEID2.Visible = False
        '
        'lblUTEID2
        '
        Me.lblUTEID2.Location = New System.Drawing.Point(328, 144)
        Me.lblUTEID2.Name = "lblUTEID2"
        Me.lblUTEID2.TabIndex = 23
        Me.lblUTEID2.Text = "UT EID"
        Me.lblUTEID2.Visible = False
        '
        'txtLname2
        '
        Me.txtLname2.Location = New System.Drawing.Point(440, 112)
        Me.txtLname2.Name = "txtLname2"
        Me.txtLname2.Size = New System.Drawing.Size(184, 20)
        Me.txtLname2.TabIndex = 22
        Me.txtLname2.Text = ""
        Me.txtLname2.Visible = False
        '
        'lblLname2
        '
        Me.lblLname2.Location = New System.Drawing.Point(328, 112)
        Me.lblLname2.Name = "lblLname2"
        Me.lblLname2.TabIndex = 21
        Me.lblLname2.Text = "Last Name"
        Me.lblLname2.Visible = False
        '
        'txtFname2
        '
        Me.txtFname2.Location = New System.Drawing.Point(440, 80)
        Me.txtFname2.Name = "txtFname2"
        Me.txtFname2.Size = New System.Drawing.Size(184, 20)
        Me.txtFname2.TabIndex = 20
        Me.txtFname2.Text = ""
        Me.txtFname2.Visible = False
        '
        'lblFname2
        '
        Me.lblFname2.Location = New System.Drawing.Point(328, 80)
        Me.lblFname2.Name = "lblFname2"
        Me.lblFname2.TabIndex = 19
        Me.lblFname2.Text = "First Name"
        Me.lblFname2.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(552, 272)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 32
        Me.btnAdd.Text = "Add"
        Me.btnAdd.Visible = False
        '
        'btnCancel2
        '
        Me.btnCancel2.Location = New System.Drawing.Point(464, 272)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.TabIndex = 31
        Me.btnCancel2.Text = "Cancel"
        Me.btnCancel2.Visible = False
        '
        'dgCertification
        '
        Me.dgCertification.CaptionText = "Certification Level"
        Me.dgCertification.ColumnHeadersVisible = False
        Me.dgCertification.DataMember = ""
        Me.dgCertification.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgCertification.Location = New System.Drawing.Point(16, 312)
        Me.dgCertification.Name = "dgCertification"
        Me.dgCertification.PreferredColumnWidth = 150
        Me.dgCertification.ReadOnly = True
        Me.dgCertification.Size = New System.Drawing.Size(296, 80)
        Me.dgCertification.TabIndex = 33
        '
        'btnAddNewCert
        '
        Me.btnAddNewCert.Location = New System.Drawing.Point(168, 400)
        Me.btnAddNewCert.Name = "btnAddNewCert"
        Me.btnAddNewCert.Size = New System.Drawing.Size(144, 23)
        Me.btnAddNewCert.TabIndex = 34
        Me.btnAddNewCert.Text = "Add Certification"
        '
        'cboLevel
        '
        Me.cboLevel.Location = New System.Drawing.Point(456, 336)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(144, 21)
        Me.cboLevel.TabIndex = 35
        Me.cboLevel.Visible = False
        '
        'lblCert
        '
        Me.lblCert.Location = New System.Drawing.Point(344, 336)
        Me.lblCert.Name = "lblCert"
        Me.lblCert.TabIndex = 36
        Me.lblCert.Text = "Certification Level"
        Me.lblCert.Visible = False
        '
        'lblCertDate
        '
        Me.lblCertDate.Location = New System.Drawing.Point(344, 368)
        Me.lblCertDate.Name = "lblCertDate"
        Me.lblCertDate.TabIndex = 37
        Me.lblCertDate.Text = "Certification Date"
        Me.lblCertDate.Visible = False
        '
        'txtCertDate
        '
        Me.txtCertDate.Location = New System.Drawing.Point(456, 368)
        Me.txtCertDate.Name = "txtCertDate"
        Me.txtCertDate.Size = New System.Drawing.Size(144, 20)
        Me.txtCertDate.TabIndex = 38
        Me.txtCertDate.Text = ""
        Me.txtCertDate.Visible = False
        '
        'btnAddCert
        '
        Me.btnAddCert.Location = New System.Drawing.Point(480, 400)
        Me.btnAddCert.Name = "btnAddCert"
        Me.btnAddCert.Size = New System.Drawing.Size(120, 23)
        Me.btnAddCert.TabIndex = 39
        Me.btnAddCert.Text = "Add Certification"
        Me.btnAddCert.Visible = False
        '
        'btnCancel3
        '
        Me.btnCancel3.Location = New System.Drawing.Point(392, 400)
        Me.btnCancel3.Name = "btnCancel3"
        Me.btnCancel3.TabIndex = 40
        Me.btnCancel3.Text = "Cancel"
        Me.btnCancel3.Visible = False
        '
        'RenterInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 502)
        Me.Controls.Add(Me.btnCancel3)
        Me.Controls.Add(Me.btnAddCert)
        Me.Controls.Add(Me.txtCertDate)
        Me.Controls.Add(Me.lblCertDate)
        Me.Controls.Add(Me.lblCert)
        Me.Controls.Add(Me.cboLevel)
        Me.Controls.Add(Me.btnAddNewCert)
        Me.Controls.Add(Me.dgCertification)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel2)
        Me.Controls.Add(Me.txtGraduation2)
        Me.Controls.Add(Me.lblGraduation2)
        Me.Controls.Add(Me.txtEmail2)
        Me.Controls.Add(Me.lblEmail2)
        Me.Controls.Add(Me.txtPhone2)
        Me.Controls.Add(Me.lblPhone2)
        Me.Controls.Add(Me.txtUTEID2)
        Me.Controls.Add(Me.lblUTEID2)
        Me.Controls.Add(Me.txtLname2)
        Me.Controls.Add(Me.lblLname2)
        Me.Controls.Add(Me.txtFname2)
        Me.Controls.Add(Me.lblFname2)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.txtGraduation)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtUTEID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtLname)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFname)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboRenter)
        Me.Controls.Add(Me.Label1)
        Me.Name = "RenterInfo"
        Me.Text = "Renter Information"
        CType(Me.dgCertification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
