Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>Puts rows into dbgrp1 and reads them back, through the stand-in as the program does.</summary>
Friend Module Db
    ''' <summary>Runs the SQL with the values as @p0, @p1, ...; returns the first column of the first row.</summary>
    Function Run(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Using connection As New SqlConnection(ConfigurationManager.ConnectionStrings("dbgrp1").ConnectionString)
            Dim command As New SqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Adds an item and returns its EquipmentID.</summary>
    Function AddEquipment(ByVal name As String, ByVal type As String) As Integer
        Run("insert into equipment (equipmentname, type, condition, dateadded) values (@p0, @p1, 'Good', '2026-03-01')", name, type)
        Return CInt(Run("select max(equipmentid) from equipment where equipmentname = @p0", name))
    End Function

    ''' <summary>Adds a renter and returns the RenterID.</summary>
    Function AddRenter(ByVal firstName As String, ByVal lastName As String) As Integer
        Run("insert into renter (firstname, lastname, uteid) values (@p0, @p1, 'ut1')", firstName, lastName)
        Return CInt(Run("select max(renterid) from renter where firstname = @p0 and lastname = @p1", firstName, lastName))
    End Function

    ''' <summary>The values of one column of the rows that a grid or a list shows, in their order.</summary>
    Function Column(ByVal shown As Object, ByVal name As String) As List(Of String)
        Return CType(shown.DataSource, DataView).Cast(Of DataRowView)().Select(Function(row) CStr(row(name))).ToList()
    End Function
End Module
