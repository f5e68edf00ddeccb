Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' The main window: opens the database, lists the stored data loggers and starts each job.
''' </summary>
Public Class Form_Main

    Private Sub Form_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The database file IxreZo.sdf is looked for beside the program's assembly, and it is
        ' opened before Show_DataLoggers because that reads through the same wrapper.
        dbSQLCEWRAPPER.Open("Data Source=" & Path.Combine(Path.GetDirectoryName(GetType(Form_Main).Assembly.Location), "IxreZo.sdf"))
        Show_DataLoggers()
    End Sub

    Private Sub Form_Main_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the wrapper's connection opened when the form loaded.
        dbSQLCEWRAPPER.Close()
    End Sub

    Private Sub Show_DataLoggers()
        Dim cmd As New SqlCeCommand
        Dim reader As SqlCeDataReader
        Dim connection As String = ""

        ' Clearing first lets this run again after a dialog without duplicating rows.
        Grid_DataLoggers.Rows.Clear()
        ' COALESCE turns NULL columns into an empty string or 0, so the typed getters below never
        ' meet a null value; rows come sorted by Name.
        cmd.CommandText = "SELECT COALESCE(Name, ''), COALESCE(UnitSN, ''), COALESCE(AppFV, ''), COALESCE(ConnectionMethod, 0), COALESCE(ConnectionInfo, '') FROM DataLoggerInfo ORDER BY Name ASC"
        reader = dbSQLCEWRAPPER.SqlCeDataReader(cmd)
        While reader.Read
            ' connection is declared once outside the loop, so each row shows whatever it holds
            ' after this call.
            Make_Connection_Parameters_string(connection, reader.GetSqlByte(3).Value, reader.GetSqlString(4).ToString)
            Grid_DataLoggers.Rows.Add(reader.GetSqlString(0).ToString, reader.GetSqlString(1).ToString, reader.GetSqlString(2).ToString, connection)
        End While
        reader.Close() : reader.Dispose()
    End Sub

    ''' <summary>
    ''' One handler serves three menu items; sender picks the settings action, and New is the
    ''' fallback.
    ''' </summary>
    Private Sub Menu_Configuration_Click(sender As Object, e As EventArgs) Handles Menu_New_Configuration.Click, Menu_Read_Configuration.Click, Menu_Load_Configuration.Click
        Using form As New Form_Settings
            If sender Is Menu_Read_Configuration Then
                form.Frm_Settings_Configuration_Action = Form_Settings.SysConfiguration_Read_From_DL
            ElseIf sender Is Menu_Load_Configuration Then
                form.Frm_Settings_Configuration_Action = Form_Settings.SysConfiguration_Load_From_File
            Else
                form.Frm_Settings_Configuration_Action = Form_Settings.SysConfiguration_Create_New
            End If
            form.ShowDialog()
        End Using
        ' Reloads the list after the dialog so it shows the table as it now stands.
        Show_DataLoggers()
    End Sub

    Private Sub Menu_Records_List_Click(sender As Object, e As EventArgs) Handles Menu_Records_List.Click
        Using form As New Form_List
            form.ShowDialog()
        End Using
    End Sub

    Private Sub Menu_Graph_Click(sender As Object, e As EventArgs) Handles Menu_Graph.Click
        Using form As New Form_Graph
            form.ShowDialog()
        End Using
    End Sub

    Private Sub Menu_Print_List_Click(sender As Object, e As EventArgs) Handles Menu_Print_List.Click
        Using form As New Form_Print_Lists
            ' The print form gets the grid itself, and its title joins the window caption and the
            ' menu text.
            form.DataGrid_to_use = Grid_DataLoggers
            form.RichTextBox_Title.Text = Text & " - " & Menu_Data_Logger.Text
            form.ShowDialog()
        End Using
    End Sub

    Private Sub Menu_Firmware_Update_Click(sender As Object, e As EventArgs) Handles Menu_Firmware_Update.Click
        Using dialog As New OpenFileDialog
            ' Nothing happens unless a file was chosen with OK.
            If dialog.ShowDialog() = DialogResult.OK Then
                ' The default form instance is given the firmware action and file name before it
                ' is shown, then closed once the dialog returns.
                Form_Update_System_Configuration.Frm_Updatesysconfig_Action = Frm_Updatesysconfig_firmware
                Form_Update_System_Configuration.Frm_Updatesysconfig_firmware_filename = dialog.FileName
                Form_Update_System_Configuration.ShowDialog()
                Form_Update_System_Configuration.Close()
            End If
        End Using
    End Sub
End Class
