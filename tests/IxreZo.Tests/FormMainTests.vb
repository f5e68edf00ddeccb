''' <summary>
''' Checks that the main window, shown with the connection closed, lists the database's loggers in
''' its grid, with names in the first column and serial numbers in the second; Open_Fresh then
''' reopens the database.
''' </summary>
Public Class FormMainTests

    <Fact>
    Public Sub Main_form_lists_the_data_loggers_of_the_database()
        Open_Fresh()
        Add_Logger("Cold room", "SN-1")
        Add_Logger("Lab", "SN-2")
        dbSQLCEWRAPPER.Close()

        Using form As New Form_Main
            form.Show()
            Dim names = form.Grid_DataLoggers.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString).ToList
            Assert.Equal({"Cold room", "Lab"}, names)
            Assert.Equal("SN-2", form.Grid_DataLoggers.Rows(1).Cells(1).Value)
            form.Close()
        End Using
        Open_Fresh()
    End Sub
End Class
