' A Windows Form that records the checkout of a renter's rental. On load it fills the renter list.
' Choosing a renter loads that renter's rentals through a stored procedure, and choosing a rental
' loads its equipment into the grid. The check-out button checks the date, the staff ID and that a
' rental exists, then calls the checkout procedure. Each query builds its own connection from the
' "dbgrp1" connection string and closes it when done.
Imports System.Data.SqlClient

Public Class CheckOut

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub CheckOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'populate renters list
        Call Refresh_Renters_List()
    End Sub
    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource. Binding then selects the first
    ''' renter and fires cboRenter_SelectedIndexChanged, and at that point SelectedValue is already
    ''' a RenterID, not a whole row.
    ''' </summary>
    Private Sub Refresh_Renters_List()
        'Connect to DB
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim scom As New SqlCommand("select FirstName + ' ' + LastName as [Name], RenterID from View_all_renter_info order by firstname", con)
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        scom.CommandType = CommandType.Text
        scom.Connection.Open()
        da = New SqlDataAdapter(scom)
        Try
            ' On a SqlException the list keeps its previous contents and the error is shown.
            da.Fill(ds, "Renters")
            cboRenter.DisplayMember = "Name"
            cboRenter.ValueMember = "RenterID"
            cboRenter.DataSource = ds.Tables("Renters").DefaultView
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try
        scom.Connection.Close()
    End Sub
    Private Sub Get_Renter_History()
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim scom As SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        ' When the renter list is empty, SelectedValue is Nothing and CInt gives 0, so the
        ' procedure runs with RenterID 0.
        Dim RenterID As Integer = CInt(cboRenter.SelectedValue)

        scom = New SqlCommand("Find_renters_invoice2", con)
        scom.CommandType = CommandType.StoredProcedure

        ' Clearing the staff box and the equipment grid drops anything left from the previous
        ' renter. The grid is refilled only when a rental gets selected.
        txtStaff.Text = ""
        'clear out the datagrids
        dgEquipment.DataSource = Nothing

        scom.Parameters.Add(New SqlParameter("@RenterID", RenterID))

        scom.Connection.Open()
        da = New SqlDataAdapter(scom)
        Try
            da.Fill(ds, "Rentals")
            cboRental.DisplayMember = "RequestDate_TimeOut"
            cboRental.ValueMember = "RentalID"
            ' Binding here selects the first rental and triggers cboRental_SelectedIndexChanged,
            ' which loads that rental's equipment.
            cboRental.DataSource = ds.Tables("Rentals").DefaultView
        Catch ex As SqlException
            ' The previous renter's rentals must not stay on offer.
            cboRental.DataSource = Nothing
            MsgBox(ex.Message)
        End Try
        scom.Connection.Close()
    End Sub

    Private Sub cboRenter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRenter.SelectedIndexChanged
        Get_Renter_History()
    End Sub

    Private Sub cboRental_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRental.SelectedIndexChanged
        Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim scom As SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        ' With no rental listed, SelectedValue is Nothing, so RentalID becomes 0.
        Dim RentalID As Integer = CInt(cboRental.SelectedValue)


        scom = New SqlCommand("view_checkout_equipment", con)
        scom.CommandType = CommandType.StoredProcedure

        scom.Parameters.Add(New SqlParameter("@rentalID", RentalID))

        scom.Connection.Open()
        da = New SqlDataAdapter(scom)

        Try
            da.Fill(ds, "Equipment")
            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            ds.Tables("Equipment").DefaultView.AllowNew = False
            dgEquipment.DataSource = ds.Tables("Equipment").DefaultView
        Catch ex As SqlException
            dgEquipment.DataSource = Nothing
            MsgBox(ex.Message)
        End Try
        scom.Connection.Close()

    End Sub

    ''' <summary>
    ''' The checks run in order: date, then staff ID, then rental. Each failure shows a message and
    ''' leaves before any database call.
    ''' </summary>
    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
    Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
    Dim scom As SqlCommand
    Dim StaffID As Integer
    Dim datetime As Date
    Dim RentalID As Integer

    'Validates the form Inputs
    If Not IsDate(txtDateTime.Text) Then
        MsgBox("Please enter a valid date.")
        Exit Sub
    Else
        datetime = CDate(txtDateTime.Text)
    End If

    If Not Integer.TryParse(txtStaff.Text, StaffID) Then
        MsgBox("Please enter a correct staff ID")
        Exit Sub
    ElseIf txtStaff.Text = "" Then
        MsgBox("Please enter a staff ID.")
        Exit Sub
    End If

    ' A rental counts as present only if the list has items. RentalID is taken from the current
    ' selection.
    If cboRental.Items.Count > 0 Then
        RentalID = CInt(cboRental.SelectedValue)
    Else
        MsgBox("There is no rental to check out.")
        Exit Sub
    End If
    'End of validation


    scom = New SqlCommand("checkout", con)
    scom.CommandType = CommandType.StoredProcedure

    scom.Parameters.Add(New SqlParameter("@rentalID", RentalID))
    scom.Parameters.Add(New SqlParameter("@Real_Checkout_DateTime", datetime))
    ' Every checkout from this form marks the rental as fully checked out with the literal "yes".
    scom.Parameters.Add(New SqlParameter("@all_checked_out", "yes"))
    scom.Parameters.Add(New SqlParameter("@staff_checkoutID", StaffID))
    Try
        scom.Connection.Open()
        scom.ExecuteNonQuery()
    Catch ex As SqlException
        MsgBox(ex.Message)
        ' Leaving here skips the success message, but the Finally block still closes the
        ' connection.
        Exit Sub
    Finally
        scom.Connection.Close()
    End Try

    MsgBox("Checkout Successful")

    End Sub

    Private Sub rdoYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoYes.CheckedChanged
        If rdoYes.Checked Then
            btnCheckOut.Enabled = True
        Else
            btnCheckOut.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This repeats the rdoYes handler and reads rdoYes, not rdoNo. So whichever radio button
    ''' changes, the check-out button is enabled only while Yes is checked.
    ''' </summary>
    Private Sub rdoNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNo.CheckedChanged
        If rdoYes.Checked Then
            btnCheckOut.Enabled = True
        Else
            btnCheckOut.Enabled = False
        End If
    End Sub


End Class
