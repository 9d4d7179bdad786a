''' <summary>
''' Exercises the renter screen: viewing a renter and its certifications, adding, editing,
''' cancelling, deleting, and adding a certification. Renters are seeded through AddRenter and
''' Db.Run, and then OpenOn selects one so the text boxes and the certification grid load. Each
''' action is clicked through Answering, and the tests check both the messages shown and the rows
''' left in the database.
''' </summary>
Public Class RenterInfoTests
    Private Function OpenOn(ByVal renterId As Integer) As ValriRa.RenterInfo
        Dim screen As New ValriRa.RenterInfo
        screen.Show()
        screen.cboRenter.SelectedValue = renterId
        Return screen
    End Function

    ''' <summary>
    ''' Links the renter to the certification whose type matches level. An insert from a select that
    ''' finds no matching type adds no row.
    ''' </summary>
    Private Function Certify(ByVal renterId As Integer, ByVal level As String) As Object
        Return Db.Run("insert into renter_certification (renterid, certificationid, dateissued) select @p0, certificationid, '2026-01-10' from certification where type = @p1", renterId, level)
    End Function

    <Fact>
    Public Sub ViewShowsTheRenterAndCertificationLevels()
        Dim id As Integer = AddRenter("Vera", "Viewer")
        Db.Run("update renter set phonenumber = '512-555-0101', email = 'vera@example.org', graduationdate = '2027-05-15' where renterid = @p0", id)
        Certify(id, "Level 3")

        Dim screen As ValriRa.RenterInfo = OpenOn(id)

        Assert.Equal({"Vera", "Viewer", "ut1", "512-555-0101", "vera@example.org"},
                     {screen.txtFname.Text, screen.txtLname.Text, screen.txtUTEID.Text, screen.txtPhone.Text, screen.txtEmail.Text})
        ' The value is compared as a date, so the test does not depend on how the screen formats
        ' it.
        Assert.Equal(New Date(2027, 5, 15), CDate(screen.txtGraduation.Text))
        Assert.Equal({"Level 3"}, Column(screen.dgCertification, "type"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub AddMakesANewRenterWithTodayForABlankGraduationDate()
        Dim screen As New ValriRa.RenterInfo
        screen.Show()

        ' btnAddNew reveals the second set of text boxes used for a new renter, and btnAdd saves
        ' them.
        screen.btnAddNew.PerformClick()
        screen.txtFname2.Text = "Newt"
        screen.txtLname2.Text = "Added"
        screen.txtUTEID2.Text = "na123"
        ' The add reports success with the same "was updated" wording as an edit.
        Assert.Equal({"Newt Added was updated."}, Answering(Sub() screen.btnAdd.PerformClick()))

        Assert.Contains("Newt Added", Column(screen.cboRenter, "Name"))
        Assert.False(screen.txtFname2.Visible)
        screen.cboRenter.SelectedValue = CInt(Db.Run("select max(renterid) from renter where lastname = 'Added'"))
        Assert.Equal("na123", screen.txtUTEID.Text)
        ' No graduation date was typed, so the new renter is stored with today's date.
        Assert.Equal(Date.Today, CDate(screen.txtGraduation.Text))

        screen.btnAddNew.PerformClick()
        ' A 51-character first name is refused. One message mentioning the length is shown, and
        ' the add fields stay visible.
        screen.txtFname2.Text = New String("N"c, 51)
        screen.txtLname2.Text = "Toolong"
        Dim shown As List(Of String) = Answering(Sub() screen.btnAdd.PerformClick())
        Assert.Contains("too long", Assert.Single(shown))
        Assert.True(screen.txtFname2.Visible)
        screen.Close()
    End Sub

    <Fact>
    Public Sub EditUpdatesTheRenterAndCancelDiscards()
        Dim id As Integer = AddRenter("Eddie", "Editor")
        Db.Run("update renter set phonenumber = '111', graduationdate = '2026-12-20' where renterid = @p0", id)
        Dim screen As ValriRa.RenterInfo = OpenOn(id)

        screen.btnEdit.PerformClick()
        Assert.False(screen.txtPhone.ReadOnly)
        screen.txtPhone.Text = "999"
        ' Cancel restores the stored phone and makes the fields read-only again, so nothing typed
        ' after Edit is kept.
        screen.btnCancel.PerformClick()
        Assert.Equal("111", screen.txtPhone.Text)
        Assert.True(screen.txtPhone.ReadOnly)

        screen.btnEdit.PerformClick()
        screen.txtPhone.Text = "222"
        screen.txtEmail.Text = "eddie@example.org"
        Assert.Equal({"Eddie Editor was updated."}, Answering(Sub() screen.btnUpdate.PerformClick()))

        ' After the update, the screen shows the saved values, and the database holds them too.
        Assert.Equal({"222", "eddie@example.org"}, {screen.txtPhone.Text, screen.txtEmail.Text})
        Assert.Equal("222", CStr(Db.Run("select phonenumber from renter where renterid = @p0", id)))
        screen.Close()
    End Sub

    <Fact>
    Public Sub UpdateKeepsABlankGraduationDateEmptyAndRefusesABadOne()
        Dim id As Integer = AddRenter("Gale", "Nodate")
        Dim screen As ValriRa.RenterInfo = OpenOn(id)
        Assert.Equal("", screen.txtGraduation.Text)

        screen.btnEdit.PerformClick()
        screen.txtPhone.Text = "333"
        ' Saving with the graduation box still blank succeeds and leaves the date empty rather
        ' than filling in today, unlike adding a renter.
        Assert.Equal({"Gale Nodate was updated."}, Answering(Sub() screen.btnUpdate.PerformClick()))
        Assert.Equal("333", CStr(Db.Run("select phonenumber from renter where renterid = @p0", id)))

        screen.btnEdit.PerformClick()
        screen.txtGraduation.Text = "next spring"
        Assert.Equal({"Please enter a valid graduation date."}, Answering(Sub() screen.btnUpdate.PerformClick()))
        ' The bad date is refused before any write, so the column is still null.
        Assert.True(IsDBNull(Db.Run("select graduationdate from renter where renterid = @p0", id)))
        screen.Close()
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesOnlyTheSelectedRenterWithCertificationsOnYes()
        ' Two renters share a name, so the checks below show that the delete acts on the selected
        ' id alone.
        Dim twin As Integer = AddRenter("Dora", "Deleted")
        Dim id As Integer = AddRenter("Dora", "Deleted")
        Certify(id, "Level 1")
        Dim screen As ValriRa.RenterInfo = OpenOn(id)

        ' Answering No to the confirmation keeps the renter in the list.
        Assert.Equal({"Are you sure you want to delete Dora Deleted?"}, Answering(Sub() screen.btnDelete.PerformClick(), DialogResult.No))
        Assert.Contains(CStr(id), Column(screen.cboRenter, "RenterID"))

        Assert.Equal({"Are you sure you want to delete Dora Deleted?", "Dora Deleted was deleted"},
                     Answering(Sub() screen.btnDelete.PerformClick(), DialogResult.Yes))
        Assert.DoesNotContain(CStr(id), Column(screen.cboRenter, "RenterID"))
        Assert.Contains(CStr(twin), Column(screen.cboRenter, "RenterID"))
        ' Deleting the renter also removed its certification row.
        Assert.Equal(0, CInt(Db.Run("select count(*) from renter_certification where renterid = @p0", id)))
        screen.Close()
    End Sub

    <Fact>
    Public Sub AddCertificationRefusesABadDateAndSavesAGoodOne()
        Dim id As Integer = AddRenter("Cert", "Seeker")
        Dim screen As ValriRa.RenterInfo = OpenOn(id)
        screen.btnAddNewCert.PerformClick()
        screen.cboLevel.Text = "Level 2"

        screen.txtCertDate.Text = "not a date"
        Assert.Equal({"Please enter a valid Certification Date"}, Answering(Sub() screen.btnAddCert.PerformClick()))
        Assert.Equal(0, CInt(Db.Run("select count(*) from renter_certification where renterid = @p0", id)))
        ' A refused certification date is cleared from the box, and nothing is saved.
        Assert.Equal("", screen.txtCertDate.Text)

        screen.txtCertDate.Text = "2026-05-01"
        Assert.Equal({"Certification added."}, Answering(Sub() screen.btnAddCert.PerformClick()))
        Assert.Equal({"Level 2"}, Column(screen.dgCertification, "type"))
        ' After a successful add, the save button is hidden again.
        Assert.False(screen.btnAddCert.Visible)
        screen.Close()
    End Sub
End Class
