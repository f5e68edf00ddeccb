' Keeps the settings form's shared configuration in step with its controls. Most handlers copy one
' control's value into module-level state the moment it changes, using small guards, defaults or
' clamps. That state includes Channels, Serial_Ports(0), MODBUS_Master_settings,
' Internal_module_configuration and MISC_System_Name. The internal-module button opens a modal
' dialog loaded from Internal_module_configuration and writes the edits back only when the dialog
' reports a response of 1. Two actions then call SYS_SETTINGS_Make_Settings_String_Array at click
' time: one writes the resulting lines to a text file the user picks, the other passes them with a
' date/time choice to Form_Update_System_Configuration.
Imports System.IO

Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the chosen module code and enables the configuration button only for PSTN_VM_1, the
    ''' one module the click handler below knows how to fill; every other selected value disables
    ''' the button.
    ''' </summary>
    Private Sub ComboBox_Internal_Modules_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Internal_Modules.SelectedIndexChanged

        ' SelectedValue comes from the combo's value member, so this holds the module code rather
        ' than the list position, and that code must fit in 0..255 for CByte.
        Internal_module_installed = CByte(ComboBox_Internal_Modules.SelectedValue)

        Select Case ComboBox_Internal_Modules.SelectedValue
            Case PSTN_VM_1
                Button_Internal_Module_Config.Enabled = True
            Case Else
                Button_Internal_Module_Config.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' For PSTN_VM_1, loads the dialog's controls from Internal_module_configuration, shows the
    ''' dialog modally, and copies the controls back only when the dialog's response field is 1. In
    ''' every case the dialog is closed at the end, and any other module value does nothing.
    ''' </summary>
    Private Sub Button_Internal_Module_Config_Click(sender As System.Object, e As System.EventArgs) Handles Button_Internal_Module_Config.Click
        Dim i As Integer

        Select Case ComboBox_Internal_Modules.SelectedValue
            Case PSTN_VM_1

                With Form_im_PSTN_VM_1_config
                    ' The list is rebuilt on each opening so entries do not pile up; item 0 is a
                    ' localized text entry and items 1 to ALMSEND_VOICE_MODULE_RINGS_TO_ANSWER_MAX
                    ' are the plain counts, so a list index equals the ring count it shows.
                    .ComboBox_rings_to_answer.Items.Clear()
                    .ComboBox_rings_to_answer.Items.Add(Publics.Multilang_Message(188))
                    For i = 1 To ALMSEND_VOICE_MODULE_RINGS_TO_ANSWER_MAX Step 1
                        .ComboBox_rings_to_answer.Items.Add(CStr(i))
                    Next
                    ' Rings_to_answer is used directly as an index, e.g. 3 selects the item "3"
                    ' and 0 selects the text entry, so it must stay between 0 and the maximum
                    ' count.
                    .ComboBox_rings_to_answer.SelectedIndex = Internal_module_configuration.Rings_to_answer

                    ' Sensitivities are shown as free text here; they are checked only when read
                    ' back after the dialog closes.
                    .TextBox1.Text = Internal_module_configuration.VC_DTMF_RX_sensitivity
                    .TextBox2.Text = Internal_module_configuration.VC_TONE_RX_sensitivity

                    ' Each stored flag equal to 1 ticks its box. The box numbers do not follow the
                    ' field order: CheckBox9, 10 and 13 carry the digital flags and 11 and 12 the
                    ' real-time analog ones, so match boxes by field name when editing.
                    If (Internal_module_configuration.VC_event_analog_alarm_value_flg = 1) Then
                        .CheckBox3.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_analog_alarm_limit_flg = 1) Then
                        .CheckBox4.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_analog_alarm_duration_flg = 1) Then
                        .CheckBox5.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_analog_normal_value_flg = 1) Then
                        .CheckBox6.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_analog_normal_limit_flg = 1) Then
                        .CheckBox7.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_analog_normal_duration_flg = 1) Then
                        .CheckBox8.Checked = True
                    End If

                    If (Internal_module_configuration.VC_realtime_analog_alarm_limit_flg = 1) Then
                        .CheckBox11.Checked = True
                    End If

                    If (Internal_module_configuration.VC_realtime_analog_alarm_duration_flg = 1) Then
                        .CheckBox12.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_digital_alarm_duration_flg = 1) Then
                        .CheckBox9.Checked = True
                    End If

                    If (Internal_module_configuration.VC_event_digital_normal_duration_flg = 1) Then
                        .CheckBox10.Checked = True
                    End If

                    If (Internal_module_configuration.VC_realtime_digital_alarm_duration_flg = 1) Then
                        .CheckBox13.Checked = True
                    End If

                    If (Internal_module_configuration.VC_today_flg = 1) Then
                        .CheckBox1.Checked = True
                    End If

                    If (Internal_module_configuration.VC_duration_seconds_flg = 1) Then
                        .CheckBox2.Checked = True
                    End If

                    ' VC_channel_number is treated as a 0/1 flag like the others and is tied to
                    ' CheckBox14.
                    If (Internal_module_configuration.VC_channel_number = 1) Then
                        .CheckBox14.Checked = True
                    End If

                    ' ShowDialog blocks until the dialog is hidden or closed, so the read-back
                    ' below sees the user's final edits.
                    .ShowDialog()

                    ' Only a response value of 1 commits; with any other value
                    ' Internal_module_configuration stays as it was, even if the controls were
                    ' changed.
                    If (Form_im_PSTN_VM_1_config.Frm_PSTN_VM_1_User_Response = 1) Then
                        ' The index maps straight back to a ring count because of the list layout
                        ' built above, e.g. selecting "4" stores 4.
                        Internal_module_configuration.Rings_to_answer = CByte(.ComboBox_rings_to_answer.SelectedIndex)

                        ' A sensitivity is saved only when its text is numeric and between 1 and
                        ' 100: "42" stores 42, while "150" or "abc" silently keeps the previous
                        ' value.
                        If (IsNumeric(.TextBox1.Text)) Then
                            If (CInt(.TextBox1.Text) >= 1) And (CInt(.TextBox1.Text) <= 100) Then
                                Internal_module_configuration.VC_DTMF_RX_sensitivity = CInt(.TextBox1.Text)
                            End If
                        End If

                        ' Same rule for the tone sensitivity box, checked independently, so one
                        ' box can be accepted while the other is ignored.
                        If (IsNumeric(.TextBox2.Text)) Then
                            If (CInt(.TextBox2.Text) >= 1) And (CInt(.TextBox2.Text) <= 100) Then
                                Internal_module_configuration.VC_TONE_RX_sensitivity = CInt(.TextBox2.Text)
                            End If
                        End If

                        ' Every flag is rewritten as 1 or 0 from its box, so unticking a box
                        ' clears its flag on commit.
                        If (.CheckBox3.Checked = True) Then
                            Internal_module_configuration.VC_event_analog_alarm_value_flg = 1
                        Else
                            Internal_module_configuration.VC_event_analog_alarm_value_flg = 0
                        End If

                        If (.CheckBox4.Checked = True) Then
                            Internal_module_configuration.VC_event_analog_alarm_limit_flg = 1
                        Else
                            Internal_module_configuration.VC_event_analog_alarm_limit_flg = 0
                        End If

                        If (.CheckBox5.Checked = True) Then
                            Internal_module_configuration.VC_event_analog_alarm_duration_flg = 1
                        Else
                            Internal_module_configuration.VC_event_analog_alarm_duration_flg = 0
                        End If

                        If (.CheckBox6.Checked = True) Then
                            Internal_module_configuration.VC_event_analog_normal_value_flg = 1
                        Else
                            Internal_module_configuration.VC_event_analog_normal_value_flg = 0
                        End If

                        If (.CheckBox7.Checked = True) Then
                            Internal_module_configuration.VC_event_analog_normal_limit_flg = 1
                        Else
                            Internal_module_configuration.VC_event_analog_normal_limit_flg = 0
                        End If

                        If (.CheckBox8.Checked = True) Then
                            Internal_module_configuration.VC_event_analog_normal_duration_flg = 1
                        Else
                            Internal_module_configuration.VC_event_analog_normal_duration_flg = 0
                        End If

                        If (.CheckBox11.Checked = True) Then
                            Internal_module_configuration.VC_realtime_analog_alarm_limit_flg = 1
                        Else
                            Internal_module_configuration.VC_realtime_analog_alarm_limit_flg = 0
                        End If

                        If (.CheckBox12.Checked = True) Then
                            Internal_module_configuration.VC_realtime_analog_alarm_duration_flg = 1
                        Else
                            Internal_module_configuration.VC_realtime_analog_alarm_duration_flg = 0
                        End If

                        If (.CheckBox9.Checked = True) Then
                            Internal_module_configuration.VC_event_digital_alarm_duration_flg = 1
                        Else
                            Internal_module_configuration.VC_event_digital_alarm_duration_flg = 0
                        End If

                        If (.CheckBox10.Checked = True) Then
                            Internal_module_configuration.VC_event_digital_normal_duration_flg = 1
                        Else
                            Internal_module_configuration.VC_event_digital_normal_duration_flg = 0
                        End If

                        If (.CheckBox13.Checked = True) Then
                            Internal_module_configuration.VC_realtime_digital_alarm_duration_flg = 1
                        Else
                            Internal_module_configuration.VC_realtime_digital_alarm_duration_flg = 0
                        End If

                        If (.CheckBox1.Checked = True) Then
                            Internal_module_configuration.VC_today_flg = 1
                        Else
                            Internal_module_configuration.VC_today_flg = 0
                        End If

                        If (.CheckBox2.Checked = True) Then
                            Internal_module_configuration.VC_duration_seconds_flg = 1
                        Else
                            Internal_module_configuration.VC_duration_seconds_flg = 0
                        End If

                        If (.CheckBox14.Checked = True) Then
                            Internal_module_configuration.VC_channel_number = 1
                        Else
                            Internal_module_configuration.VC_channel_number = 0
                        End If

                    End If

                    ' Close runs whether or not the changes were committed, releasing the dialog
                    ' after each use.
                    .Close()
                End With

        End Select
    End Sub

    Private Sub TextBox_misc_system_name_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_misc_system_name.TextChanged
        ' Runs on every keystroke, so MISC_System_Name always mirrors the box cut to
        ' Max_Unicode_String_Length characters. Mid starting at 1 returns the whole text when it
        ' is shorter and an empty string when the box is empty.
        MISC_System_Name = Mid(TextBox_misc_system_name.Text, 1, Max_Unicode_String_Length)     'NOTE: System name is 32 CHARACTERS!
    End Sub

    ''' <summary>
    ''' Writes one header line and then one line per settings entry to a text file the user picks;
    ''' cancelling the save dialog writes nothing.
    ''' </summary>
    Private Sub Button_Config_savetofile_Click(sender As System.Object, e As System.EventArgs) Handles Button_Config_savetofile.Click
        Dim file As StreamWriter = Nothing
        Dim settstring() As String = Nothing
        Dim settstringsize As Integer
        Dim i As Integer
        ' Browsing starts in the user's Documents folder with the name cleared, so an earlier
        ' choice is not offered again.
        SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Passing False for append overwrites any existing file of that name instead of
                ' adding to it.
                file = New StreamWriter(SaveFileDialog1.FileName, False)
                'File created and ready to be written, LETS GO!
                'Add description "label"
                file.Write("DESCRIPTION: CALTETIX ULTIMA-1 CONFIGURATION FILE" & vbNewLine)

                ' The builder fills settstring and returns how many entries it placed there, and
                ' only that many are written; e.g. a return of 40 writes indexes 0 to 39 after the
                ' header. The True argument here differs from the device path below, which follows
                ' a checkbox.
                settstringsize = SYS_SETTINGS_Make_Settings_String_Array(settstring, True)
                For i = 0 To (settstringsize - 1) Step 1
                    file.Write(settstring(i) & vbNewLine)
                Next
            Catch Error_Message As Exception
                ' A failure while creating or writing the file is shown with a localized prefix
                ' and the exception text; lines written before the failure stay in the file.
                MsgBox(Publics.Multilang_Message(124) & " " & Error_Message.Message, MsgBoxStyle.Critical, Publics.Multilang_Message(86))
            Finally
                ' The writer is closed here on both success and failure, which flushes buffered
                ' lines; it stays Nothing if the constructor itself threw.
                If (file IsNot Nothing) Then
                    file.Close()
                End If
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets up Form_Update_System_Configuration for a write. It picks the date/time source, builds
    ''' the settings array into that form's field, sets the write action and then shows the form
    ''' modally. Nothing is built or shown if a manually entered date/time fails to parse.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        ' In the manual branch, the date and time boxes are joined with one space and must match
        ' day/month/year and a 24-hour clock exactly. With no format provider, the current culture
        ' supplies the separators that "/" and ":" stand for, and on success the parsed value goes
        ' straight into the update form's field.
        If (CheckBox_RTC_setfrompc.Checked = True) Then     'Used by the rigth button = PC time , will use the PC time function in the settings update class
            ' With the PC-time box ticked, the masked date and time boxes are neither read nor
            ' checked.
            Form_Update_System_Configuration.Frm_Updatesysconfig_use_pc_for_sysdatetime = True
        Else
            'left button is new date/time
            If (DateTime.TryParseExact(MaskedTextBox_RTC_date.Text & " " & MaskedTextBox_RTC_time.Text, "dd/MM/yyyy HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, Form_Update_System_Configuration.Frm_Updatesysconfig_user_sysdatetime) = False) Then
                ' On a parse failure the user is warned, the Misc tab is brought forward and the
                ' date box gets focus for correction. The method then returns before the settings
                ' array is built or the update form is shown.
                MsgBox(Publics.Multilang_Message(125) & vbNewLine & Publics.Multilang_Message(126), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Publics.Multilang_Message(127))
                'Error selecting new date , ABORT 
                TabControl_SystemConfig.SelectedTab = TabPage_Misc
                MaskedTextBox_RTC_date.Focus()
                Return
            Else
                ' Reached only after a successful parse, so whenever this flag is False the update
                ' form already holds a parsed user date/time.
                Form_Update_System_Configuration.Frm_Updatesysconfig_use_pc_for_sysdatetime = False
            End If
        End If

        ' The second argument follows CheckBox_Memory_Change_Config here, while the save-to-file
        ' path always passes True; the array is placed in the update form's own field.
        If (CheckBox_Memory_Change_Config.Checked = True) Then   'Will update the System settings string array
            SYS_SETTINGS_Make_Settings_String_Array(Form_Update_System_Configuration.Frm_Updatesysconfig_sett_str_array, True)
        Else
            SYS_SETTINGS_Make_Settings_String_Array(Form_Update_System_Configuration.Frm_Updatesysconfig_sett_str_array, False)
        End If

        ' The action is set before ShowDialog so the modal form already holds it when it opens.
        Form_Update_System_Configuration.Frm_Updatesysconfig_Action = Frm_Updatesysconfig_write
        Form_Update_System_Configuration.ShowDialog()

        ' Closing after the modal form returns releases it; the next click sets all of its fields
        ' again before showing it.
        Form_Update_System_Configuration.Close()
    End Sub

    ''' <summary>
    ''' Recomputes the selected channel's recording period in seconds from the interval box when
    ''' either unit button is clicked. The unit comes from the minutes button's Checked state at
    ''' click time, not from which button raised the event: with "5" in the box, a checked minutes
    ''' button gives 300, otherwise 5.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_recording_interval_seconds_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_recording_interval_seconds.Click
        Dim Temp_delay As UInteger = 0
        ' IsNumeric is tested first so text such as "abc" never reaches CDbl or CUInt, and the >=
        ' 0 test keeps negatives away from CUInt; fractional text such as "2.5" is rounded to a
        ' whole number by CUInt.
        If IsNumeric(TextBox_CH_analogmode_recording_interval.Text) AndAlso CDbl(TextBox_CH_analogmode_recording_interval.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_recording_interval.Text)
            If RadioButton_CH_analogmode_recording_interval_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        ' Empty, non-numeric or negative text and a typed 0 all end up as 1 second, so a stored
        ' delay is never 0.
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        ' The channel combo must have a selection, because its SelectedIndex is used directly as
        ' the index into Channels.
        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_period = Temp_delay
    End Sub

    ''' <summary>
    ''' Same computation as the seconds handler above, run from the minutes button; both handlers
    ''' write the same Recording_period field, so either click gives the same result for the same
    ''' box text and unit state.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_recording_interval_minutes_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_recording_interval_minutes.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_recording_interval.Text) AndAlso CDbl(TextBox_CH_analogmode_recording_interval.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_recording_interval.Text)
            If RadioButton_CH_analogmode_recording_interval_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_period = Temp_delay
    End Sub

    ''' <summary>
    ''' Computes the analog normal-state delay the same way: "2" with minutes checked stores 120,
    ''' and "0" or an empty box stores 1.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_normal_state_delay_seconds_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_normal_state_delay_seconds.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_normal_state_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_normal_state_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_normal_state_delay.Text)
            If RadioButton_CH_analogmode_normal_state_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Normal_state_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Minutes-button twin of the handler above, writing the same Normal_state_delay field with the
    ''' same rules.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_normal_state_delay_minutes_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_normal_state_delay_minutes.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_normal_state_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_normal_state_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_normal_state_delay.Text)
            If RadioButton_CH_analogmode_normal_state_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Normal_state_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Computes the analog maximum-limit alarm delay from its own box and minutes button; e.g. "3"
    ''' with seconds stores 3, while "3" with minutes checked stores 180.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_max_limit_delay_seconds_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_max_limit_delay_seconds.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_max_limit_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_max_limit_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_max_limit_delay.Text)
            If RadioButton_CH_analogmode_max_limit_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Minutes-button twin of the maximum-limit handler, writing the same Max_alarm_delay field.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_max_limit_delay_minutes_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_max_limit_delay_minutes.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_max_limit_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_max_limit_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_max_limit_delay.Text)
            If RadioButton_CH_analogmode_max_limit_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Computes the analog minimum-limit alarm delay; negative text such as "-4" fails the &gt;= 0
    ''' test and ends up as 1 second.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_min_limit_delay_seconds_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_min_limit_delay_seconds.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_min_limit_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_min_limit_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_min_limit_delay.Text)
            If RadioButton_CH_analogmode_min_limit_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Minutes-button twin of the minimum-limit handler, writing the same Min_alarm_delay field.
    ''' </summary>
    Private Sub RadioButton_CH_analogmode_min_limit_delay_minutes_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_analogmode_min_limit_delay_minutes.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_analogmode_min_limit_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_min_limit_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_analogmode_min_limit_delay.Text)
            If RadioButton_CH_analogmode_min_limit_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Computes the digital-mode alarm-state delay, stored in the channel's digital settings
    ''' instead of the analog ones, with the same seconds and minutes rules.
    ''' </summary>
    Private Sub RadioButton_CH_digitalmode_alarm_state_delay_seconds_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_digitalmode_alarm_state_delay_seconds.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_digitalmode_alarm_state_delay.Text) AndAlso CDbl(TextBox_CH_digitalmode_alarm_state_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_digitalmode_alarm_state_delay.Text)
            If RadioButton_CH_digitalmode_alarm_state_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Minutes-button twin of the digital alarm-state handler, writing the same Alarm_state_delay
    ''' field.
    ''' </summary>
    Private Sub RadioButton_CH_digitalmode_alarm_state_delay_minutes_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_digitalmode_alarm_state_delay_minutes.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_digitalmode_alarm_state_delay.Text) AndAlso CDbl(TextBox_CH_digitalmode_alarm_state_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_digitalmode_alarm_state_delay.Text)
            If RadioButton_CH_digitalmode_alarm_state_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Computes the digital-mode normal-state delay; e.g. "10" with minutes checked stores 600.
    ''' </summary>
    Private Sub RadioButton_CH_digitalmode_normal_state_delay_seconds_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_digitalmode_normal_state_delay_seconds.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_digitalmode_normal_state_delay.Text) AndAlso CDbl(TextBox_CH_digitalmode_normal_state_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_digitalmode_normal_state_delay.Text)
            If RadioButton_CH_digitalmode_normal_state_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Normal_state_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' Minutes-button twin of the digital normal-state handler, writing the same Normal_state_delay
    ''' field of the digital settings.
    ''' </summary>
    Private Sub RadioButton_CH_digitalmode_normal_state_delay_minutes_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton_CH_digitalmode_normal_state_delay_minutes.Click
        Dim Temp_delay As UInteger = 0
        If IsNumeric(TextBox_CH_digitalmode_normal_state_delay.Text) AndAlso CDbl(TextBox_CH_digitalmode_normal_state_delay.Text) >= 0 Then
            Temp_delay = CUInt(TextBox_CH_digitalmode_normal_state_delay.Text)
            If RadioButton_CH_digitalmode_normal_state_delay_minutes.Checked Then
                Temp_delay *= 60
            End If
        End If
        If Temp_delay = 0 Then Temp_delay = 1           'Minimum is 1 second

        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Normal_state_delay = Temp_delay
    End Sub

    ''' <summary>
    ''' The index is checked because SelectedIndexChanged also fires with -1 when the list is
    ''' cleared or the selection removed, and then there is no value to store. Only serial port 0 is
    ''' configured by these handlers.
    ''' </summary>
    Private Sub ComboBox_SP_Function_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_SP_Function.SelectedIndexChanged
        If ComboBox_SP_Function.SelectedIndex >= 0 Then
            Serial_Ports(0).Working_Mode = CInt(ComboBox_SP_Function.SelectedValue)
        End If
    End Sub

    Private Sub ComboBox_SP_BPS_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_SP_BPS.SelectedIndexChanged
        If ComboBox_SP_BPS.SelectedIndex >= 0 Then
            ' Baud rate is parsed from the displayed item text rather than a bound value, e.g. an
            ' item showing "9600" stores 9600.
            Serial_Ports(0).Baud_Rate = CLng(ComboBox_SP_BPS.Items(ComboBox_SP_BPS.SelectedIndex).ToString)
        End If
    End Sub

    Private Sub ComboBox_SP_Stop_Bits_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_SP_Stop_Bits.SelectedIndexChanged
        If ComboBox_SP_Stop_Bits.SelectedIndex >= 0 Then
            ' Stop bits also come from the item text, e.g. "2" stores 2.
            Serial_Ports(0).Stop_Bits = CInt(ComboBox_SP_Stop_Bits.Items(ComboBox_SP_Stop_Bits.SelectedIndex).ToString)
        End If
    End Sub

    Private Sub ComboBox_SP_Parity_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_SP_Parity.SelectedIndexChanged
        If ComboBox_SP_Parity.SelectedIndex >= 0 Then
            ' Parity and flow control store the combo's value member, so the list's data source
            ' decides which codes are written.
            Serial_Ports(0).Parity = CInt(ComboBox_SP_Parity.SelectedValue)
        End If
    End Sub
    Private Sub ComboBox_SP_Flow_Control_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_SP_Flow_Control.SelectedIndexChanged
        If ComboBox_SP_Flow_Control.SelectedIndex >= 0 Then
            Serial_Ports(0).Flow_Control = CInt(ComboBox_SP_Flow_Control.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke: numeric text is stored as typed with no range check, while
    ''' non-numeric text, including an empty box, keeps the last numeric value.
    ''' </summary>
    Private Sub TextBox_MODBUS_Master_Scan_Interval_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_Master_Scan_Interval.TextChanged
        If IsNumeric(TextBox_MODBUS_Master_Scan_Interval.Text) Then
            MODBUS_Master_settings.Scan_Interval = CLng(TextBox_MODBUS_Master_Scan_Interval.Text)
        End If
    End Sub

    ''' <summary>
    ''' Attempts are clamped to 1..255: "0" stores 1, "300" stores 255 and "7" stores 7. Because
    ''' this runs per keystroke, typing "300" stores 3 and then 30 on the way.
    ''' </summary>
    Private Sub TextBox_MODBUS_Master_Serial_Attempts_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_Master_Serial_Attempts.TextChanged
        If IsNumeric(TextBox_MODBUS_Master_Serial_Attempts.Text) Then
            Dim Temp_Integer_value As Integer
            Temp_Integer_value = CInt(TextBox_MODBUS_Master_Serial_Attempts.Text)
            If (Temp_Integer_value < 1) Then
                Temp_Integer_value = 1
            ElseIf (Temp_Integer_value > 255) Then
                Temp_Integer_value = 255
            End If
            MODBUS_Master_settings.Serial_Mode_Attempts = Temp_Integer_value
        End If
    End Sub

    ''' <summary>
    ''' Stored without a range check, like the scan interval; CLng rounds fractional text to a whole
    ''' number.
    ''' </summary>
    Private Sub TextBox_MODBUS_Master_Serial_Max_Response_Time_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_Master_Serial_Max_Response_Time.TextChanged
        If IsNumeric(TextBox_MODBUS_Master_Serial_Max_Response_Time.Text) Then
            MODBUS_Master_settings.Serial_Mode_Max_Response_Time = CLng(TextBox_MODBUS_Master_Serial_Max_Response_Time.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same rule: numeric text is stored as a Long, and anything else leaves the previous value in
    ''' MODBUS_Master_settings.
    ''' </summary>
    Private Sub TextBox_MODBUS_Master_Serial_Delay_Between_Commands_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_Master_Serial_Delay_Between_Commands.TextChanged
        If IsNumeric(TextBox_MODBUS_Master_Serial_Delay_Between_Commands.Text) Then
            MODBUS_Master_settings.Serial_Mode_Delay_Between_Commands = CLng(TextBox_MODBUS_Master_Serial_Delay_Between_Commands.Text)
        End If
    End Sub

End Class
