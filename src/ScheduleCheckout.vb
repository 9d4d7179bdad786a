Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Data.OleDb

''' <summary>
''' Form for scheduling a rental: pick a renter, enter checkout and check-in dates and a show, then
''' save the rental and show its number in the hidden txtRentalID.
''' </summary>
Public Class ScheduleCheckout

    Private Sub ScheduleCheckout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Refresh_Renters_List()
    End Sub
    '<summary>
    'Populates combobox with all renters
    '</summary>
    Private Sub Refresh_Renters_List()
        Dim conString As String = ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString
        Dim myConnection As New SqlConnection(conString)
        Dim myDataSet As New DataSet
        Dim comm As New SqlCommand("select FirstName + ' ' + LastName as [Name], RenterID from View_all_renter_info order by firstname", myConnection)
        Dim reader As SqlDataReader
        comm.CommandType = CommandType.Text

        comm.Connection.Open()


        Dim dtr As New SqlDataAdapter(comm)
        Try
            dtr.Fill(myDataSet, "Renters")
            ' DisplayMember and ValueMember are set before DataSource, so SelectedValue gives the
            ' RenterID column.
            cboRenter.DisplayMember = "Name"
            cboRenter.ValueMember = "RenterID"
            cboRenter.DataSource = myDataSet.Tables("Renters").DefaultView
        Catch ex As SqlException
        End Try

        ' Fill leaves an already opened connection open, so it is closed here.
        comm.Connection.Close()

        
    End Sub

    ''' <summary>
    ''' Handles btnView. Both dates are checked before any database work, so a bad date exits with
    ''' nothing saved.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim conString As String = ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString
        Dim myConnection As New SqlConnection(conString)
        Dim myDataSet As New DataSet
        Dim renterID As Integer
        Dim show As String
        Dim checkOut, checkIn As DateTime
        Dim comm As SqlCommand

        Dim reader As SqlDataReader
        ' With no renter selected, SelectedValue is Nothing and CInt gives 0.
        renterID = CInt(cboRenter.SelectedValue)
        show = txtShow.Text

        If IsDate(txtCheckOut.Text) Then
            checkOut = CDate(txtCheckOut.Text)
        Else
            MsgBox("Please enter a valid check out date.")
            Exit Sub
        End If

        If IsDate(txtCheckIn.Text) Then
            checkIn = CDate(txtCheckIn.Text)
        Else
            MsgBox("Please enter a valid check in date.")
            Exit Sub
        End If

        comm = New SqlCommand("Schedule_Rental2", myConnection)
        comm.CommandType = CommandType.StoredProcedure
        comm.Parameters.Add(New SqlParameter("@RenterID", renterID))
        comm.Parameters.Add(New SqlParameter("@RequestDate_TimeOut", checkOut))
        comm.Parameters.Add(New SqlParameter("@RequestDate_TimeIn", checkIn))
        comm.Parameters.Add(New SqlParameter("@show", show))

        comm.Connection.Open()

        comm.ExecuteNonQuery()

        comm.Connection.Close()

        ' Reached only when ExecuteNonQuery did not throw.
        Get_Rental_ID()

    End Sub

    Private Sub Get_Rental_ID()
        Dim conString As String = ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString
        Dim myConnection As New SqlConnection(conString)
        Dim myDataSet As New DataSet
        Dim comm As SqlCommand
        Dim indatareader As SqlDataReader
        Dim renterID As Integer
        Dim checkOut As Date

        renterID = CInt(cboRenter.SelectedValue)
        ' Called only after btnNext_Click has checked this text with IsDate.
        checkOut = CDate(txtCheckOut.Text)

        comm = New SqlCommand("Schedule_Rental2", myConnection)
        comm.CommandType = CommandType.StoredProcedure
        comm.Parameters.Add(New SqlParameter("@RenterID", renterID))
        comm.Parameters.Add(New SqlParameter("@RequestDate_TimeOut", checkOut))
        comm.Connection.Open()

        indatareader = comm.ExecuteReader

        ' Only the first row is read; with no row, txtRentalID keeps its old text.
        If indatareader.Read Then
            Me.txtRentalID.Text = indatareader.Item("RentalID")
        End If

        comm.Connection.Close()

    End Sub


End Class
