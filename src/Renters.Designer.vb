<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Renters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgRenters As System.Windows.Forms.DataGrid
    Friend WithEvents btnView As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgRenters = New System.Windows.Forms.DataGrid
        Me.btnView = New System.Windows.Forms.Button
        CType(Me.dgRenters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "View All Renters"
        '
        'dgRenters
        '
        Me.dgRenters.AlternatingBackColor = System.Drawing.Color.LightGray
        Me.dgRenters.BackColor = System.Drawing.Color.DarkGray
        Me.dgRenters.CaptionBackColor = System.Drawing.Color.White
        Me.dgRenters.CaptionFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.dgRenters.CaptionForeColor = System.Drawing.Color.Navy
        Me.dgRenters.CaptionVisible = False
        Me.dgRenters.DataMember = ""
        Me.dgRenters.ForeColor = System.Drawing.Color.Black
        Me.dgRenters.GridLineColor = System.Drawing.Color.Black
        Me.dgRenters.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgRenters.HeaderBackColor = System.Drawing.Color.Silver
        Me.dgRenters.HeaderForeColor = System.Drawing.Color.Black
        Me.dgRenters.LinkColor = System.Drawing.Color.Navy
        Me.dgRenters.Location = New System.Drawing.Point(16, 56)
        Me.dgRenters.Name = "dgRenters"
        Me.dgRenters.ParentRowsBackColor = System.Drawing.Color.White
        Me.dgRenters.ParentRowsForeColor = System.Drawing.Color.Black
        Me.dgRenters.PreferredColumnWidth = 150
        Me.dgRenters.ReadOnly = True
        Me.dgRenters.SelectionBackColor = System.Drawing.Color.Navy
        Me.dgRenters.SelectionForeColor = System.Drawing.Color.White
        Me.dgRenters.Size = New System.Drawing.Size(424, 168)
        Me.dgRenters.TabIndex = 1
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(16, 232)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(144, 23)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "View Renter Information"
        '
        'Renters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 302)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.dgRenters)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Renters"
        Me.Text = "Renters"
        CType(Me.dgRenters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
