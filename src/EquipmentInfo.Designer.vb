Partial Public Class EquipmentInfo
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
    Friend WithEvents cboEquipment As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lblCondition2 As System.Windows.Forms.Label
    Friend WithEvents lblDate2 As System.Windows.Forms.Label
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents lblName2 As System.Windows.Forms.Label
    Friend WithEvents txtCondition2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDate2 As System.Windows.Forms.TextBox
    Friend WithEvents txtType2 As System.Windows.Forms.TextBox
    Friend WithEvents txtName2 As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents dgProblems As System.Windows.Forms.DataGrid
    Friend WithEvents dgCertification As System.Windows.Forms.DataGrid
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboEquipment = New System.Windows.Forms.ComboBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.lblCondition2 = New System.Windows.Forms.Label()
        Me.lblDate2 = New System.Windows.Forms.Label()
        Me.lblType2 = New System.Windows.Forms.Label()
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.txtCondition2 = New System.Windows.Forms.TextBox()
        Me.txtDate2 = New System.Windows.Forms.TextBox()
        Me.txtType2 = New System.Windows.Forms.TextBox()
        Me.txtName2 = New System.Windows.Forms.TextBox()
        Me.btnCancel2 = New System.Windows.Forms.Button()
        Me.dgProblems = New System.Windows.Forms.DataGrid()
        Me.dgCertification = New System.Windows.Forms.DataGrid()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.dgProblems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgCertification, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Equipment From List"
        '
        'cboEquipment
        '
        Me.cboEquipment.Location = New System.Drawing.Point(16, 48)
        Me.cboEquipment.Name = "cboEquipment"
        Me.cboEquipment.Size = New System.Drawing.Size(200, 21)
        Me.cboEquipment.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(352, 48)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(128, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add New Equipment"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(224, 48)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 23)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.Control
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Location = New System.Drawing.Point(120, 104)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(176, 13)
        Me.txtName.TabIndex = 5
        Me.txtName.Text = ""
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.SystemColors.Control
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Location = New System.Drawing.Point(120, 128)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(176, 13)
        Me.txtType.TabIndex = 6
        Me.txtType.Text = ""
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Location = New System.Drawing.Point(120, 152)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(176, 13)
        Me.txtDate.TabIndex = 7
        Me.txtDate.Text = ""
        '
        'txtCondition
        '
        Me.txtCondition.BackColor = System.Drawing.SystemColors.Control
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCondition.Location = New System.Drawing.Point(120, 176)
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.ReadOnly = True
        Me.txtCondition.Size = New System.Drawing.Size(176, 13)
        Me.txtCondition.TabIndex = 8
        Me.txtCondition.Text = ""
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(560, 208)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.TabIndex = 9
        Me.btnAddNew.Text = "Add"
        Me.btnAddNew.Visible = False
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(224, 208)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.TabIndex = 10
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Equipment Name"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Type"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Date Added"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Condition"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(136, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.Visible = False
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.SystemColors.Control
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtID.Location = New System.Drawing.Point(120, 80)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(176, 13)
        Me.txtID.TabIndex = 16
        Me.txtID.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Equipment ID"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(16, 208)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 18
        Me.btnEdit.Text = "Edit"
        '
        'lblCondition2
        '
        Me.lblCondition2.Location = New System.Drawing.Point(352, 176)
        Me.lblCondition2.Name = "lblCondition2"
        Me.lblCondition2.TabIndex = 26
        Me.lblCondition2.Text = "Condition"
        Me.lblCondition2.Visible = False
        '
        'lblDate2
        '
        Me.lblDate2.Location = New System.Drawing.Point(352, 152)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.TabIndex = 25
        Me.lblDate2.Text = "Date Added"
        Me.lblDate2.Visible = False
        '
        'lblType2
        '
        Me.lblType2.Location = New System.Drawing.Point(352, 128)
        Me.lblType2.Name = "lblType2"
        Me.lblType2.TabIndex = 24
        Me.lblType2.Text = "Type"
        Me.lblType2.Visible = False
        '
        'lblName2
        '
        Me.lblName2.Location = New System.Drawing.Point(352, 104)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.TabIndex = 23
        Me.lblName2.Text = "Equipment Name"
        Me.lblName2.Visible = False
        '
        'txtCondition2
        '
        Me.txtCondition2.BackColor = System.Drawing.SystemColors.Window
        Me.txtCondition2.Location = New System.Drawing.Point(456, 176)
        Me.txtCondition2.Name = "txtCondition2"
        Me.txtCondition2.Size = New System.Drawing.Size(176, 20)
        Me.txtCondition2.TabIndex = 22
        Me.txtCondition2.Text = ""
        Me.txtCondition2.Visible = False
        '
        'txtDate2
        '
        Me.txtDate2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate2.Location = New System.Drawing.Point(456, 152)
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Size = New System.Drawing.Size(176, 20)
        Me.txtDate2.TabIndex = 21
        Me.txtDate2.Text = ""
        Me.txtDate2.Visible = False
        '
        'txtType2
        '
        Me.txtType2.BackColor = System.Drawing.SystemColors.Window
        Me.txtType2.Location = New System.Drawing.Point(456, 128)
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(176, 20)
        Me.txtType2.TabIndex = 20
        Me.txtType2.Text = ""
        Me.txtType2.Visible = False
        '
        'txtName2
        '
        Me.txtName2.BackColor = System.Drawing.SystemColors.Window
        Me.txtName2.Location = New System.Drawing.Point(456, 104)
        Me.txtName2.Name = "txtName2"
        Me.txtName2.Size = New System.Drawing.Size(176, 20)
        Me.txtName2.TabIndex = 19
        Me.txtName2.Text = ""
        Me.txtName2.Visible = False
        '
        'btnCancel2
        '
        Me.btnCancel2.Location = New System.Drawing.Point(480, 208)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.TabIndex = 27
        Me.btnCancel2.Text = "Cancel"
        Me.btnCancel2.Visible = False
        '
        'dgProblems
        '
        Me.dgProblems.AlternatingBackColor = System.Drawing.Color.LightGray
        Me.dgProblems.BackColor = System.Drawing.Color.DarkGray
        Me.dgProblems.CaptionBackColor = System.Drawing.Color.White
        Me.dgProblems.CaptionFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.dgProblems.CaptionForeColor = System.Drawing.Color.Navy
        Me.dgProblems.CaptionVisible = False
        Me.dgProblems.DataMember = ""
        Me.dgProblems.ForeColor = System.Drawing.Color.Black
        Me.dgProblems.GridLineColor = System.Drawing.Color.Black
        Me.dgProblems.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgProblems.HeaderBackColor = System.Drawing.Color.Silver
        Me.dgProblems.HeaderForeColor = System.Drawing.Color.Black
        Me.dgProblems.LinkColor = System.Drawing.Color.Navy
        Me.dgProblems.Location = New System.Drawing.Point(16, 272)
        Me.dgProblems.Name = "dgProblems"
        Me.dgProblems.ParentRowsBackColor = System.Drawing.Color.White
        Me.dgProblems.ParentRowsForeColor = System.Drawing.Color.Black
        Me.dgProblems.SelectionBackColor = System.Drawing.Color.Navy
        Me.dgProblems.SelectionForeColor = System.Drawing.Color.White
        Me.dgProblems.Size = New System.Drawing.Size(496, 80)
        Me.dgProblems.TabIndex = 30
        '
        'dgCertification
        '
        Me.dgCertification.AlternatingBackColor = System.Drawing.Color.LightGray
        Me.dgCertification.BackColor = System.Drawing.Color.DarkGray
        Me.dgCertification.CaptionBackColor = System.Drawing.Color.White
        Me.dgCertification.CaptionFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.dgCertification.CaptionForeColor = System.Drawing.Color.Navy
        Me.dgCertification.CaptionVisible = False
        Me.dgCertification.DataMember = ""
        Me.dgCertification.ForeColor = System.Drawing.Color.Black
        Me.dgCertification.GridLineColor = System.Drawing.Color.Black
        Me.dgCertification.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgCertification.HeaderBackColor = System.Drawing.Color.Silver
        Me.dgCertification.HeaderForeColor = System.Drawing.Color.Black
        Me.dgCertification.LinkColor = System.Drawing.Color.Navy
        Me.dgCertification.Location = New System.Drawing.Point(16, 392)
        Me.dgCertification.Name = "dgCertification"
        Me.dgCertification.ParentRowsBackColor = System.Drawing.Color.White
        Me.dgCertification.ParentRowsForeColor = System.Drawing.Color.Black
        Me.dgCertification.SelectionBackColor = System.Drawing.Color.Navy
        Me.dgCertification.SelectionForeColor = System.Drawing.Color.White
        Me.dgCertification.Size = New System.Drawing.Size(496, 80)
        Me.dgCertification.TabIndex = 31
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 23)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Equipment Problems"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 368)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 23)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Equipment Certifications"
        '
        'EquipmentInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(688, 542)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dgCertification)
        Me.Controls.Add(Me.dgProblems)
        Me.Controls.Add(Me.btnCancel2)
        Me.Controls.Add(Me.lblCondition2)
        Me.Controls.Add(Me.lblDate2)
        Me.Controls.Add(Me.lblType2)
        Me.Controls.Add(Me.lblName2)
        Me.Controls.Add(Me.txtCondition2)
        Me.Controls.Add(Me.txtDate2)
        Me.Controls.Add(Me.txtType2)
        Me.Controls.Add(Me.txtName2)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.txtCondition)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.cboEquipment)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EquipmentInfo"
        Me.Text = "Equipment Information"
        CType(Me.dgProblems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgCertification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
