' Browses and maintains equipment records in a SQL Server database, mostly through stored
' procedures. On load, a view sorted by type and name fills the combo box. Each selection change
' then reads one record by name into the text boxes and refreshes two grids, one of problems and
' one of certifications, keyed on the displayed name. Edit, update and delete act on the displayed
' record, while Add reveals a second set of fields that inserts through its own procedure. After
' every successful write the load routine runs again, which rebinds the list and, through the
' selection handler, repopulates the details and both grids.
Imports System.Data.SqlClient

Partial Public Class EquipmentInfo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs when the form opens and again after each successful add, update and delete. Rebinding
    ''' here is how the list picks up database changes. It ends by calling the selection handler
    ''' directly so the details and grids match the rebound list.
    ''' </summary>
    Private Sub EquipmentInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare datasets
        Dim dsEquipment As New DataSet

        'Declare command object
        Dim cmdEquipment As New SqlCommand("select * from View_equipment_name_type order by type, equipmentname", cn)

        'Declare command type
        cmdEquipment.CommandType = CommandType.Text

        'Open connection
        cmdEquipment.Connection.Open()

        'Declare dataadapter
        Dim daEquipment As New SqlDataAdapter(cmdEquipment)

        Try
            'Fill the dataset
            daEquipment.Fill(dsEquipment, "Equipment")

            'Databind the dropdown list
            Me.cboEquipment.DataSource = dsEquipment.Tables("Equipment").DefaultView
            ' Display and value are both the name, so the name is the key handed to
            ' view_Single_Equipment. Records are found by name, not by ID.
            Me.cboEquipment.DisplayMember = "EquipmentName"
            Me.cboEquipment.ValueMember = "EquipmentName"
        Catch exp As SqlException
            ' On failure the combo keeps whatever binding it had, and the selection handler below
            ' still runs against it.
            MsgBox(exp.Message)
        End Try

        'Close Connection
        cmdEquipment.Connection.Close()

        ' Called directly rather than relying on the binding to raise the event, so the detail
        ' fields are filled on every load.
        cboEquipment_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Shows the add panel and disables Add, so the panel cannot be reopened while open.
    ''' btnCancel2_Click is what re-enables it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.btnAddNew.Visible = True
        Me.txtCondition2.Visible = True
        Me.txtDate2.Visible = True
        Me.txtType2.Visible = True
        Me.txtName2.Visible = True
        Me.lblName2.Visible = True
        Me.lblCondition2.Visible = True
        Me.lblType2.Visible = True
        Me.lblDate2.Visible = True
        Me.btnCancel2.Visible = True
        Me.btnAdd.Enabled = False
    End Sub

    ''' <summary>
    ''' Restores the read-only display look and puts btnEdit back to Standard, which marks view
    ''' mode. Reloading through the selection handler then overwrites any typed but unsaved values
    ''' with the stored record.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.txtName.BackColor = Color.Empty
        Me.txtName.BorderStyle = BorderStyle.None
        Me.txtName.ReadOnly = True
        Me.txtType.BackColor = Color.Empty
        Me.txtType.BorderStyle = BorderStyle.None
        Me.txtType.ReadOnly = True
        Me.txtCondition.BackColor = Color.Empty
        Me.txtCondition.BorderStyle = BorderStyle.None
        Me.txtCondition.ReadOnly = True
        Me.txtDate.BackColor = Color.Empty
        Me.txtDate.BorderStyle = BorderStyle.None
        Me.txtDate.ReadOnly = True
        Me.btnEdit.FlatStyle = FlatStyle.Standard
        Me.btnCancel.Visible = False
        Me.btnUpdate.Visible = False
        cboEquipment_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' btnEdit's FlatStyle is the only edit-mode flag: Standard means viewing and Flat means
    ''' editing. A first click unlocks the four fields and shows Cancel and Update. A second click
    ''' leaves edit mode exactly as Cancel does.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.btnEdit.FlatStyle = FlatStyle.Standard Then
            Me.txtName.BackColor = Color.White
            Me.txtName.BorderStyle = BorderStyle.Fixed3D
            Me.txtName.ReadOnly = False
            Me.txtType.BackColor = Color.White
            Me.txtType.BorderStyle = BorderStyle.Fixed3D
            Me.txtType.ReadOnly = False
            Me.txtCondition.BackColor = Color.White
            Me.txtCondition.BorderStyle = BorderStyle.Fixed3D
            Me.txtCondition.ReadOnly = False
            Me.txtDate.BackColor = Color.White
            Me.txtDate.BorderStyle = BorderStyle.Fixed3D
            Me.txtDate.ReadOnly = False
            Me.btnEdit.FlatStyle = FlatStyle.Flat
            Me.btnCancel.Visible = True
            Me.btnUpdate.Visible = True

        Else
            Me.txtName.BackColor = Color.Empty
            Me.txtName.BorderStyle = BorderStyle.None
            Me.txtName.ReadOnly = True
            Me.txtType.BackColor = Color.Empty
            Me.txtType.BorderStyle = BorderStyle.None
            Me.txtType.ReadOnly = True
            Me.txtCondition.BackColor = Color.Empty
            Me.txtCondition.BorderStyle = BorderStyle.None
            Me.txtCondition.ReadOnly = True
            Me.txtDate.BackColor = Color.Empty
            Me.txtDate.BorderStyle = BorderStyle.None
            Me.txtDate.ReadOnly = True
            Me.btnEdit.FlatStyle = FlatStyle.Standard
            Me.btnCancel.Visible = False
            Me.btnUpdate.Visible = False
            cboEquipment_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Deletes by the EquipmentID that the selection handler put in txtID, so it always targets the
    ''' record last read, whatever the fields now show.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare variables
        ' An empty list leaves txtID blank, which CInt can't convert.
        If txtID.Text = "" Then
            MsgBox("There is no equipment to delete.")
            Exit Sub
        End If
        Dim equipmentID As Integer = CInt(txtID.Text)
        ' Captured before the reload below replaces txtName, so the message names the deleted
        ' item.
        Dim equipmentName As String = txtName.Text

        'Declare command
        Dim cmdEquipment As New SqlCommand("delete_Equipment", cn)

        'Declare command type
        cmdEquipment.CommandType = CommandType.StoredProcedure

        'Add parameters
        cmdEquipment.Parameters.Add(New SqlParameter("@EquipmentID", equipmentID))

        Try
            'Open connection
            cmdEquipment.Connection.Open()

            'Execute the command
            cmdEquipment.ExecuteNonQuery()
        Catch exp As SqlException
            MsgBox(exp.Message)
            ' Leaving from the Catch still runs Finally, so the connection is closed. Skipping the
            ' reload keeps the failed record on screen.
            Exit Sub
        Finally
            'Close connection
            cmdEquipment.Connection.Close()
        End Try

        MsgBox(equipmentName + " has been deleted.")

        ' Rebinds the list without the deleted row and shows whichever item the list now selects.
        EquipmentInfo_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Convert.ToString turns a Nothing SelectedValue into an empty string, so an empty list sends
    ''' an empty name to the procedure instead of failing.
    ''' </summary>
    Private Sub cboEquipment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEquipment.SelectedIndexChanged
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare variables
        Dim equipmentName As String = Convert.ToString(Me.cboEquipment.SelectedValue)

        'Declare command
        Dim cmdEquipment As New SqlCommand("view_Single_Equipment", cn)

        'Declare command type
        cmdEquipment.CommandType = CommandType.StoredProcedure

        'Add parameters
        cmdEquipment.Parameters.Add(New SqlParameter("@equipmentName", equipmentName))

        'Open connection
        cmdEquipment.Connection.Open()

        'Declare SqlDataReader object
        Dim sdrEquipment As SqlDataReader

        'Execute reader
        sdrEquipment = cmdEquipment.ExecuteReader

        Try
            ' Only the first row is used. If no row comes back, every text box keeps the previous
            ' record's values, including txtID.
            If sdrEquipment.Read Then
                Me.txtID.Text = CStr(sdrEquipment.Item("EquipmentID"))
                Me.txtName.Text = CStr(sdrEquipment.Item("EquipmentName"))
                Me.txtType.Text = CStr(sdrEquipment.Item("Type"))
                Me.txtCondition.Text = CStr(sdrEquipment.Item("Condition"))
                ' The date is shown in the current culture's format. btnUpdate_Click parses it
                ' back with CDate in the same culture, so an unchanged value round-trips.
                Me.txtDate.Text = CStr(sdrEquipment.Item("DateAdded"))
            End If
        Catch exp As SqlException
            MsgBox(exp.Message)
        End Try

        'Close Connection
        cmdEquipment.Connection.Close()

        ' Both refreshes read txtName.Text, so they must run after the fields are filled. When no
        ' row was found, they query with the previous record's name.
        Refresh_Equipment_Problems()
        Refresh_Equipment_Certification()
    End Sub

    ''' <summary>
    ''' Saves the edited fields against the ID loaded by the selection handler. A change of name is
    ''' therefore an update of the same record, not a new one.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare variables
        If Me.txtID.Text = "" Then
            MsgBox("There is no equipment to update.")
            Exit Sub
        End If
        Dim equipmentID As Integer = CInt(Me.txtID.Text)
        Dim equipmentName As String = Me.txtName.Text
        ' CDate parses with the current culture, so text it cannot read as a date is refused first.
        If Not IsDate(Me.txtDate.Text) Then
            MsgBox("Please enter a valid date.")
            Exit Sub
        End If
        Dim dateAdded As Date = CDate(Me.txtDate.Text)
        Dim condition As String = Me.txtCondition.Text
        Dim type As String = Me.txtType.Text

        'Declare command
        Dim cmdEquipment As New SqlCommand("edit_equipment", cn)

        'Declare command type
        cmdEquipment.CommandType = CommandType.StoredProcedure

        'Add parameters
        cmdEquipment.Parameters.Add(New SqlParameter("@equipmentID", equipmentID))
        ' With CommandType.StoredProcedure, these parameters bind to edit_equipment by name, not
        ' by position.
        cmdEquipment.Parameters.Add(New SqlParameter("@equipmentName", equipmentName))
        cmdEquipment.Parameters.Add(New SqlParameter("@type", type))
        cmdEquipment.Parameters.Add(New SqlParameter("@DateAdded", dateAdded))
        cmdEquipment.Parameters.Add(New SqlParameter("@Condition", condition))

        Try
            'Open connection
            cmdEquipment.Connection.Open()

            'Execute the command
            cmdEquipment.ExecuteNonQuery()
        Catch exp As SqlException
            MsgBox(exp.Message)
            Exit Sub
        Finally
            'Close Connection
            cmdEquipment.Connection.Close()
        End Try
        ' Reached only when the procedure ran without a SqlException, because the Catch leaves the
        ' method.
        MsgBox(equipmentName + " has been updated.")

        ' The list is reloaded so a renamed item shows and is found under its new name.
        EquipmentInfo_Load(sender, e)
        ' ValueMember is EquipmentName, so assigning the saved name reselects the edited item
        ' after the reload instead of leaving whichever item the rebound list picked.
        Me.cboEquipment.SelectedValue = equipmentName
    End Sub

    ''' <summary>
    ''' Hides the add panel, re-enables Add and clears the four inputs, so a later Add starts blank.
    ''' </summary>
    Private Sub btnCancel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel2.Click
        Me.btnAddNew.Visible = False
        Me.txtCondition2.Visible = False
        Me.txtDate2.Visible = False
        Me.txtType2.Visible = False
        Me.txtName2.Visible = False
        Me.lblName2.Visible = False
        Me.lblCondition2.Visible = False
        Me.lblType2.Visible = False
        Me.lblDate2.Visible = False
        Me.btnCancel2.Visible = False
        Me.btnAdd.Enabled = True

        Me.txtCondition2.Text = ""
        Me.txtName2.Text = ""
        Me.txtType2.Text = ""
        Me.txtDate2.Text = ""
    End Sub

    ''' <summary>
    ''' Inserts a new record from the add panel. No ID is passed, so add_Equipment receives only
    ''' name, type, date and condition.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare variables
        Dim equip As String = Me.txtName2.Text
        If Not IsDate(Me.txtDate2.Text) Then
            MsgBox("Please enter a valid date.")
            Exit Sub
        End If
        ' Safe to convert only because IsDate accepted the text just above. For example, a value
        ' IsDate rejects returns before CDate could throw.
        Dim dateadd As Date = CDate(Me.txtDate2.Text)
        Dim cond As String = Me.txtCondition2.Text
        Dim type As String = Me.txtType2.Text

        'Declare command
        Dim cmdEquipment As New SqlCommand("add_Equipment", cn)

        'Declare command type
        cmdEquipment.CommandType = CommandType.StoredProcedure

        'Add parameters
        cmdEquipment.Parameters.Add(New SqlParameter("@EquipmentName", equip))
        cmdEquipment.Parameters.Add(New SqlParameter("@Type", type))
        cmdEquipment.Parameters.Add(New SqlParameter("@DateAdded", dateadd))
        ' As in the update, the parameters bind by name, so their order here does not have to
        ' match the procedure.
        cmdEquipment.Parameters.Add(New SqlParameter("@Condition", cond))

        Try
            'Open connection
            cmdEquipment.Connection.Open()

            'Execute the command
            cmdEquipment.ExecuteNonQuery()
        Catch exp As SqlException
            MsgBox(exp.Message)
            Exit Sub
        Finally
            'Close connection
            cmdEquipment.Connection.Close()
        End Try

        MsgBox(equip + " has been added.")
        ' The reload comes before the panel is cleared, so the list already holds the new item
        ' when the add fields are hidden.
        EquipmentInfo_Load(sender, e)
        btnCancel2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the problems grid for the name currently in txtName. The selection handler calls it
    ''' after loading a record.
    ''' </summary>
    Private Sub Refresh_Equipment_Problems()
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare datasets
        Dim dsProblems As New DataSet

        'Declare variables
        Dim equipmentName As String = Me.txtName.Text

        'Declare command
        Dim cmdProblems As New SqlCommand("view_equipments_problem", cn)

        'Declare command type
        cmdProblems.CommandType = CommandType.StoredProcedure

        'Add parameters
        cmdProblems.Parameters.Add(New SqlParameter("@EquipmentName", equipmentName))

        'Open connection
        cmdProblems.Connection.Open()

        'Declare data adapter
        Dim daProblems As New SqlDataAdapter(cmdProblems)

        Try
            'Fill the dataset
            daProblems.Fill(dsProblems, "Problems")

            'Data bind
            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            dsProblems.Tables("Problems").DefaultView.AllowNew = False
            ' Binding the DefaultView lets the grid follow the view's settings, including the
            ' AllowNew flag set just above.
            Me.dgProblems.DataSource = dsProblems.Tables("Problems").DefaultView
        Catch exp As SqlException
            ' Cleared on failure so the grid does not keep showing problems from the previously
            ' selected equipment.
            Me.dgProblems.DataSource = Nothing
            MsgBox(exp.Message)
        End Try

        'Close Connection
        cmdProblems.Connection.Close()
    End Sub

    ''' <summary>
    ''' Same pattern as Refresh_Equipment_Problems, but for certifications. It reads the same
    ''' txtName value and is called right after it.
    ''' </summary>
    Private Sub Refresh_Equipment_Certification()
        'Declare connection
        Dim cn As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        'Declare datasets
        Dim dsCertification As New DataSet

        'Declare variables
        Dim equipmentName As String = Me.txtName.Text

        'Declare command
        Dim cmdCertification As New SqlCommand("view_Single_Equipment_Certification", cn)

        'Declare command type
        cmdCertification.CommandType = CommandType.StoredProcedure

        'Add parameters
        cmdCertification.Parameters.Add(New SqlParameter("@EquipmentName", equipmentName))

        'Open connection
        cmdCertification.Connection.Open()

        'Declare data adapter
        Dim daCertification As New SqlDataAdapter(cmdCertification)

        Try
            'Fill the dataset
            daCertification.Fill(dsCertification, "Certification")

            'Data bind
            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            dsCertification.Tables("Certification").DefaultView.AllowNew = False
            ' The view is bound with AllowNew off, matching the problems grid, so neither grid
            ' offers an empty new row.
            Me.dgCertification.DataSource = dsCertification.Tables("Certification").DefaultView
        Catch exp As SqlException
            ' Cleared on failure so stale certifications of the previous item are not shown beside
            ' the new record.
            Me.dgCertification.DataSource = Nothing
            MsgBox(exp.Message)
        End Try

        'Close Connection
        cmdCertification.Connection.Close()
    End Sub
End Class
