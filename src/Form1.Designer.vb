Partial Public Class Form1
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents lblEquipment As System.Windows.Forms.Label
    Friend WithEvents lblRenters As System.Windows.Forms.Label
    Friend WithEvents lblSchedule As System.Windows.Forms.Label
    Friend WithEvents lblCheckout As System.Windows.Forms.Label
    Friend WithEvents lblCheckIn As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.lblEquipment = New System.Windows.Forms.Label
        Me.lblRenters = New System.Windows.Forms.Label
        Me.lblSchedule = New System.Windows.Forms.Label
        Me.lblCheckout = New System.Windows.Forms.Label
        Me.lblCheckIn = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(136, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(496, 48)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ValriRa Main Page"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "Exit"
        '
        'lblEquipment
        '
        Me.lblEquipment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEquipment.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEquipment.Location = New System.Drawing.Point(168, 152)
        Me.lblEquipment.Name = "lblEquipment"
        Me.lblEquipment.Size = New System.Drawing.Size(312, 48)
        Me.lblEquipment.TabIndex = 1
        Me.lblEquipment.Text = "Equipment"
        Me.lblEquipment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRenters
        '
        Me.lblRenters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRenters.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRenters.Location = New System.Drawing.Point(168, 208)
        Me.lblRenters.Name = "lblRenters"
        Me.lblRenters.Size = New System.Drawing.Size(312, 48)
        Me.lblRenters.TabIndex = 2
        Me.lblRenters.Text = "Renters"
        Me.lblRenters.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSchedule
        '
        Me.lblSchedule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchedule.Location = New System.Drawing.Point(168, 264)
        Me.lblSchedule.Name = "lblSchedule"
        Me.lblSchedule.Size = New System.Drawing.Size(312, 48)
        Me.lblSchedule.TabIndex = 3
        Me.lblSchedule.Text = "Checkout Schedule"
        Me.lblSchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCheckout
        '
        Me.lblCheckout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCheckout.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckout.Location = New System.Drawing.Point(168, 320)
        Me.lblCheckout.Name = "lblCheckout"
        Me.lblCheckout.Size = New System.Drawing.Size(312, 48)
        Me.lblCheckout.TabIndex = 4
        Me.lblCheckout.Text = "Checkout"
        Me.lblCheckout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCheckIn
        '
        Me.lblCheckIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCheckIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckIn.Location = New System.Drawing.Point(168, 376)
        Me.lblCheckIn.Name = "lblCheckIn"
        Me.lblCheckIn.Size = New System.Drawing.Size(312, 48)
        Me.lblCheckIn.TabIndex = 5
        Me.lblCheckIn.Text = "Check In"
        Me.lblCheckIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 545)
        Me.Controls.Add(Me.lblCheckIn)
        Me.Controls.Add(Me.lblCheckout)
        Me.Controls.Add(Me.lblSchedule)
        Me.Controls.Add(Me.lblRenters)
        Me.Controls.Add(Me.lblEquipment)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "ValriRa"
        Me.ResumeLayout(False)

    End Sub

End Class
