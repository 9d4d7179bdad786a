''' <summary>
''' Both tests first delete their own earlier rows and then add rows with a marker: a "List " name
''' prefix or the last name Lister. They then filter the grid down to those rows, so other data in
''' dbgrp1 cannot change the order being checked, and they finish by clicking View.
''' </summary>
Public Class ListTests
    <Fact>
    Public Sub EquipmentListShowsItemsByTypeThenNameAndOpensTheInfoScreen()
        Db.Run("delete from equipment where equipmentname like 'List %'")
        AddEquipment("List Tripod", "Video")
        AddEquipment("List Mic", "Audio")
        AddEquipment("List Amp", "Audio")
        Dim screen As New ValriRa.Equipment
        screen.Show()

        Dim names As List(Of String) = Column(screen.dgEquipment, "EquipmentName").Where(Function(n) n.StartsWith("List ")).ToList()
        ' Amp and Mic are Audio and Tripod is Video, so sorting by type and then by name gives
        ' Amp, Mic, Tripod.
        Assert.Equal({"List Amp", "List Mic", "List Tripod"}, names)
        Assert.Equal({"Equipment Information"}, Answering(Sub() screen.btnView.PerformClick()))
        screen.Close()
    End Sub

    <Fact>
    Public Sub RentersListShowsRentersByFirstNameAndOpensRenterInfo()
        Db.Run("delete from renter where lastname = 'Lister'")
        AddRenter("Zoe", "Lister")
        AddRenter("Adam", "Lister")
        AddRenter("Mia", "Lister")
        Dim screen As New ValriRa.Renters
        screen.Show()

        Dim view As DataView = CType(screen.dgRenters.DataSource, DataView)
        Dim names As List(Of String) = view.Cast(Of DataRowView)().Where(Function(r) CStr(r("LastName")) = "Lister").Select(Function(r) CStr(r("FirstName"))).ToList()
        Assert.Equal({"Adam", "Mia", "Zoe"}, names)
        Assert.Equal({"Renter Information"}, Answering(Sub() screen.btnView.PerformClick()))
        screen.Close()
    End Sub
End Class
