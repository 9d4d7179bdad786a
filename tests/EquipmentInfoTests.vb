''' <summary>
''' Drives the ValriRa.EquipmentInfo form through its view, add, edit and delete paths against the
''' dbgrp1 database. Each test seeds rows with Db's helpers, works the form by clicking its buttons,
''' and then checks both the form's controls and, where it matters, the tables themselves. OpenOn
''' shows a new form and picks an item by setting cboEquipment.SelectedValue to its name, so each
''' item name used here must be unique. The add test deletes every equipment row first, so a test
''' that runs after it finds only the rows it inserts itself.
''' </summary>
Public Class EquipmentInfoTests
    Private Function OpenOn(ByVal name As String) As ValriRa.EquipmentInfo
        Dim screen As New ValriRa.EquipmentInfo
        screen.Show()
        screen.cboEquipment.SelectedValue = name
        Return screen
    End Function

    <Fact>
    Public Sub ViewShowsTheItemWithItsProblemsAndCertifications()
        Dim id As Integer = AddEquipment("Info Camera", "Video")
        Db.Run("insert into equipment_problem (equipmentid, problem) values (@p0, 'Cracked lens')", id)
        ' This links the item to every certification of type 'Level 2', and the assertion below
        ' expects exactly one such row to come back.
        Db.Run("insert into equipment_certification (equipmentid, certificationid) select @p0, certificationid from certification where type = 'Level 2'", id)

        Dim screen As ValriRa.EquipmentInfo = OpenOn("Info Camera")

        Assert.Equal({CStr(id), "Info Camera", "Video", "Good"}, {screen.txtID.Text, screen.txtName.Text, screen.txtType.Text, screen.txtCondition.Text})
        ' The date box is compared as a Date, not as text, so its display format doesn't matter;
        ' AddEquipment always stores '2026-03-01'.
        Assert.Equal(New Date(2026, 3, 1), CDate(screen.txtDate.Text))
        Assert.Equal({"Cracked lens"}, Column(screen.dgProblems, "problem"))
        Assert.Equal({"Level 2"}, Column(screen.dgCertification, "type"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub AddPutsTheFirstItemOnAnEmptyListAndCancelClearsTheFields()
        ' With the table empty, Delete has nothing to act on, and the count at the end of the test
        ' must be exactly 1.
        Db.Run("delete from equipment")
        Dim screen As New ValriRa.EquipmentInfo
        screen.Show()
        Assert.Equal({"There is no equipment to delete."}, Answering(Sub() screen.btnDelete.PerformClick()))

        screen.btnAdd.PerformClick()
        screen.txtName2.Text = "First Projector"
        screen.txtType2.Text = "Video"
        screen.txtCondition2.Text = "New"
        screen.txtDate2.Text = "2026-04-02"
        Assert.Equal({"First Projector has been added."}, Answering(Sub() screen.btnAddNew.PerformClick()))

        Assert.Equal("First Projector", screen.cboEquipment.Text)
        Assert.Equal("New", screen.txtCondition.Text)
        Assert.False(screen.txtName2.Visible)
        Assert.True(screen.btnAdd.Enabled)

        screen.btnAdd.PerformClick()
        screen.txtName2.Text = "Undated Light"
        ' Only the name is filled in on this second add, so the date box is expected to be empty,
        ' and the form must refuse the add.
        Assert.Equal({"Please enter a valid date."}, Answering(Sub() screen.btnAddNew.PerformClick()))
        screen.txtName2.Text = "Never added"
        screen.btnCancel2.PerformClick()
        Assert.Equal("", screen.txtName2.Text)
        Assert.False(screen.btnAddNew.Visible)
        ' A count of 1 shows that neither the refused add nor the cancelled one wrote a row.
        Assert.Equal(1, CInt(Db.Run("select count(*) from equipment")))
        screen.Close()
    End Sub

    <Fact>
    Public Sub EditUpdatesTheItemAndCancelOrEditAgainDiscards()
        AddEquipment("Edit Mixer", "Audio")
        Dim screen As ValriRa.EquipmentInfo = OpenOn("Edit Mixer")

        screen.btnEdit.PerformClick()
        Assert.False(screen.txtCondition.ReadOnly)
        screen.txtCondition.Text = "Dented"
        screen.btnCancel.PerformClick()
        Assert.Equal("Good", screen.txtCondition.Text)
        Assert.True(screen.txtCondition.ReadOnly)

        screen.btnEdit.PerformClick()
        screen.txtCondition.Text = "Dented"
        ' Pressing Edit a second time while editing is expected to throw the typed change away,
        ' just as Cancel does.
        screen.btnEdit.PerformClick()
        Assert.Equal("Good", screen.txtCondition.Text)

        screen.btnEdit.PerformClick()
        screen.txtName.Text = "Edit Mixer Two"
        screen.txtCondition.Text = "Worn knobs"
        screen.txtType.Text = "Studio"
        Assert.Equal({"Edit Mixer Two has been updated."}, Answering(Sub() screen.btnUpdate.PerformClick()))
        screen.btnEdit.PerformClick()
        ' Clearing the selection first makes the next SelectedValue a real change, so the fields
        ' are reloaded for the renamed item.
        screen.cboEquipment.SelectedIndex = -1
        screen.cboEquipment.SelectedValue = "Edit Mixer Two"
        Assert.Equal({"Edit Mixer Two", "Worn knobs", "Studio"}, {screen.cboEquipment.Text, screen.txtCondition.Text, screen.txtType.Text})

        screen.btnEdit.PerformClick()
        screen.txtDate.Text = ""
        Assert.Equal({"Please enter a valid date."}, Answering(Sub() screen.btnUpdate.PerformClick()))
        screen.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheItemWithItsProblems()
        Dim id As Integer = AddEquipment("Delete Stand", "Lighting")
        Db.Run("insert into equipment_problem (equipmentid, problem) values (@p0, 'Bent leg')", id)
        Dim screen As ValriRa.EquipmentInfo = OpenOn("Delete Stand")

        Assert.Equal({"Delete Stand has been deleted."}, Answering(Sub() screen.btnDelete.PerformClick()))

        Assert.DoesNotContain("Delete Stand", Column(screen.cboEquipment, "EquipmentName"))
        ' The problem rows of the deleted item must be gone as well, not just the equipment row.
        Assert.Equal(0, CInt(Db.Run("select count(*) from equipment_problem where equipmentid = @p0", id)))
        screen.Close()
    End Sub
End Class
