Partial Class Equipment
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgEquipment As System.Windows.Forms.DataGrid
    Friend WithEvents btnView As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgEquipment = New System.Windows.Forms.DataGrid
        Me.btnView = New System.Windows.Forms.Button
        CType(Me.dgEquipment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 40)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Equipment List"
        '
        'dgEquipment
        '
        Me.dgEquipment.AlternatingBackColor = System.Drawing.Color.LightGray
        Me.dgEquipment.BackColor = System.Drawing.Color.DarkGray
        Me.dgEquipment.CaptionBackColor = System.Drawing.Color.White
        Me.dgEquipment.CaptionFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.dgEquipment.CaptionForeColor = System.Drawing.Color.Navy
        Me.dgEquipment.CaptionVisible = False
        Me.dgEquipment.DataMember = ""
        Me.dgEquipment.ForeColor = System.Drawing.Color.Black
        Me.dgEquipment.GridLineColor = System.Drawing.Color.Black
        Me.dgEquipment.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgEquipment.HeaderBackColor = System.Drawing.Color.Silver
        Me.dgEquipment.HeaderForeColor = System.Drawing.Color.Black
        Me.dgEquipment.LinkColor = System.Drawing.Color.Navy
        Me.dgEquipment.Location = New System.Drawing.Point(24, 56)
        Me.dgEquipment.Name = "dgEquipment"
        Me.dgEquipment.ParentRowsBackColor = System.Drawing.Color.White
        Me.dgEquipment.ParentRowsForeColor = System.Drawing.Color.Black
        Me.dgEquipment.PreferredColumnWidth = 150
        Me.dgEquipment.ReadOnly = True
        Me.dgEquipment.SelectionBackColor = System.Drawing.Color.Navy
        Me.dgEquipment.SelectionForeColor = System.Drawing.Color.White
        Me.dgEquipment.Size = New System.Drawing.Size(504, 256)
        Me.dgEquipment.TabIndex = 3
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(24, 328)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(192, 23)
        Me.btnView.TabIndex = 4
        Me.btnView.Text = "View Equipment Information"
        '
        'Equipment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(568, 382)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.dgEquipment)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.MainMenu1
        Me.Name = "Equipment"
        Me.Text = "Equipment"
        CType(Me.dgEquipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
