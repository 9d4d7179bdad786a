' A Windows form that books a rental for a renter and then attaches equipment to it, all through
' SQL Server. On load the renter combobox is filled. btnView_Click saves the rental with a stored
' procedure. Get_Rental_ID then finds the new rental's ID and puts it in txtRentalID, and
' Refresh_Available_Equipment uses that text to list equipment. btnAdd_Click reads the same
' txtRentalID, so a rental must be saved before equipment can be added. Each method reads
' connection string "dbgrp1" and opens and closes its own SqlConnection.
Imports System.Data
Imports System.Data.SqlClient

Public Class ScheduleCheckout

    ''' <summary>
    ''' Runs once when the form loads, so the renter list is ready before any button is used.
    ''' </summary>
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
        ' Each row shows the joined first and last name and carries the RenterID as its value,
        ' e.g. "Ann Lee" stored as 7.
        Dim comm As New SqlCommand("select FirstName + ' ' + LastName as [Name], RenterID from View_all_renter_info order by firstname", myConnection)
        comm.CommandType = CommandType.Text

        ' Because the connection is already open, Fill leaves it open, so the Close after the Try
        ' is what releases it.
        comm.Connection.Open()


        Dim dtr As New SqlDataAdapter(comm)
        Try
            dtr.Fill(myDataSet, "Renters")
            ' DisplayMember and ValueMember are set before DataSource, so the binding takes the
            ' Name and RenterID columns at once.
            cboRenter.DisplayMember = "Name"
            cboRenter.ValueMember = "RenterID"
            cboRenter.DataSource = myDataSet.Tables("Renters").DefaultView
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try

        comm.Connection.Close()

        
    End Sub

    ''' <summary>
    ''' Both dates are checked before any database work, so a bad date exits with nothing saved.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim conString As String = ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString
        Dim myConnection As New SqlConnection(conString)
        Dim renterID As Integer
        Dim show As String
        Dim checkOut, checkIn As DateTime
        Dim comm As SqlCommand

        ' SelectedValue holds the RenterID, because Refresh_Renters_List bound ValueMember to that
        ' column.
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

        ' The parameter names below must match those declared by the Schedule_Rental2 procedure.
        comm = New SqlCommand("Schedule_Rental2", myConnection)
        comm.CommandType = CommandType.StoredProcedure
        comm.Parameters.Add(New SqlParameter("@RenterID", renterID))
        comm.Parameters.Add(New SqlParameter("@RequestDate_TimeOut", checkOut))
        comm.Parameters.Add(New SqlParameter("@RequestDate_TimeIn", checkIn))
        comm.Parameters.Add(New SqlParameter("@show", show))

        ' Finally closes the connection even when the Catch exits early.
        Try
            comm.Connection.Open()

            comm.ExecuteNonQuery()
        Catch ex As SqlException
            MsgBox(ex.Message)
            Exit Sub
        Finally
            comm.Connection.Close()
        End Try

        ' Reached only when the rental was saved.
        Get_Rental_ID()
        Refresh_Available_Equipment()

    End Sub

    Private Sub Get_Rental_ID()
        Dim conString As String = ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString
        Dim myConnection As New SqlConnection(conString)
        Dim comm As SqlCommand
        Dim indatareader As SqlDataReader
        Dim renterID As Integer
        Dim checkOut As Date

        renterID = CInt(cboRenter.SelectedValue)
        ' Called only after btnView_Click has checked this text with IsDate.
        checkOut = CDate(txtCheckOut.Text)

        ' Newest first: if rentals 12 and 15 share this renter and check-out time, 15 comes back
        ' first.
        comm = New SqlCommand("select RentalID from Rental where RenterID = @RenterID and RequestDate_TimeOut = @RequestDate_TimeOut order by RentalID desc", myConnection)
        comm.CommandType = CommandType.Text
        comm.Parameters.Add(New SqlParameter("@RenterID", renterID))
        comm.Parameters.Add(New SqlParameter("@RequestDate_TimeOut", checkOut))
        comm.Connection.Open()

        Try
            indatareader = comm.ExecuteReader

            ' Only the first row, the newest rental, is read; with no row, txtRentalID keeps its old text.
            If indatareader.Read Then
                ' Item returns an Object, which Visual Basic converts to text for the TextBox.
                Me.txtRentalID.Text = indatareader.Item("RentalID")
            End If
        Finally
            comm.Connection.Close()
        End Try

    End Sub

    '<summary>
    'Populates cboEquipment with the equipment free over the dates of the rental in txtRentalID
    '</summary>
    Private Sub Refresh_Available_Equipment()
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim myDataSet As New DataSet
        Dim comm As New SqlCommand("View_Available_Equipment", myConnection)
        comm.CommandType = CommandType.StoredProcedure
        ' The ID comes from the text Get_Rental_ID wrote, so this list follows the rental last
        ' saved.
        comm.Parameters.Add(New SqlParameter("@RentalID", CInt(txtRentalID.Text)))

        comm.Connection.Open()

        ' Fill runs on the connection opened above and does not close it, so the Close after the
        ' Try is still needed.
        Dim dtr As New SqlDataAdapter(comm)
        Try
            dtr.Fill(myDataSet, "Equipment")
            cboEquipment.DisplayMember = "EquipmentName"
            cboEquipment.ValueMember = "EquipmentID"
            cboEquipment.DataSource = myDataSet.Tables("Equipment").DefaultView
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try

        comm.Connection.Close()
    End Sub

    ''' <summary>
    ''' Puts the equipment chosen in cboEquipment on the rental in txtRentalID, which btnView_Click
    ''' fills once the rental is saved.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        Dim comm As SqlCommand

        ' An empty txtRentalID means no rental has been saved yet; this check comes before CInt
        ' reads the text.
        If txtRentalID.Text = "" Then
            MsgBox("Please save the rental first.")
            Exit Sub
        End If

        ' No items means the procedure found no equipment free for this rental.
        If cboEquipment.Items.Count = 0 Then
            MsgBox("There is no equipment to add.")
            Exit Sub
        End If

        comm = New SqlCommand("Add_Rental_Equipment", myConnection)
        comm.CommandType = CommandType.StoredProcedure
        comm.Parameters.Add(New SqlParameter("@RentalID", CInt(txtRentalID.Text)))
        ' SelectedValue is the EquipmentID, because Refresh_Available_Equipment bound ValueMember
        ' to that column.
        comm.Parameters.Add(New SqlParameter("@EquipmentID", CInt(cboEquipment.SelectedValue)))

        Try
            comm.Connection.Open()

            comm.ExecuteNonQuery()
        Catch ex As SqlException
            MsgBox(ex.Message)
            Exit Sub
        Finally
            comm.Connection.Close()
        End Try

        ' cboEquipment.Text is the EquipmentName shown for the chosen item.
        MsgBox(cboEquipment.Text & " has been added to the rental.")
        ' The equipment list is loaded again from View_Available_Equipment after each add.
        Refresh_Available_Equipment()
    End Sub

End Class
