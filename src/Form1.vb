''' <summary>
''' Main menu that opens each child form modally when its label is clicked, reusing one instance of
''' each child form held in fields for the life of this form.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' These instances are created with the menu and reused on every click, so values left on a
    ''' child form can still be there on its next visit.
    ''' </summary>
    Public frmEquipment As New Equipment
    Public frmRenters As New Renters
    Public frmSchedule As New ScheduleCheckout
    Public frmCheckout As New CheckOut
    Public frmCheckin As New CheckIn

    Private Sub lblEquipment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEquipment.Click
        ' ShowDialog blocks until the child closes, so only one child form is open at a time.
        frmEquipment.ShowDialog()
    End Sub

    Private Sub lblRenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRenters.Click
        frmRenters.ShowDialog()
    End Sub

    Private Sub lblSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSchedule.Click
        frmSchedule.ShowDialog()
    End Sub

    Private Sub lblCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCheckout.Click
        frmCheckout.ShowDialog()
    End Sub

    Private Sub lblCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCheckIn.Click
        frmCheckin.ShowDialog()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
End Class
