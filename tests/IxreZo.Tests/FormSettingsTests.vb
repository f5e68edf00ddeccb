''' <summary>
''' Drives the configuration window as the main window's New configuration opens it. Each modal
''' dialog is answered from a timer tick (Dialogs), which comes while the program waits in ShowDialog.
''' </summary>
Public Class FormSettingsTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    ''' <summary>Runs edit on a new configuration, saves it through the save dialog and returns the file's lines.</summary>
    Private Shared Function New_Configuration_Saved(edit As Action(Of Form_Settings)) As String()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".txt")
        Open_Fresh()
        dbSQLCEWRAPPER.Close()
        Using main As New Form_Main
            main.Show()
            On_Next_Dialog(Of Form_Settings)(
                Sub(form)
                    edit(form)
                    On_Next_File_Dialog(file)
                    form.Button_Config_savetofile.PerformClick()
                    form.Button5.PerformClick()
                End Sub)
            main.Menu_New_Configuration.PerformClick()
            main.Close()
        End Using
        Open_Fresh()
        Dim lines = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        Return lines
    End Function

    <Fact>
    Public Sub New_configuration_saves_a_channel_name_and_a_calibration_point_entered_in_the_form()
        Dim lines = New_Configuration_Saved(
            Sub(form)
                Assert.Equal("= 3072/3072", form.Label38.Text.Trim)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_AI
                form.CheckBox_AI_Enabled.Checked = True
                On_Next_Dialog(Of Form_Cal_Points)(
                    Sub(dialog)
                        dialog.TextBox_Sysval.Text = "10"
                        dialog.TextBox_Correctedval.Text = "10.5"
                        dialog.Button_Add_Calpoint.PerformClick()
                        dialog.Button4.PerformClick()
                    End Sub)
                form.Button1.PerformClick()
                Assert.EndsWith("1/3", form.Label_Cal_Points.Text)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Channels
                form.CheckBox_CH_Enabled.Checked = True
                form.TextBox_CH_Name.Text = "Freezer"
            End Sub)

        Assert.StartsWith("DESCRIPTION: ", lines(0))
        Assert.Contains("17,4,1,""1""", lines)
        Assert.Contains("48,4,1,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Freezer") & """", lines)
        Assert.Contains("6,2,0,1,""1""", lines)
        Assert.Contains("7,2,0,1,1,""" & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(10) & """", lines)
        Assert.Contains("8,2,0,1,1,""" & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(10.5) & """", lines)
    End Sub

    <Fact>
    Public Sub Alarm_recipients_chosen_in_their_dialog_and_pasted_reach_the_saved_lines()
        Dim lines = New_Configuration_Saved(
            Sub(form)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Alarming
                form.Alarm_Channels_Grid.CurrentCell = form.Alarm_Channels_Grid.Rows(2).Cells(0)
                On_Next_Dialog(Of Form_Remote_Alarming)(
                    Sub(dialog)
                        dialog.RA_Grid.Rows(1).Cells(2).Value = False
                        dialog.Button_OK.PerformClick()
                    End Sub)
                form.Button_alarm_channel_sms.PerformClick()
                form.Button_alarm_channel_copy.PerformClick()
                form.Alarm_Channels_Grid.CurrentCell = form.Alarm_Channels_Grid.Rows(4).Cells(0)
                form.Button_alarm_channel_paste.PerformClick()
            End Sub)

        Assert.Contains("56,6,2,2,3,""0""", lines)
        Assert.Contains("56,6,2,1,3,""1""", lines)
        Assert.Contains("56,6,2,2,4,""1""", lines)
        Assert.Contains("56,6,2,2,5,""0""", lines)
    End Sub

    <Fact>
    Public Sub Modbus_digital_error_state_is_saved_as_its_own_setting()
        Dim lines = New_Configuration_Saved(
            Sub(form)
                form.TabControl_SystemConfig.SelectedTab = form.TabPTabPage_Modbus_RI
                form.CheckBox_MODBUS_RI_Enabled.Checked = True
                form.ComboBox_MODBUS_RDI_Error_State.SelectedIndex = 0
            End Sub)

        Assert.Contains("105,12,""0""", lines)
        Assert.Contains("106,12,1,""0""", lines)
    End Sub

    <Fact>
    Public Sub Voice_message_takes_the_double_clicked_sample_and_nothing_without_a_selection()
        Open_Fresh()
        Dim double_click = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using form As New frm_voice_description With {.Voice_Message_Type = 0, .Voice_Message_Language = 1, .Voice_Message_Setting_String = "5"}
            form.Show()
            form.Grid_usersamples.ClearSelection()
            double_click.Invoke(form.Grid_usersamples, {EventArgs.Empty})
            Assert.Equal("5", form.Voice_Message_Setting_String)
            form.Grid_usersamples.Rows(11).Selected = True
            double_click.Invoke(form.Grid_usersamples, {EventArgs.Empty})
            Assert.Equal("5,c12", form.Voice_Message_Setting_String)
            form.Close()
        End Using
    End Sub
End Class
