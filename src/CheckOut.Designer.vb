Partial Class CheckOut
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
    Friend WithEvents cboRenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboRental As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgEquipment As System.Windows.Forms.DataGrid
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStaff As System.Windows.Forms.TextBox
    Friend WithEvents rdoYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNo As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDateTime As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboRenter = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboRental = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dgEquipment = New System.Windows.Forms.DataGrid()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStaff = New System.Windows.Forms.TextBox()
        Me.rdoYes = New System.Windows.Forms.RadioButton()
        Me.rdoNo = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCheckOut = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDateTime = New System.Windows.Forms.TextBox()
        CType(Me.dgEquipment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboRenter
        '
        Me.cboRenter.Location = New System.Drawing.Point(32, 80)
        Me.cboRenter.Name = "cboRenter"
        Me.cboRenter.Size = New System.Drawing.Size(208, 21)
        Me.cboRenter.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 24)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select Renter"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Checkout"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(256, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Rental History"
        '
        'cboRental
        '
        Me.cboRental.Location = New System.Drawing.Point(256, 104)
        Me.cboRental.Name = "cboRental"
        Me.cboRental.Size = New System.Drawing.Size(144, 21)
        Me.cboRental.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(256, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Checkout Date:"
        '
        'dgEquipment
        '
        Me.dgEquipment.CaptionText = "Equipment"
        Me.dgEquipment.CaptionVisible = False
        Me.dgEquipment.DataMember = ""
        Me.dgEquipment.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgEquipment.Location = New System.Drawing.Point(256, 136)
        Me.dgEquipment.Name = "dgEquipment"
        Me.dgEquipment.PreferredColumnWidth = 100
        Me.dgEquipment.ReadOnly = True
        Me.dgEquipment.Size = New System.Drawing.Size(240, 120)
        Me.dgEquipment.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Staff ID"
        '
        'txtStaff
        '
        Me.txtStaff.Location = New System.Drawing.Point(32, 208)
        Me.txtStaff.Name = "txtStaff"
        Me.txtStaff.TabIndex = 11
        Me.txtStaff.Text = ""
        '
        'rdoYes
        '
        Me.rdoYes.Location = New System.Drawing.Point(32, 264)
        Me.rdoYes.Name = "rdoYes"
        Me.rdoYes.Size = New System.Drawing.Size(48, 24)
        Me.rdoYes.TabIndex = 12
        Me.rdoYes.Text = "Yes"
        '
        'rdoNo
        '
        Me.rdoNo.Location = New System.Drawing.Point(80, 264)
        Me.rdoNo.Name = "rdoNo"
        Me.rdoNo.Size = New System.Drawing.Size(48, 24)
        Me.rdoNo.TabIndex = 13
        Me.rdoNo.Text = "No"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(32, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Checked Out?"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Enabled = False
        Me.btnCheckOut.Location = New System.Drawing.Point(32, 304)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.TabIndex = 15
        Me.btnCheckOut.Text = "Checkout"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(32, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 32)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Real Check Out Date Time mm/dd/yyyy hh:mm:ss"
        '
        'txtDateTime
        '
        Me.txtDateTime.Location = New System.Drawing.Point(32, 144)
        Me.txtDateTime.Name = "txtDateTime"
        Me.txtDateTime.Size = New System.Drawing.Size(144, 20)
        Me.txtDateTime.TabIndex = 17
        Me.txtDateTime.Text = ""
        '
        'CheckOut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 382)
        Me.Controls.Add(Me.txtDateTime)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnCheckOut)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.rdoNo)
        Me.Controls.Add(Me.rdoYes)
        Me.Controls.Add(Me.txtStaff)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dgEquipment)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboRental)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboRenter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "CheckOut"
        Me.Text = "CheckOut"
        CType(Me.dgEquipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
