Imports System.Data.SqlClient
Public Class Renters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One RenterInfo is created with this form and reused on every click; ShowDialog keeps this
    ''' form blocked until it closes.
    ''' </summary>
    Public frmRenterInfo As New RenterInfo
    Private Sub Renters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'connecting to database
        Dim Conn As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
        'Creating dataset
        Dim ds As New DataSet()
        'creating command
        Dim sel As SqlCommand = New SqlCommand("select * from View_all_renters order by firstname", Conn)
        sel.CommandType = CommandType.Text
        'opening database connection
        sel.Connection.Open()
        'binding data to data grid
        Dim da As SqlDataAdapter = New SqlDataAdapter(sel)
        Try
            ' The table name "Renters" given to Fill must match the Tables lookup on the next
            ' line.
            da.Fill(ds, "Renters")
            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            ds.Tables("Renters").DefaultView.AllowNew = False
            dgRenters.DataSource = ds.Tables("Renters").DefaultView
        Catch exc As SqlException
            MsgBox(exc.Message)
        End Try
        'closing connection
        sel.Connection.Close()

    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        frmRenterInfo.ShowDialog()
    End Sub

End Class
