''' <summary>
''' Exercises the rental flow across screens: ScheduleCheckout saves a rental and adds equipment,
''' CheckOut and CheckIn stamp it, and EquipmentInfo shows the notes left at check in. Rows are
''' seeded straight into the database through Db.Run, and results are read back the same way or from
''' the screens' lists. Each click goes through Answering, so the tests compare the messages shown.
''' Which equipment a schedule offers depends on the dates of other rentals holding it and on
''' whether they were checked in.
''' </summary>
Public Class RentalTests
    ''' <summary>A rental of the renter over June 1-3, holding the item when one is given.</summary>
    Private Function AddRental(ByVal renterId As Integer, Optional ByVal equipmentId As Integer = 0) As Integer
        Db.Run("insert into rental (renterid, requestdate_timeout, requestdate_timein, show) values (@p0, '2026-06-01', '2026-06-03', 'Show')", renterId)
        ' The newest rental id of the renter is taken as the one just inserted, which holds only
        ' while no other rental for this renter is added between the two statements. An
        ' equipmentId of 0 links no item.
        Dim rentalId As Integer = CInt(Db.Run("select max(rentalid) from rental where renterid = @p0", renterId))
        If equipmentId <> 0 Then Db.Run("insert into rental_equipment (rentalid, equipmentid) values (@p0, @p1)", rentalId, equipmentId)
        Return rentalId
    End Function

    ''' <summary>
    ''' Opens a schedule screen filled with a renter, dates and a show name but not yet saved.
    ''' Callers click btnView to save the rental and to fill cboEquipment.
    ''' </summary>
    Private Function Schedule(ByVal renterId As Integer, ByVal checkOut As String, ByVal checkIn As String) As ValriRa.ScheduleCheckout
        Dim screen As New ValriRa.ScheduleCheckout
        screen.Show()
        screen.cboRenter.SelectedValue = renterId
        screen.txtCheckOut.Text = checkOut
        screen.txtCheckIn.Text = checkIn
        screen.txtShow.Text = "Spring Show"
        Return screen
    End Function

    <Fact>
    Public Sub ScheduleSavesTheRentalAndKeepsItsNumberButRefusesABadDate()
        Dim renterId As Integer = AddRenter("Sam", "Scheduler")
        Dim goneId As Integer = AddRenter("Gus", "Gone")
        Dim screen As ValriRa.ScheduleCheckout = Schedule(renterId, "2026-07-01", "soon")

        ' The check in text "soon" is not a date, so the screen only shows a message and writes no
        ' rental row.
        Assert.Equal({"Please enter a valid check in date."}, Answering(Sub() screen.btnView.PerformClick()))
        Assert.Equal(0, CInt(Db.Run("select count(*) from rental where renterid = @p0", renterId)))

        screen.txtCheckIn.Text = "2026-07-04"
        screen.cboRenter.SelectedValue = goneId
        ' Selecting a renter and then deleting its row makes the insert fail. The error reaches
        ' the user as one message naming the foreign key, and no rental number is filled in.
        Db.Run("delete from renter where renterid = @p0", goneId)
        Assert.Contains("foreign key", Assert.Single(Answering(Sub() screen.btnView.PerformClick())))
        Assert.Equal("", screen.txtRentalID.Text)

        screen.cboRenter.SelectedValue = renterId
        Assert.Empty(Answering(Sub() screen.btnView.PerformClick()))
        Assert.Equal(CStr(Db.Run("select rentalid from rental where renterid = @p0 and show = 'Spring Show'", renterId)), screen.txtRentalID.Text)
        ' Exactly one row shows that neither refused attempt left a rental behind.
        Assert.Equal(1, CInt(Db.Run("select count(*) from rental where renterid = @p0", renterId)))
        screen.Close()
    End Sub

    <Fact>
    Public Sub AddedEquipmentIsOnTheRentalAndNoLongerOfferedOverThoseDates()
        AddEquipment("Rent Spotlight", "Lighting")
        Dim renterId As Integer = AddRenter("Rita", "Renter")
        Dim screen As ValriRa.ScheduleCheckout = Schedule(renterId, "2026-08-01", "2026-08-05")
        screen.btnView.PerformClick()
        Assert.Contains("Rent Spotlight", Column(screen.cboEquipment, "EquipmentName"))

        screen.cboEquipment.Text = "Rent Spotlight"
        Assert.Equal({"Rent Spotlight has been added to the rental."}, Answering(Sub() screen.btnAdd.PerformClick()))
        ' Once added, the item drops out of this rental's own list.
        Assert.DoesNotContain("Rent Spotlight", Column(screen.cboEquipment, "EquipmentName"))

        ' August 4-9 overlaps the saved August 1-5 rental on the 4th and 5th, so the spotlight
        ' must not be offered to this second renter.
        Dim other As ValriRa.ScheduleCheckout = Schedule(AddRenter("Otto", "Overlap"), "2026-08-04", "2026-08-09")
        other.btnView.PerformClick()
        Assert.DoesNotContain("Rent Spotlight", Column(other.cboEquipment, "EquipmentName"))

        Dim checkout As New ValriRa.CheckOut
        checkout.Show()
        checkout.cboRenter.SelectedValue = renterId
        ' The CheckOut grid for the first renter lists the item that was added through the
        ' schedule screen.
        Assert.Equal({"Rent Spotlight"}, Column(checkout.dgEquipment, "EquipmentName"))
        For Each window As Form In {screen, other, checkout}
            window.Close()
        Next
    End Sub

    <Fact>
    Public Sub AddEquipmentBeforeTheRentalIsSavedAddsNothing()
        AddEquipment("Early Cable", "Audio")
        Dim screen As ValriRa.ScheduleCheckout = Schedule(AddRenter("Eli", "Early"), "2026-09-01", "2026-09-02")

        ' btnView was never clicked, so no rental exists, and the add is refused without linking
        ' the cable.
        Assert.Equal({"Please save the rental first."}, Answering(Sub() screen.btnAdd.PerformClick()))
        Assert.Equal(0, CInt(Db.Run("select count(*) from rental_equipment re join equipment e on e.equipmentid = re.equipmentid where e.equipmentname = 'Early Cable'")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub CheckoutRecordsTheCheckOut()
        Dim renterId As Integer = AddRenter("Carl", "Checkout")
        Dim rentalId As Integer = AddRental(renterId, AddEquipment("Out Speaker", "Audio"))
        Dim screen As New ValriRa.CheckOut
        screen.Show()
        screen.cboRenter.SelectedValue = renterId
        Assert.Equal({"Out Speaker"}, Column(screen.dgEquipment, "EquipmentName"))

        ' The text is parsed and stored: "2026-06-01 09:30:00" becomes the datetime checked below,
        ' "42" becomes the integer staff id, and rdoYes becomes the string "yes".
        screen.txtDateTime.Text = "2026-06-01 09:30:00"
        screen.txtStaff.Text = "42"
        screen.rdoYes.Checked = True
        Assert.Equal({"Checkout Successful"}, Answering(Sub() screen.btnCheckOut.PerformClick()))

        Assert.Equal(New Date(2026, 6, 1, 9, 30, 0), CDate(Db.Run("select real_checkout_datetime from rental where rentalid = @p0", rentalId)))
        Assert.Equal("yes", CStr(Db.Run("select all_checked_out from rental where rentalid = @p0", rentalId)))
        Assert.Equal(42, CInt(Db.Run("select staff_checkoutid from rental where rentalid = @p0", rentalId)))
        screen.Close()
    End Sub

    <Fact>
    Public Sub CheckoutRefusesABadDateABadStaffIdAndARenterWithoutRentals()
        Dim renterId As Integer = AddRenter("Bea", "Badinput")
        Dim rentalId As Integer = AddRental(renterId)
        Dim screen As New ValriRa.CheckOut
        screen.Show()
        screen.cboRenter.SelectedValue = renterId
        screen.rdoYes.Checked = True

        screen.txtDateTime.Text = "yesterday"
        screen.txtStaff.Text = "42"
        Assert.Equal({"Please enter a valid date."}, Answering(Sub() screen.btnCheckOut.PerformClick()))
        screen.txtDateTime.Text = "2026-06-01 09:30:00"
        screen.txtStaff.Text = "Bob"
        Assert.Equal({"Please enter a correct staff ID"}, Answering(Sub() screen.btnCheckOut.PerformClick()))
        ' Both refusals happen before anything is written, so the checkout time is still null.
        Assert.True(IsDBNull(Db.Run("select real_checkout_datetime from rental where rentalid = @p0", rentalId)))

        ' A renter with no rental gets its own message even when the date and staff values are
        ' valid.
        screen.cboRenter.SelectedValue = AddRenter("Nora", "Norentals")
        screen.txtStaff.Text = "42"
        Assert.Equal({"There is no rental to check out."}, Answering(Sub() screen.btnCheckOut.PerformClick()))
        screen.Close()
    End Sub

    <Fact>
    Public Sub CheckInRecordsTheReturnAndItsNotesAsProblemsOfTheItems()
        Dim renterId As Integer = AddRenter("Ivy", "Checkin")
        Dim rentalId As Integer = AddRental(renterId, AddEquipment("Return Case", "Storage"))
        Dim screen As New ValriRa.CheckIn
        screen.Show()
        screen.cboRenter.SelectedValue = renterId
        screen.txtDateTime.Text = "2026-06-03 17:00:00"
        screen.txtStaff.Text = "7"
        ' This note is recorded as a problem against the returned item, which EquipmentInfo then
        ' lists.
        screen.txtDiscrep.Text = "Broken latch"
        screen.rdoYes.Checked = True

        Assert.Equal({"Check In Successful"}, Answering(Sub() screen.btnCheckIn.PerformClick()))

        Assert.Equal(New Date(2026, 6, 3, 17, 0, 0), CDate(Db.Run("select real_checkin_datetime from rental where rentalid = @p0", rentalId)))
        Assert.Equal(7, CInt(Db.Run("select staff_checkinid from rental where rentalid = @p0", rentalId)))
        Dim info As New ValriRa.EquipmentInfo
        info.Show()
        info.cboEquipment.SelectedValue = "Return Case"
        Assert.Equal({"Broken latch"}, Column(info.dgProblems, "problem"))

        ' June 2-4 overlaps the checked-in June 1-3 rental, yet the case is offered again, so the
        ' check in has freed the item for those dates.
        Dim again As ValriRa.ScheduleCheckout = Schedule(renterId, "2026-06-02", "2026-06-04")
        again.btnView.PerformClick()
        Assert.Contains("Return Case", Column(again.cboEquipment, "EquipmentName"))
        For Each window As Form In {screen, info, again}
            window.Close()
        Next
    End Sub
End Class
