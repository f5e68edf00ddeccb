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
        ' A unique temp file keeps repeated runs from reading each other's configuration; it is
        ' deleted once read.
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".txt")
        Open_Fresh()
        ' The main window is shown with the connection closed, as in the main window test, and
        ' Open_Fresh reopens it after the windows are gone.
        dbSQLCEWRAPPER.Close()
        Using main As New Form_Main
            main.Show()
            ' The answer is queued before the menu click because that click waits in ShowDialog
            ' until the settings window closes; the answer runs from a timer tick inside that
            ' wait.
            On_Next_Dialog(Of Form_Settings)(
                Sub(form)
                    edit(form)
                    ' The file dialog answer is queued inside the settings answer, just before
                    ' Save opens that dialog, since it only answers windows shown after the call.
                    On_Next_File_Dialog(file)
                    form.Button_Config_savetofile.PerformClick()
                    ' The menu click returns only once the settings window closes, so the answer
                    ' ends with Button5 after the file has been written.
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
                ' Button1 shows Form_Cal_Points modally, so its answer is queued first; the point
                ' is added before Button4 is clicked, so it is stored when control comes back to
                ' the settings form.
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

        ' The first saved line is a description header; the setting lines after it are matched
        ' whole.
        Assert.StartsWith("DESCRIPTION: ", lines(0))
        Assert.Contains("17,4,1,""1""", lines)
        Assert.Contains("48,4,1,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Freezer") & """", lines)
        Assert.Contains("6,2,0,1,""1""", lines)
        ' Calibration values are written in the settings real format, so the expected text is
        ' built with the same converter instead of spelling out the encoded value.
        Assert.Contains("7,2,0,1,1,""" & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(10) & """", lines)
        Assert.Contains("8,2,0,1,1,""" & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(10.5) & """", lines)
    End Sub

    <Fact>
    Public Sub Alarm_recipients_chosen_in_their_dialog_and_pasted_reach_the_saved_lines()
        Dim lines = New_Configuration_Saved(
            Sub(form)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Alarming
                ' The current row chooses which alarm row the recipient dialog edits and which row
                ' is copied.
                form.Alarm_Channels_Grid.CurrentCell = form.Alarm_Channels_Grid.Rows(2).Cells(0)
                On_Next_Dialog(Of Form_Remote_Alarming)(
                    Sub(dialog)
                        ' Unchecking one cell changes a single recipient choice before OK stores
                        ' the choices for the current row.
                        dialog.RA_Grid.Rows(1).Cells(2).Value = False
                        dialog.Button_OK.PerformClick()
                    End Sub)
                form.Button_alarm_channel_sms.PerformClick()
                form.Button_alarm_channel_copy.PerformClick()
                form.Alarm_Channels_Grid.CurrentCell = form.Alarm_Channels_Grid.Rows(4).Cells(0)
                ' Pasting onto row 4 copies the edited choices there, so the whole-line assertions
                ' cover both the source row and the pasted row.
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
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Modbus_RI
                form.CheckBox_MODBUS_RI_Enabled.Checked = True
                ' Only the enable box and the error state choice are touched, and each must appear
                ' as its own saved line.
                form.ComboBox_MODBUS_RDI_Error_State.SelectedIndex = 0
            End Sub)

        Assert.Contains("105,12,""0""", lines)
        Assert.Contains("106,12,1,""0""", lines)
    End Sub

    <Fact>
    Public Sub Radio_choices_made_without_the_mouse_are_saved_for_their_input_and_channel()
        Dim lines = New_Configuration_Saved(
            Sub(form)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_DI
                form.CheckBox_DI_Enabled.Checked = True
                ' Checked is set directly instead of clicking, the way a keyboard choice reaches
                ' the form, and the saved lines must still record it.
                form.GroupBox17.Controls.OfType(Of RadioButton).ElementAt(2).Checked = True
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Channels
                form.CheckBox_CH_Enabled.Checked = True
                form.GroupBox30.Controls.OfType(Of RadioButton).ElementAt(1).Checked = True
                form.GroupBox51.Controls.OfType(Of RadioButton).ElementAt(1).Checked = True
                form.GroupBox49.Controls.OfType(Of RadioButton).ElementAt(0).Checked = True
                ' Switching to the second channel must keep the first channel's choices and start
                ' its own, so lines for both channel 1 and channel 2 are expected.
                form.ComboBox_Channel_Number.SelectedIndex = 1
                form.CheckBox_CH_Enabled.Checked = True
                form.GroupBox30.Controls.OfType(Of RadioButton).ElementAt(2).Checked = True
                ' GroupBox32 must become enabled from the directly set choice, as it would from a
                ' click.
                Assert.True(form.GroupBox32.Enabled)
            End Sub)

        Assert.Contains("11,3,0,1,""3""", lines)
        Assert.Contains("29,4,1,""1""", lines)
        Assert.Contains("21,4,1,""1""", lines)
        Assert.Contains("22,4,1,""1""", lines)
        Assert.Contains("29,4,2,""2""", lines)
        Assert.Contains("21,4,2,""0""", lines)
    End Sub

    <Fact>
    Public Sub Negative_and_fractional_numbers_typed_in_number_boxes_keep_a_valid_setting()
        Dim lines = New_Configuration_Saved(
            Sub(form)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Channels
                form.CheckBox_CH_Enabled.Checked = True
                form.GroupBox30.Controls.OfType(Of RadioButton).ElementAt(1).Checked = True
                ' Negative text in the number boxes must not reach the file; the expected lines
                ' hold the values the form keeps instead.
                form.TextBox_CH_analogmode_recording_interval.Text = "-5"
                form.RadioButton_CH_analogmode_recording_interval_minutes.PerformClick()
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_RB
                form.TextBox1.Text = "-5"
                form.TextBox2.Text = "-5"
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Memory
                form.DataGridView_Memory.CurrentCell = form.DataGridView_Memory.Rows(1).Cells(1)
                ' A fractional value typed in the memory grid is replaced by 0 at once.
                form.DataGridView_Memory.CurrentCell.Value = "2.5"
                Assert.Equal("0", form.DataGridView_Memory.CurrentCell.Value)
            End Sub)

        Assert.Contains("30,4,1,""1""", lines)
        Assert.Contains("143,18,1,""60""", lines)
        Assert.Contains("148,19,""60""", lines)
    End Sub

    <Fact>
    Public Sub A_user_with_a_bad_second_phone_number_is_refused_and_one_without_an_ID_is_cleared()
        Dim messages As New List(Of String)
        New_Configuration_Saved(
            Sub(form)
                form.TabControl_SystemConfig.SelectedTab = form.TabPage_Users
                form.Users_Grid.Rows(0).Selected = True
                ' Message boxes are closed from the start, because the refused entry opens one
                ' inside the dialog answer and Button3's click would otherwise wait on it.
                Close_Message_Boxes(messages)
                On_Next_Dialog(Of Form_UserConfig)(
                    Sub(dialog)
                        dialog.TextBox_ID.Text = "Anna"
                        dialog.TextBox_Password.Text = "abcd"
                        dialog.TextBox_Passwordretype.Text = "abcd"
                        dialog.TextBox_Tel2.Text = "12-3"
                        ' The second phone number 12-3 is refused: a message is shown and the
                        ' dialog stays open.
                        dialog.Button3.PerformClick()
                        Assert.True(dialog.Visible)
                        dialog.TextBox_ID.Text = ""
                        ' With an empty ID the dialog accepts, and the user's row is cleared.
                        dialog.Button3.PerformClick()
                    End Sub)
                form.Button_Edit_User.PerformClick()
                ' Cells 1, 2 and 6 of the edited row end empty even though an ID and password were
                ' typed first.
                Assert.Equal({"", "", ""}, {form.Users_Grid.Rows(0).Cells(1).Value, form.Users_Grid.Rows(0).Cells(2).Value, form.Users_Grid.Rows(0).Cells(6).Value})
            End Sub)

        ' Exactly one message was shown, and it is the text of message 141.
        Assert.Equal({Multilang_Message(141)}, messages)
    End Sub

    <Fact>
    Public Sub Voice_message_takes_the_double_clicked_sample_and_nothing_without_a_selection()
        Open_Fresh()
        Dim double_click = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using form As New frm_voice_description With {.Voice_Message_Type = 0, .Voice_Message_Language = 1, .Voice_Message_Setting_String = "5"}
            form.Show()
            form.Grid_usersamples.ClearSelection()
            ' With no selected row the double-click adds nothing and the setting string stays 5.
            double_click.Invoke(form.Grid_usersamples, {EventArgs.Empty})
            Assert.Equal("5", form.Voice_Message_Setting_String)
            form.Grid_usersamples.Rows(11).Selected = True
            double_click.Invoke(form.Grid_usersamples, {EventArgs.Empty})
            ' Selecting row index 11 appends ,c12 after a comma to the existing value.
            Assert.Equal("5,c12", form.Voice_Message_Setting_String)
            form.Close()
        End Using
    End Sub
End Class
