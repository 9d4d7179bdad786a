<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleCheckout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboRenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCheckOut As System.Windows.Forms.TextBox
    Friend WithEvents txtCheckIn As System.Windows.Forms.TextBox
    Friend WithEvents txtShow As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents cboEquipment As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRentalID As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboRenter = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCheckOut = New System.Windows.Forms.TextBox
        Me.txtCheckIn = New System.Windows.Forms.TextBox
        Me.txtShow = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnView = New System.Windows.Forms.Button
        Me.cboEquipment = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRentalID = New System.Windows.Forms.TextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Scheduled Checkout"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Renter"
        '
        'cboRenter
        '
        Me.cboRenter.Location = New System.Drawing.Point(40, 88)
        Me.cboRenter.Name = "cboRenter"
        Me.cboRenter.Size = New System.Drawing.Size(208, 21)
        Me.cboRenter.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "CheckOut Date"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(272, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "CheckIn Date"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(48, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Show"
        '
        'txtCheckOut
        '
        Me.txtCheckOut.Location = New System.Drawing.Point(144, 160)
        Me.txtCheckOut.Name = "txtCheckOut"
        Me.txtCheckOut.TabIndex = 6
        Me.txtCheckOut.Text = ""
        '
        'txtCheckIn
        '
        Me.txtCheckIn.Location = New System.Drawing.Point(352, 160)
        Me.txtCheckIn.Name = "txtCheckIn"
        Me.txtCheckIn.TabIndex = 7
        Me.txtCheckIn.Text = ""
        '
        'txtShow
        '
        Me.txtShow.Location = New System.Drawing.Point(144, 192)
        Me.txtShow.Name = "txtShow"
        Me.txtShow.TabIndex = 8
        Me.txtShow.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(48, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 23)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Please Fill Out All Information"
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(56, 224)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(184, 23)
        Me.btnView.TabIndex = 10
        Me.btnView.Text = "View Available Equipment"
        '
        'cboEquipment
        '
        Me.cboEquipment.Location = New System.Drawing.Point(56, 304)
        Me.cboEquipment.Name = "cboEquipment"
        Me.cboEquipment.Size = New System.Drawing.Size(184, 21)
        Me.cboEquipment.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(56, 280)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 23)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Available Equipment"
        '
        'txtRentalID
        '
        Me.txtRentalID.Location = New System.Drawing.Point(312, 232)
        Me.txtRentalID.Name = "txtRentalID"
        Me.txtRentalID.TabIndex = 13
        Me.txtRentalID.Text = ""
        Me.txtRentalID.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(56, 344)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(112, 23)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "Add Equipment"
        '
        'ScheduleCheckout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 398)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtRentalID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboEquipment)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtShow)
        Me.Controls.Add(Me.txtCheckIn)
        Me.Controls.Add(Me.txtCheckOut)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboRenter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ScheduleCheckout"
        Me.Text = "ScheduleCheckout"
        Me.ResumeLayout(False)

    End Sub

End Class
