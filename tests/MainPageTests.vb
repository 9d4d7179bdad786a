Public Class MainPageTests
    <Fact>
    Public Sub MainPageShowsItsFiveEntriesAndFileExitEndsIt()
        Dim main As New ValriRa.Form1
        main.Show()
        Assert.Equal("ValriRa Main Page", main.Label1.Text)
        Assert.Equal({"Equipment", "Renters", "Checkout Schedule", "Checkout", "Check In"},
                     {main.lblEquipment.Text, main.lblRenters.Text, main.lblCheckout.Text, main.lblCheckout2.Text, main.Label2.Text})

        main.MenuItem2.PerformClick()

        Assert.True(main.IsDisposed)
    End Sub
End Class
