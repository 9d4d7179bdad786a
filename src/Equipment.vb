Option Strict On
Option Explicit On 

Imports System.Data.SqlClient
Public Class Equipment
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created once with this form and reused on every button click, so the info window keeps its
    ''' state between openings.
    ''' </summary>
    Public frmInfo As New EquipmentInfo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs once when the form loads; the grid shows rows in the query's order, type first, then
    ''' equipment name.
    ''' </summary>
    Private Sub Equipment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setup Connection
        Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)

        ' Setup datset
        Dim ds As New DataSet

        ' Set up the command, it wont execute at this point
        Dim cmd As New SqlClient.SqlCommand("select * from View_equipment_name_type order by type, equipmentname", objConn)

        ' The command is a plain sql statement
        cmd.CommandType = Data.CommandType.Text

        ' We need to open the connection before we execute the query
        cmd.Connection.Open()

        ' Create a data adapter 
        Dim da As New SqlClient.SqlDataAdapter(cmd)

        ' Try the exectute the query
        Try ' to do the following statement
            ' Create datatable and tell the adapter to fill the data 
            da.Fill(ds, "Equipment")

            ' Mono's read-only DataGrid fails when it gets the focus on an empty list that allows new rows.
            ds.Tables("Equipment").DefaultView.AllowNew = False

            ' Set the datagrid to display the datasource.
            dgEquipment.DataSource = ds.Tables("Equipment").DefaultView
        Catch ex As SqlClient.SqlException
            MsgBox(ex.Message)
        End Try


        ' Close database after use
        cmd.Connection.Close()


    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' Modal: this window can't be used until the info window closes.
        frmInfo.ShowDialog()
    End Sub
End Class
