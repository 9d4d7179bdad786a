''' <summary>
''' Checks the main window: its heading and five entry labels, that clicking the exit menu item
''' disposes the form, and that each entry label opens its own screen.
''' </summary>
Public Class MainPageTests
    <Fact>
    Public Sub MainPageShowsItsFiveEntriesAndFileExitEndsIt()
        Dim main As New ValriRa.Form1
        main.Show()
        Assert.Equal("ValriRa Main Page", main.Label1.Text)
        Assert.Equal({"Equipment", "Renters", "Checkout Schedule", "Checkout", "Check In"},
                     {main.lblEquipment.Text, main.lblRenters.Text, main.lblSchedule.Text, main.lblCheckout.Text, main.lblCheckIn.Text})

        main.mnuExit.PerformClick()

        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub EachEntryOpensItsScreen()
        Dim main As New ValriRa.Form1
        main.Show()
        Dim opened As New List(Of String)
        For Each entry As Label In {main.lblEquipment, main.lblRenters, main.lblSchedule, main.lblCheckout, main.lblCheckIn}
            ' Labels lack PerformClick, so ClickOn raises the click by reflection, and Answering
            ' records each new window's title and closes it.
            opened.AddRange(Answering(Sub() ClickOn(entry)))
        Next
        Assert.Equal({"Equipment", "Renters", "ScheduleCheckout", "CheckOut", "CheckIn"}, opened)
        main.Close()
    End Sub
End Class
