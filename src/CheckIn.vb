' Lets staff check a rental back in. Loading the form fills the renter list from the "dbgrp1"
' database. Picking a renter loads that renter's rentals, and picking a rental loads its equipment
' into the grid. Check-in then sends the rental, the entered time, the staff ID and the notes to
' the "checkin" stored procedure. Each query opens and closes its own connection, so no connection
' is shared across methods.
Imports System.Data.SqlClient

Partial Public Class CheckIn
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub CheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filling the renter list is the first step in the chain. Binding a renter can change the
        ' selection, which loads that renter's rentals and then the equipment for the selected
        ' rental.
        Refresh_Renters_List()
    End Sub

    Private Sub Refresh_Renters_List()
        Dim cnPath As SqlConnection
        cnPath = New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim ds As New DataSet
        ' The name is built in SQL, so a renter with a NULL first or last name gets a NULL Name
        ' under SQL Server's default concatenation rules.
        Dim dc As New SqlCommand("select FirstName + ' ' + LastName as [Name], RenterID from View_all_renter_info order by firstname", cnPath)
        dc.CommandType = CommandType.Text
        dc.Connection.Open()
        Dim da As New SqlDataAdapter(dc)
        Try
            da.Fill(ds, "Renters")
            ' DisplayMember and ValueMember are set before DataSource so that when binding fires
            ' SelectedIndexChanged, SelectedValue already yields RenterID and not the row object.
            cboRenter.DisplayMember = "Name"
            cboRenter.ValueMember = "RenterID"
            cboRenter.DataSource = ds.Tables("Renters").DefaultView
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try
        dc.Connection.Close()
    End Sub

    Private Sub Get_Renter_History()
        Dim cnPath As SqlConnection
        cnPath = New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim ds As New DataSet
        ' This is the RenterID from the selected row, and it is passed as @RenterID to the stored
        ' procedure.
        Dim renter_id As Integer = CType(cboRenter.SelectedValue, Integer)
        Dim dc As New SqlCommand("Find_renters_invoice2", cnPath)
        dc.CommandType = CommandType.StoredProcedure
        ' The staff box and the equipment grid are cleared so nothing from the previous renter
        ' remains. The grid is filled again only when binding the rentals fires cboRental's
        ' handler.
        txtStaff.Text = ""
        dgEquipment.DataSource = Nothing
        dc.Parameters.Add(New SqlParameter("@RenterID", renter_id))
        dc.Connection.Open()
        Dim da As New SqlDataAdapter(dc)
        Try
            da.Fill(ds, "Rentals")
            cboRental.DisplayMember = "RequestDate_TimeOut"
            cboRental.ValueMember = "RentalID"
            cboRental.DataSource = ds.Tables("Rentals").DefaultView
        Catch ex As SqlException
            ' The previous renter's rentals must not stay on offer.
            cboRental.DataSource = Nothing
            MsgBox(ex.Message)
        End Try
        dc.Connection.Close()
    End Sub

    Private Sub cboRenter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRenter.SelectedIndexChanged
        Get_Renter_History()
    End Sub


    Private Sub cboRental_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRental.SelectedIndexChanged
        'get the equipment for this rental from view_checkout_equipment stored procedure
        Dim cnPath As SqlConnection
        cnPath = New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim ds As New DataSet
        ' SelectedValue is the RentalID because ValueMember was set before the rentals were bound.
        Dim rentalID As Integer = CType(cboRental.SelectedValue, Integer)
        Dim dc As New SqlCommand("view_checkout_equipment", cnPath)
        dc.CommandType = CommandType.StoredProcedure
        dc.Parameters.Add(New SqlParameter("@rentalID", rentalID))
        dc.Connection.Open()
        Dim da As New SqlDataAdapter(dc)
        Try
            da.Fill(ds, "Equipment")
            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            ds.Tables("Equipment").DefaultView.AllowNew = False
            dgEquipment.DataSource = ds.Tables("Equipment").DefaultView
        Catch ex As SqlException
            dgEquipment.DataSource = Nothing
            MsgBox(ex.Message)
        End Try
        dc.Connection.Close()
    End Sub

    Private Sub rdoYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoYes.CheckedChanged
        ' The check-in button is usable only while "Yes" is checked, and check-in always reports
        ' @all_returned as "yes".
        If rdoYes.Checked = True Then
            btnCheckIn.Enabled = True
        Else
            btnCheckIn.Enabled = False
        End If
    End Sub

    Private Sub rdoNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNo.CheckedChanged
        ' Both radio handlers apply the same rule based on rdoYes, so the button ends up correct
        ' whichever event fires last. For example, checking rdoNo clears rdoYes, which disables
        ' the button.
        If rdoYes.Checked = True Then
            btnCheckIn.Enabled = True
        Else
            btnCheckIn.Enabled = False
        End If
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        Dim cnPath As SqlConnection
        cnPath = New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim realTime As DateTime
        Dim dc As SqlCommand
        Dim rentalID, staffID As Integer
        Dim notes As String
        notes = txtDiscrep.Text
        'get real time 
        If Not IsDate(txtDateTime.Text) Then
            MsgBox("Please enter a valid date.")
            Return
        End If
        realTime = txtDateTime.Text
        'verify staff number:
        If Not Integer.TryParse(txtStaff.Text, staffID) Then
            MsgBox("Please enter a correct staff ID")
            Return
        End If
        If txtStaff.Text = "" Then
            MsgBox("Please enter a staff ID.")
            Return
        End If
        'get rentalID 
        If (cboRental.Items.Count > 0) Then
            rentalID = CType(cboRental.SelectedValue, Integer)
        Else
            MsgBox("There is no rental to check in.")
            Return
        End If
        'launch the checkin stored procedure
        dc = New SqlCommand("checkin", cnPath)
        dc.CommandType = CommandType.StoredProcedure
        dc.Parameters.Add(New SqlParameter("@rentalID", rentalID))
        dc.Parameters.Add(New SqlParameter("@Real_Checkint_DateTime", realTime))
        ' This value is fixed, because the button can only be clicked while "Yes" is selected.
        dc.Parameters.Add(New SqlParameter("@all_returned", "yes"))
        dc.Parameters.Add(New SqlParameter("@staff_checkinID", staffID))
        dc.Parameters.Add(New SqlParameter("@DiscrepancyNotes", notes))
        Try
            dc.Connection.Open()
            dc.ExecuteNonQuery()
        Catch ex As SqlException
            MsgBox(ex.Message)
            Return
        Finally
            dc.Connection.Close()
        End Try
        MsgBox("Check In Successful")

    End Sub
End Class
