' A Windows Forms screen for browsing, editing, adding and deleting renters and for attaching
' certifications to them, against the SQL Server database named by the "dbgrp1" connection string.
' The renter combo box is the hub: its SelectedValue (a RenterID) drives the detail text boxes and
' the certification grid, and every write except adding a renter reads it. Each helper opens its
' own connection, runs one query or stored procedure, binds or copies the result into controls and
' closes the connection, so no data is kept between calls except what the controls hold. The edit,
' add-renter and add-certification panels are each toggled by a show handler and a cancel handler,
' and each successful write calls the matching cancel handler and then a refresh.
Partial Public Class RenterInfo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The renter list must be bound before Refresh_Certification runs, because that method reads
    ''' cboRenter.SelectedValue; Refresh_Levels does not depend on a renter and only fills the
    ''' certification type list used by the add-certification panel.
    ''' </summary>
    Private Sub RenterInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fill cboRenter
        Refresh_Renters_List()
        ' When the list has rows, setting the combo's DataSource raises SelectedIndexChanged, which
        ' already loads the first renter's details and certifications.
        Refresh_Certification()
        Refresh_Levels()
    End Sub

    ''' <summary>
    ''' Rebuilds the renter combo from scratch, showing "FirstName LastName" sorted by first name
    ''' and keeping RenterID as the value; it is called again after a renter is added or deleted.
    ''' </summary>
    Private Sub Refresh_Renters_List()
        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim ds As System.Data.DataSet
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim da As System.Data.SqlClient.SqlDataAdapter

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        ds = New DataSet
        cmd = New System.Data.SqlClient.SqlCommand _
            ("select FirstName + ' ' + LastName as [Name], RenterID " & _
            "from View_all_renter_info order by firstname", cnn)
        cmd.CommandType = CommandType.Text
        ' The connection is opened before Fill, and Fill leaves an already open connection open,
        ' so the Close after the Try is what releases it.
        cmd.Connection.Open()
        da = New System.Data.SqlClient.SqlDataAdapter(cmd)

        Try
            da.Fill(ds, "Renters")
            ' DisplayMember and ValueMember are set before DataSource so that the selection change
            ' raised by binding already sees RenterID as SelectedValue rather than the whole row,
            ' which the CInt calls in the refresh methods could not convert.
            cboRenter.DisplayMember = "Name"
            cboRenter.ValueMember = "RenterID"
            cboRenter.DataSource = ds.Tables("Renters").DefaultView
        Catch updateerror As System.Data.SqlClient.SqlException
            MsgBox(updateerror.Message)
        End Try
        cmd.Connection.Close()

    End Sub

    ''' <summary>
    ''' Lists certification types for the renter selected in cboRenter.
    ''' </summary>
    Private Sub Refresh_Certification()

        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim ds As System.Data.DataSet
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim da As System.Data.SqlClient.SqlDataAdapter

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        ds = New DataSet

        ' With nothing selected, SelectedValue is Nothing and CInt gives 0, so on an empty renter
        ' list the query matches no renter unless one has RenterID 0, and the grid shows an empty
        ' list.
        Dim strRenter As Integer = CInt(cboRenter.SelectedValue)

        cmd = New System.Data.SqlClient.SqlCommand _
            ("select type " & _
            "from view_renter_certification where renterid=@RenterID", cnn)
        cmd.CommandType = CommandType.Text
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@RenterID", strRenter))
        cmd.Connection.Open()
        da = New System.Data.SqlClient.SqlDataAdapter(cmd)

        Try
            da.Fill(ds, "Certification_Level")
            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            ds.Tables("Certification_Level").DefaultView.AllowNew = False
            dgCertification.DataSource = ds.Tables("Certification_Level").DefaultView
        Catch updateerror As System.Data.SqlClient.SqlException
            MsgBox(updateerror.Message)
        End Try
        cmd.Connection.Close()

    End Sub

    ''' <summary>
    ''' Copies one renter's row into the detail text boxes with a data reader; if no row comes back
    ''' the boxes keep whatever they showed before.
    ''' </summary>
    Private Sub Refresh_Renter_Info()

        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim dr As System.Data.SqlClient.SqlDataReader

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        Dim strRenter As String = 0
        ' The id is converted to Integer and then stored as text so it can be appended to the
        ' query, e.g. RenterID 7 gives "...where RenterID =7".
        strRenter = CInt(cboRenter.SelectedValue)

        cmd = New System.Data.SqlClient.SqlCommand _
            ("select * " & _
            "from View_all_renter_info where RenterID =" & strRenter, cnn)
        cmd.CommandType = CommandType.Text
        cmd.Connection.Open()
        dr = cmd.ExecuteReader()

        If dr.Read Then
            ' FirstName, LastName and UTEID are assigned without a null check, while the three
            ' fields below map DBNull to an empty box, because a DBNull value cannot be converted
            ' to the String that Text expects.
            txtFname.Text = dr("FirstName")
            txtLname.Text = dr("LastName")
            txtUTEID.Text = dr("UTEID")
            If Not IsDBNull(dr("PhoneNumber")) Then
                txtPhone.Text = dr("PhoneNumber")
            Else
                txtPhone.Text = ""
            End If
            If Not IsDBNull(dr("email")) Then
                txtEmail.Text = dr("email")
            Else
                txtEmail.Text = ""
            End If
            If Not IsDBNull(dr("GraduationDate")) Then
                txtGraduation.Text = dr("GraduationDate")
            Else
                txtGraduation.Text = ""
            End If
        End If
        dr = Nothing
        cmd.Connection.Close()

    End Sub

    ''' <summary>
    ''' Loads every certification type into cboLevel, showing Type and keeping CertificationID as
    ''' the value that btnAddCert_Click sends to the database.
    ''' </summary>
    Private Sub Refresh_Levels()

        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim ds As System.Data.DataSet
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim da As System.Data.SqlClient.SqlDataAdapter

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        ds = New DataSet

        cmd = New System.Data.SqlClient.SqlCommand _
            ("select * from certification", cnn)
        cmd.CommandType = CommandType.Text
        cmd.Connection.Open()
        da = New System.Data.SqlClient.SqlDataAdapter(cmd)

        Try
            da.Fill(ds, "Levels")
            cboLevel.DisplayMember = "Type"
            cboLevel.ValueMember = "CertificationID"
            cboLevel.DataSource = ds.Tables("Levels").DefaultView
        Catch updateerror As System.Data.SqlClient.SqlException
            MsgBox(updateerror.Message)
        End Try
        cmd.Connection.Close()

    End Sub

    ''' <summary>
    ''' Deletes the renter selected in cboRenter, by RenterID; the names are only shown.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        'Ask if you are sure??
        If MsgBox("Are you sure you want to delete " & txtFname.Text & " " & txtLname.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then


            Dim cnn As System.Data.SqlClient.SqlConnection
            Dim cmd As System.Data.SqlClient.SqlCommand

            cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

            ' With no renter selected this becomes 0, and that is what the procedure receives.
            Dim strRenter As Integer = CInt(cboRenter.SelectedValue)

            ' call stored procedure to delete renter
            cmd = New System.Data.SqlClient.SqlCommand _
                ("delete_Renter", cnn)

            cmd.CommandType = CommandType.StoredProcedure

            cmd.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@RenterID", strRenter))

            Try
                ' Open sits inside the Try here, so a SqlException while connecting is reported
                ' too, and Finally closes the connection on both the success and failure paths.
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
            Catch updateerror As System.Data.SqlClient.SqlException
                MsgBox(updateerror.Message)
                ' Leaving early skips the success message and the list refresh, so the form still
                ' shows the renter that could not be deleted.
                Exit Sub
            Finally
                cmd.Connection.Close()
            End Try

            'Show renter is deleted
            MsgBox(txtFname.Text & " " & txtLname.Text & " was deleted")

            'Refresh combo
            Refresh_Renters_List()
        End If
    End Sub

    ''' <summary>
    ''' Also raised when Refresh_Renters_List rebinds the combo, so after an add or delete the
    ''' details and grid follow the newly selected first row.
    ''' </summary>
    Private Sub cboRenter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRenter.SelectedIndexChanged
        Refresh_Renter_Info()
        Refresh_Certification()
    End Sub

    ''' <summary>
    ''' Enters edit mode; disabling btnEdit stops edit mode from being entered twice, and only
    ''' btnCancel_Click turns it back on, which btnUpdate_Click calls after a successful save.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        txtFname.ReadOnly = False
        txtLname.ReadOnly = False
        txtUTEID.ReadOnly = False
        txtEmail.ReadOnly = False
        txtPhone.ReadOnly = False
        txtGraduation.ReadOnly = False
        btnCancel.Visible = True
        btnUpdate.Visible = True
        btnEdit.Enabled = False
    End Sub

    ''' <summary>
    ''' Leaves edit mode and reloads the selected renter from the database, which throws away any
    ''' edits that were not saved.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtFname.ReadOnly = True
        txtLname.ReadOnly = True
        txtUTEID.ReadOnly = True
        txtEmail.ReadOnly = True
        txtPhone.ReadOnly = True
        txtGraduation.ReadOnly = True
        btnCancel.Visible = False
        btnUpdate.Visible = False
        btnEdit.Enabled = True
        'Display normal info
        Refresh_Renter_Info()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim cmd As System.Data.SqlClient.SqlCommand

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        Dim strRenter As String = 0
        ' The renter id is kept as text here; the procedure parameter receives it as a string.
        strRenter = CInt(cboRenter.SelectedValue)

        Dim strFname As String = txtFname.Text
        Dim strLname As String = txtLname.Text
        Dim strUTEID As String = txtUTEID.Text
        Dim strPhone As String
        strPhone = txtPhone.Text
        Dim strEmail As String
        strEmail = txtEmail.Text
        Dim strGradDate As String
        strGradDate = txtGraduation.Text
        ' A blank date is saved as no date; other text must read as a date.
        If strGradDate <> "" And Not IsDate(strGradDate) Then
            MsgBox("Please enter a valid graduation date.")
            Exit Sub
        End If

        ' call stored procedure to UPDATE renter
        cmd = New System.Data.SqlClient.SqlCommand _
            ("edit_renter", cnn)
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@RenterId", strRenter))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@FirstName", strFname))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@LastName", strLname))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@UTEID", strUTEID))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@PhoneNumber", strPhone))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@email", strEmail))
        ' A blank box becomes DBNull.Value so the procedure receives SQL NULL; CDate cannot fail
        ' on this branch because the IsDate check above has already rejected unreadable text.
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@GraduationDate", If(strGradDate = "", DBNull.Value, CDate(strGradDate))))

        Try
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            MsgBox(strFname & " " & strLname & " was updated.")
        Catch updateerror As System.Data.SqlClient.SqlException
            MsgBox(updateerror.Message)
            ' On failure edit mode stays on with the typed values still in the boxes, so the user
            ' can correct them and press Update again.
            Exit Sub
        Finally
            cmd.Connection.Close()
        End Try

        'UPDATE the page to see changes
        btnCancel_Click(sender, e)
        Refresh_Renter_Info()

    End Sub

    ''' <summary>
    ''' Shows the add-renter panel; btnAddNew stays disabled until btnCancel2_Click runs, either
    ''' directly or after a successful add.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        lblEmail2.Visible = True
        lblFname2.Visible = True
        lblGraduation2.Visible = True
        lblPhone2.Visible = True
        lblUTEID2.Visible = True
        lblLname2.Visible = True
        txtEmail2.Visible = True
        txtFname2.Visible = True
        txtGraduation2.Visible = True
        txtLname2.Visible = True
        txtPhone2.Visible = True
        txtUTEID2.Visible = True
        btnAdd.Visible = True
        btnCancel2.Visible = True
        btnAddNew.Enabled = False
    End Sub

    Private Sub btnCancel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel2.Click
        lblEmail2.Visible = False
        lblFname2.Visible = False
        lblGraduation2.Visible = False
        lblPhone2.Visible = False
        lblUTEID2.Visible = False
        lblLname2.Visible = False
        txtEmail2.Visible = False
        txtFname2.Visible = False
        txtGraduation2.Visible = False
        txtLname2.Visible = False
        txtPhone2.Visible = False
        txtUTEID2.Visible = False
        btnAdd.Visible = False
        btnCancel2.Visible = False
        btnAddNew.Enabled = True
        'clear the textboxes
        txtEmail2.Text = ""
        txtFname2.Text = ""
        txtGraduation2.Text = ""
        txtLname2.Text = ""
        txtPhone2.Text = ""
        txtUTEID2.Text = ""
    End Sub

    ''' <summary>
    ''' Sends the second set of text boxes to the add_renter procedure; unlike btnUpdate_Click it
    ''' takes no RenterID, and the values are passed as typed apart from the graduation date.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' this is shitty - it just adds but doesn't check to see if it's already in the database or if fields have an incorrect format etc...
        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim dtGrad As DateTime

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        Dim strFname As String = txtFname2.Text
        Dim strLname As String = txtLname2.Text
        Dim strUTEID As String = txtUTEID2.Text
        Dim strPhone As String
        strPhone = txtPhone2.Text
        Dim strEmail As String
        strEmail = txtEmail2.Text

        ' test for valid date format
        If IsDate(txtGraduation2.Text) Then
            dtGrad = CDate(txtGraduation2.Text)
        Else
            ' Text that IsDate rejects, including an empty box, is not refused: it is replaced by
            ' today's date, so a blank graduation date is saved as the current day rather than as
            ' NULL.
            dtGrad = Now.Date
        End If

        ' call stored procedure to add renter
        cmd = New System.Data.SqlClient.SqlCommand _
            ("add_renter", cnn)
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@FirstName", strFname))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@LastName", strLname))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@UTEID", strUTEID))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@PhoneNumber", strPhone))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@email", strEmail))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@GraduationDate", dtGrad))

        Try
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            MsgBox(strFname & " " & strLname & " was updated.")
        Catch updateerror As System.Data.SqlClient.SqlException
            MsgBox(updateerror.Message)
            ' On failure the add panel stays open with the entered values, and the renter list is
            ' not reloaded.
            Exit Sub
        Finally
            cmd.Connection.Close()
        End Try

        'UPDATE the page to see changes
        btnCancel2_Click(sender, e)
        ' Rebinding the combo makes the new renter appear, and the selection moves to the first
        ' row in first-name order, not necessarily to the renter just added.
        Refresh_Renters_List()

    End Sub

    ''' <summary>
    ''' Shows the add-certification panel; cboLevel already holds the types loaded by Refresh_Levels
    ''' when the form opened.
    ''' </summary>
    Private Sub btnAddNewCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNewCert.Click
        lblCert.Visible = True
        lblCertDate.Visible = True
        cboLevel.Visible = True
        txtCertDate.Visible = True
        btnAddCert.Visible = True
        btnCancel3.Visible = True
        btnAddNewCert.Enabled = False
    End Sub

    ''' <summary>
    ''' Hides the panel and clears the date box; the chosen type in cboLevel is kept for the next
    ''' time the panel opens.
    ''' </summary>
    Private Sub btnCancel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel3.Click
        lblCert.Visible = False
        lblCertDate.Visible = False
        cboLevel.Visible = False
        txtCertDate.Visible = False
        btnAddCert.Visible = False
        btnCancel3.Visible = False
        btnAddNewCert.Enabled = True
        'clear the textboxes
        txtCertDate.Text = ""
    End Sub

    ''' <summary>
    ''' Adds a certification of the type chosen in cboLevel to the renter chosen in cboRenter, with
    ''' a required issue date.
    ''' </summary>
    Private Sub btnAddCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCert.Click

        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim dtIssued As Date

        cnn = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        ' set parameters
        Dim strRenter As Integer = cboRenter.SelectedValue
        ' SelectedValue is converted to Integer implicitly, so these hold the RenterID and
        ' CertificationID bound by the two refresh methods, or 0 when nothing is selected.
        Dim strCert As Integer = cboLevel.SelectedValue
        ' test for valid date format
        If IsDate(txtCertDate.Text) Then
            dtIssued = CDate(txtCertDate.Text)
        Else
            MsgBox("Please enter a valid Certification Date")
            ' The rejected text is cleared so that the user types the date again, and no database
            ' call is made.
            txtCertDate.Text = ""
            Exit Sub
        End If

        ' call stored procedure to add certification
        cmd = New System.Data.SqlClient.SqlCommand _
            ("Add_Renter_Certification2", cnn)
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.Add( _
     New System.Data.SqlClient.SqlParameter("@RenterID", strRenter))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@CertificationID", strCert))
        cmd.Parameters.Add( _
            New System.Data.SqlClient.SqlParameter("@DateIssued", dtIssued))

        Try
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            MsgBox("Certification added.")
        Catch updateerror As System.Data.SqlClient.SqlException
            MsgBox(updateerror.Message)
            ' On failure the panel stays open with the chosen type and date, and the grid is not
            ' reloaded.
            Exit Sub
        Finally
            cmd.Connection.Close()
        End Try

        'UPDATE the page to see changes
        btnCancel3_Click(sender, e)
        ' The grid reloads for the renter still selected in cboRenter.
        Refresh_Certification()

    End Sub
End Class
