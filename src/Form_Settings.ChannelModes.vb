' Edits the settings of one channel at a time on the settings form, working on the shared Channels
' array at the index chosen in ComboBox_Channel_Number. Picking a channel copies every stored
' field into the controls, and each control's handler writes edits straight back into that same
' array element. Loading sets Text, SelectedIndex and Checked, so the write-back handlers also run
' during loading and tidy the stored values (a zero delay becomes 1, for example). Delays and
' intervals are kept in seconds and shown in minutes when they divide evenly by 60. Radio groups
' are saved only from their group box's MouseLeave handler.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox_Channel_Number_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Channel_Number.SelectedIndexChanged

        ' SelectedIndex is -1 when no channel is picked. In that case every control keeps what it
        ' showed before.
        If ComboBox_Channel_Number.SelectedIndex <> -1 Then

            ' Only zero counts as disabled. Any other stored value ticks the box.
            If Channels(ComboBox_Channel_Number.SelectedIndex).Enabled = 0 Then
                CheckBox_CH_Enabled.Checked = False
            Else
                CheckBox_CH_Enabled.Checked = True
            End If

            ' The DataSource is cleared first so that assigning the same array again forces a
            ' fresh binding. DisplayMember is set before binding so the items show their
            ' DisplayString.
            ComboBox_CH_Source.DataSource = Nothing
            ComboBox_CH_Source.DisplayMember = "DisplayString"
            ComboBox_CH_Source.DataSource = CH_Source_comboarray

            ' SettingValue is converted with CDbl and compared as a number with
            ' Value_source_config, and the first match is selected. If nothing matches, the
            ' selection left by the rebinding stays.
            For i As Integer = 0 To ComboBox_CH_Source.Items.Count - 1
                If CDbl(CType(ComboBox_CH_Source.Items(i), Combobox_selection).SettingValue) = Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_config Then
                    ComboBox_CH_Source.SelectedIndex = i
                    Exit For
                End If
            Next

            ' The key is built as text in the same form as the SettingValue of the input items and
            ' compared as a string, so both formats must agree exactly.
            Dim CH_Input_combo_value As String

            Select Case Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_config

                Case Output_of_single_discrete_di, Output_of_single_discrete_ai

                    ' Discrete inputs are keyed by board and input number joined by a comma. For
                    ' example, board 2 and input 5 give "2,5".
                    CH_Input_combo_value = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_board) & "," & CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_input_number)

                    ' If no item matches, or the source is not one of the four listed cases,
                    ' ComboBox_CH_Input keeps its previous selection.
                    For i As Integer = 0 To ComboBox_CH_Input.Items.Count - 1
                        If CType(ComboBox_CH_Input.Items(i), Combobox_selection).SettingValue = CH_Input_combo_value Then
                            ComboBox_CH_Input.SelectedIndex = i
                            Exit For
                        End If
                    Next

                Case Output_of_analog_MODBUS_remote_input, Output_of_digital_MODBUS_remote_input

                    ' MODBUS remote inputs are keyed by their number alone, for example "7".
                    CH_Input_combo_value = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_MODBRI_number)

                    For i As Integer = 0 To ComboBox_CH_Input.Items.Count - 1
                        If CType(ComboBox_CH_Input.Items(i), Combobox_selection).SettingValue = CH_Input_combo_value Then
                            ComboBox_CH_Input.SelectedIndex = i
                            Exit For
                        End If
                    Next


            End Select

            ' Setting Text fires TextChanged, which writes the text back to the same channel after
            ' truncating it.
            TextBox_CH_Name.Text = Channels(ComboBox_Channel_Number.SelectedIndex).Label
            ' The first argument differs by field: 0 for the name, 1 for the units and 2 for the
            ' digital state labels. The returned text is only displayed.
            Label_Ch_Voice_Call_Label.Text = Convert_VoiceMsg_Setting_to_String(0, 1, Channels(ComboBox_Channel_Number.SelectedIndex).Label_voice)

            TextBox_CH_analogmode_unit.Text = Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Units
            Label_Ch_Analog_Voice_Call_Units.Text = Convert_VoiceMsg_Setting_to_String(1, 1, Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Units_voice)

            ' The stored count is used directly as the item index, so item i stands for i decimal
            ' places. Setting it runs the SelectedIndexChanged handler, which writes the same
            ' number back.
            ComboBox_CH_analogmode_decimal_digits.SelectedIndex = Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Decimal_places_count

            ' Ticks the first radio whose Tag equals the stored mode. If none matches, the radios
            ' stay as they were. Nothing is written back here, because the mode is saved only on
            ' MouseLeave.
            For i As Integer = 0 To UBound(CH_AnalogMode_Recording_Method_radiobarray)
                If CH_AnalogMode_Recording_Method_radiobarray(i).Tag = Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_mode Then
                    CH_AnalogMode_Recording_Method_radiobarray(i).Checked = True : Exit For
                End If
            Next

            ' This mapping is repeated in GroupBox30_MouseLeave, so change both together. A mode
            ' other than these three leaves both group boxes as they were.
            Select Case Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_mode

                Case No_recording

                    GroupBox31.Enabled = False
                    GroupBox32.Enabled = False

                Case Time_period

                    GroupBox31.Enabled = True
                    GroupBox32.Enabled = False

                Case Value_threshold

                    GroupBox31.Enabled = False
                    GroupBox32.Enabled = True

            End Select

            ' The time is stored in seconds. A multiple of 60 is shown in minutes, so 120 shows as
            ' "2" with minutes ticked, while 90 shows as "90" with seconds ticked. Zero also
            ' counts as a multiple and shows "0" minutes. The radio is set before the text because
            ' the TextChanged handler reads the radio to convert the text back, so "2" minutes
            ' gives 120 again.
            If (Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_period Mod 60) = 0 Then
                RadioButton_CH_analogmode_recording_interval_minutes.Checked = True
                ' The / operator divides as Double, but the result here is a whole number, so CStr
                ' gives "2" and not "2.0".
                TextBox_CH_analogmode_recording_interval.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_period / 60)
            Else
                RadioButton_CH_analogmode_recording_interval_seconds.Checked = True
                TextBox_CH_analogmode_recording_interval.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_period)
            End If

            ' A stored 0 shows as "0", and the TextChanged handler then stores 1 in its place.
            TextBox_CH_analogmode_recording_value_threshold.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_val_threshold)
            ' The Use flag decides whether the box shows the limit or is emptied. Emptying it
            ' fires the handler, which sets the flag to 0 again, so the round trip keeps the flag
            ' unchanged.
            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_max_recording_limit = 1 Then TextBox_CH_analogmode_max_recording_val.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_recording_limit) Else TextBox_CH_analogmode_max_recording_val.Clear()
            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_min_recording_limit = 1 Then TextBox_CH_analogmode_min_recording_val.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_recording_limit) Else TextBox_CH_analogmode_min_recording_val.Clear()

            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_max_alarm = 1 Then TextBox_CH_analogmode_max_limit_val.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_value) Else TextBox_CH_analogmode_max_limit_val.Clear()
            ' Hysteresis has no Use flag and is always shown.
            TextBox_CH_analogmode_max_limit_hys.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_hysteresis)
            ' The same minutes-or-seconds rule as the recording interval applies, with the radio
            ' set before the text.
            If (Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_delay Mod 60) = 0 Then
                RadioButton_CH_analogmode_max_limit_delay_minutes.Checked = True
                TextBox_CH_analogmode_max_limit_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_delay / 60)
            Else
                RadioButton_CH_analogmode_max_limit_delay_seconds.Checked = True
                TextBox_CH_analogmode_max_limit_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_delay)
            End If

            ' An unused minimum alarm shows an empty box, and the handler then keeps Use_min_alarm
            ' at 0.
            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_min_alarm = 1 Then TextBox_CH_analogmode_min_limit_val.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_value) Else TextBox_CH_analogmode_min_limit_val.Clear()
            TextBox_CH_analogmode_min_limit_hys.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_hysteresis)
            ' Example: 300 seconds shows as "5" minutes, and 45 seconds shows as "45" seconds.
            If (Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_delay Mod 60) = 0 Then
                RadioButton_CH_analogmode_min_limit_delay_minutes.Checked = True
                TextBox_CH_analogmode_min_limit_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_delay / 60)
            Else
                RadioButton_CH_analogmode_min_limit_delay_seconds.Checked = True
                TextBox_CH_analogmode_min_limit_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_delay)
            End If

            ' The analog normal-state delay follows the same display rule as the alarm delays
            ' above.
            If (Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Normal_state_delay Mod 60) = 0 Then
                RadioButton_CH_analogmode_normal_state_delay_minutes.Checked = True
                TextBox_CH_analogmode_normal_state_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Normal_state_delay / 60)
            Else
                RadioButton_CH_analogmode_normal_state_delay_seconds.Checked = True
                TextBox_CH_analogmode_normal_state_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Normal_state_delay)
            End If

            ' A flag of 1 ticks the box, and any other value clears it.
            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_max_alarm_event = 1 Then CheckBox_analogmode_use_max_event.Checked = True Else CheckBox_analogmode_use_max_event.Checked = False
            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_min_alarm_event = 1 Then CheckBox_analogmode_use_min_event.Checked = True Else CheckBox_analogmode_use_min_event.Checked = False
            If Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_normal_state_event = 1 Then CheckBox_analogmode_use_normal_event.Checked = True Else CheckBox_analogmode_use_normal_event.Checked = False

            ' Setting these texts fires their TextChanged handlers, which store the truncated text
            ' back into the channel.
            TextBox_CH_digitalmode_lowstate.Text = Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Low_state
            TextBox_CH_digitalmode_highstate.Text = Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.High_state

            ' Both digital state labels use the same first argument, 2. Only the stored setting
            ' differs.
            Label_Ch_Digital_Voice_Call_Low_State.Text = Convert_VoiceMsg_Setting_to_String(2, 1, Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Low_state_voice)
            Label_Ch_Digital_Voice_Call_High_State.Text = Convert_VoiceMsg_Setting_to_String(2, 1, Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.High_state_voice)

            ' The Tag is matched the same way as for the analog radios. If nothing matches, no
            ' radio changes.
            For i As Integer = 0 To UBound(CH_DigitalMode_Recording_Method_radiobarray)
                If CH_DigitalMode_Recording_Method_radiobarray(i).Tag = Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Recording_mode Then
                    CH_DigitalMode_Recording_Method_radiobarray(i).Checked = True : Exit For
                End If
            Next

            ' Ticks the radio whose Tag equals Alarm_state_config. GroupBox49_MouseLeave later
            ' converts that Tag back with CSByte.
            For i As Integer = 0 To UBound(CH_DigitalMode_Alarm_State_radiobarray)
                If CH_DigitalMode_Alarm_State_radiobarray(i).Tag = Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_config Then
                    CH_DigitalMode_Alarm_State_radiobarray(i).Checked = True : Exit For
                End If
            Next

            ' Example: 60 seconds shows as "1" minute, and 59 seconds shows as "59" seconds.
            If (Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_delay Mod 60) = 0 Then
                RadioButton_CH_digitalmode_alarm_state_delay_minutes.Checked = True
                TextBox_CH_digitalmode_alarm_state_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_delay / 60)
            Else
                RadioButton_CH_digitalmode_alarm_state_delay_seconds.Checked = True
                TextBox_CH_digitalmode_alarm_state_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_delay)
            End If

            ' The digital normal-state delay uses the same seconds-or-minutes display rule.
            If (Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Normal_state_delay Mod 60) = 0 Then
                RadioButton_CH_digitalmode_normal_state_delay_minutes.Checked = True
                TextBox_CH_digitalmode_normal_state_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Normal_state_delay / 60)
            Else
                RadioButton_CH_digitalmode_normal_state_delay_seconds.Checked = True
                TextBox_CH_digitalmode_normal_state_delay.Text = CStr(Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Normal_state_delay)
            End If

            ' Only a flag of 1 ticks the box.
            If Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Generate_alarm_event = 1 Then CheckBox_digitalmode_use_alarm_event.Checked = True Else CheckBox_digitalmode_use_alarm_event.Checked = False
            If Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Generate_normal_state_event = 1 Then CheckBox_digitalmode_use_normal_event.Checked = True Else CheckBox_digitalmode_use_normal_event.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Each keystroke stores at most Max_Unicode_String_Length characters as the label. The box
    ''' itself can still show longer text. The handler relies on a channel being selected in
    ''' ComboBox_Channel_Number.
    ''' </summary>
    Private Sub TextBox_CH_Name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_Name.TextChanged
        Channels(ComboBox_Channel_Number.SelectedIndex).Label = Mid(TextBox_CH_Name.Text, 1, Max_Unicode_String_Length)
    End Sub

    ''' <summary>
    ''' Truncated the same way as the channel name and written to the selected channel.
    ''' </summary>
    Private Sub TextBox_CH_digitalmode_lowstate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_digitalmode_lowstate.TextChanged
        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Low_state = Mid(TextBox_CH_digitalmode_lowstate.Text, 1, Max_Unicode_String_Length)
    End Sub

    ''' <summary>
    ''' Same rule as the low-state text: only the first Max_Unicode_String_Length characters are
    ''' kept.
    ''' </summary>
    Private Sub TextBox_CH_digitalmode_highstate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_digitalmode_highstate.TextChanged
        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.High_state = Mid(TextBox_CH_digitalmode_highstate.Text, 1, Max_Unicode_String_Length)
    End Sub


    ''' <summary>
    ''' The checked radio is copied into the channel when the choice changes or the pointer leaves
    ''' this group box.
    ''' </summary>
    Private Sub GroupBox51_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox51.MouseLeave

        ' Only the first checked radio counts, and its Tag is converted with CInt. If no radio is
        ' checked, the stored mode is left as it was.
        For i As Integer = 0 To UBound(CH_DigitalMode_Recording_Method_radiobarray)
            If CH_DigitalMode_Recording_Method_radiobarray(i).Checked Then
                Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Recording_mode = CInt(CH_DigitalMode_Recording_Method_radiobarray(i).Tag)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the Tag of the checked alarm-state radio into Alarm_state_config when the pointer
    ''' leaves the group box. CSByte throws OverflowException for a Tag outside -128 to 127. If no
    ''' radio is checked, nothing is stored.
    ''' </summary>
    Private Sub GroupBox49_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox49.MouseLeave

        For i As Integer = 0 To UBound(CH_DigitalMode_Alarm_State_radiobarray)
            If CH_DigitalMode_Alarm_State_radiobarray(i).Checked Then
                Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_config = CSByte(CH_DigitalMode_Alarm_State_radiobarray(i).Tag)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Empty, non-numeric, negative or zero input gives 1 second, the smallest delay stored. CUInt
    ''' rounds the typed number before the unit is applied, so 1.5 minutes gives 2 x 60 = 120
    ''' seconds, not 90. More than 71582788 minutes does not fit UInt32 and throws
    ''' OverflowException.
    ''' </summary>
    Private Sub TextBox_CH_digitalmode_alarm_state_delay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_digitalmode_alarm_state_delay.TextChanged

        ' Starting at 0 lets every rejected input fall through to the 1-second floor below.
        Dim delay As UInt32 = 0

        ' The sign is checked before CUInt, so negative text never reaches the unsigned
        ' conversion.
        If IsNumeric(TextBox_CH_digitalmode_alarm_state_delay.Text) AndAlso CDbl(TextBox_CH_digitalmode_alarm_state_delay.Text) >= 0 Then
            ' Midpoints round to the even number, so "2.5" gives 2 and "3.5" gives 4.
            delay = CUInt(TextBox_CH_digitalmode_alarm_state_delay.Text)
            ' UInt32 times the Integer 60 is computed as Long, so the product does not wrap. It is
            ' CUInt that fails when the result is too large.
            If RadioButton_CH_digitalmode_alarm_state_delay_minutes.Checked Then delay = CUInt(delay * 60)
        End If

        ' This also catches input such as "0.4" that rounds to 0.
        If delay = 0 Then delay = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Alarm_state_delay = delay

    End Sub

    ''' <summary>
    ''' Applies the same conversion as the alarm-state delay and stores the result as the digital
    ''' Normal_state_delay, in seconds. Example: "3" with minutes ticked stores 180.
    ''' </summary>
    Private Sub TextBox_CH_digitalmode_normal_state_delay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_digitalmode_normal_state_delay.TextChanged

        Dim delay As UInt32 = 0

        If IsNumeric(TextBox_CH_digitalmode_normal_state_delay.Text) AndAlso CDbl(TextBox_CH_digitalmode_normal_state_delay.Text) >= 0 Then
            delay = CUInt(TextBox_CH_digitalmode_normal_state_delay.Text)
            If RadioButton_CH_digitalmode_normal_state_delay_minutes.Checked Then delay = CUInt(delay * 60)
        End If

        If delay = 0 Then delay = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Normal_state_delay = delay

    End Sub


    ''' <summary>
    ''' The units text is truncated to Max_Unicode_String_Length characters before it is stored.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_unit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_unit.TextChanged
        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Units = Mid(TextBox_CH_analogmode_unit.Text, 1, Max_Unicode_String_Length)
    End Sub

    Private Sub ComboBox_CH_analogmode_decimal_digits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_CH_analogmode_decimal_digits.SelectedIndexChanged
        ' The item index becomes the stored decimal place count, the reverse of the load step.
        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Decimal_places_count = CByte(ComboBox_CH_analogmode_decimal_digits.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The recording mode is saved, and the groups are enabled, when the choice changes or the
    ''' pointer leaves this group box.
    ''' </summary>
    Private Sub GroupBox30_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox30.MouseLeave

        ' The checked mode is saved and then drives the same group-box enabling as the loading
        ' code.
        For i As Integer = 0 To UBound(CH_AnalogMode_Recording_Method_radiobarray)
            If CH_AnalogMode_Recording_Method_radiobarray(i).Checked Then
                Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_mode = CInt(CH_AnalogMode_Recording_Method_radiobarray(i).Tag)
                Select Case Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_mode

                    Case No_recording

                        GroupBox31.Enabled = False
                        GroupBox32.Enabled = False

                    Case Time_period

                        GroupBox31.Enabled = True
                        GroupBox32.Enabled = False

                    Case Value_threshold

                        GroupBox31.Enabled = False
                        GroupBox32.Enabled = True

                End Select
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Converts the text the same way as the delay handlers and stores it as Recording_period in
    ''' seconds. Example: "3" in minutes gives 180, and "0" or empty text gives 1.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_recording_interval_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_recording_interval.TextChanged

        Dim interval As UInt32 = 0

        If IsNumeric(TextBox_CH_analogmode_recording_interval.Text) AndAlso CDbl(TextBox_CH_analogmode_recording_interval.Text) >= 0 Then
            interval = CUInt(TextBox_CH_analogmode_recording_interval.Text)
            If RadioButton_CH_analogmode_recording_interval_minutes.Checked Then interval = CUInt(interval * 60)
        End If

        If interval = 0 Then interval = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_period = interval

    End Sub

    ''' <summary>
    ''' The threshold accepts fractions and has no sign check, so "-2" is stored as -2.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_recording_value_threshold_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_recording_value_threshold.TextChanged
        Dim threshold As Double = 0

        If IsNumeric(TextBox_CH_analogmode_recording_value_threshold.Text) Then threshold = CDbl(TextBox_CH_analogmode_recording_value_threshold.Text)
        ' Zero, empty and non-numeric text all store 1, so the stored threshold is never 0.
        If threshold = 0 Then threshold = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Recording_val_threshold = threshold
    End Sub

    ''' <summary>
    ''' Non-numeric or empty text only clears the Use flag. Max_recording_limit keeps its last
    ''' number, which loading ignores while the flag is 0.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_max_recording_val_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_max_recording_val.TextChanged
        If IsNumeric(TextBox_CH_analogmode_max_recording_val.Text) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_recording_limit = CDbl(TextBox_CH_analogmode_max_recording_val.Text)
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_max_recording_limit = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_max_recording_limit = 0
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the maximum: a number sets the limit and the flag, and anything else
    ''' clears only the flag.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_min_recording_val_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_min_recording_val.TextChanged

        If IsNumeric(TextBox_CH_analogmode_min_recording_val.Text) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_recording_limit = CDbl(TextBox_CH_analogmode_min_recording_val.Text)
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_min_recording_limit = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_min_recording_limit = 0
        End If
    End Sub

    ''' <summary>
    ''' Clearing the box turns the maximum alarm off but keeps the last Max_alarm_value.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_max_limit_val_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_max_limit_val.TextChanged
        If IsNumeric(TextBox_CH_analogmode_max_limit_val.Text) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_value = CDbl(TextBox_CH_analogmode_max_limit_val.Text)
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_max_alarm = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_max_alarm = 0
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric or empty text stores 0.5. "0" is numeric and is stored as 0.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_max_limit_hys_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_max_limit_hys.TextChanged

        If IsNumeric(TextBox_CH_analogmode_max_limit_hys.Text) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_hysteresis = CDbl(TextBox_CH_analogmode_max_limit_hys.Text)
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_hysteresis = 0.5
        End If

    End Sub

    ''' <summary>
    ''' Delay in seconds, with the same rules: rounded, converted from minutes, and at least 1.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_max_limit_delay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_max_limit_delay.TextChanged

        Dim delay As UInt32 = 0

        If IsNumeric(TextBox_CH_analogmode_max_limit_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_max_limit_delay.Text) >= 0 Then
            delay = CUInt(TextBox_CH_analogmode_max_limit_delay.Text)
            If RadioButton_CH_analogmode_max_limit_delay_minutes.Checked Then delay = CUInt(delay * 60)
        End If

        If delay = 0 Then delay = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Max_alarm_delay = delay

    End Sub

    ''' <summary>
    ''' Works the same way as the maximum alarm: only the Use flag changes when the text is not a
    ''' number.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_min_limit_val_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_min_limit_val.TextChanged
        If IsNumeric(TextBox_CH_analogmode_min_limit_val.Text) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_value = CDbl(TextBox_CH_analogmode_min_limit_val.Text)
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_min_alarm = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Use_min_alarm = 0
        End If
    End Sub

    ''' <summary>
    ''' Falls back to 0.5 for non-numeric text, just like the maximum hysteresis.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_min_limit_hys_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_min_limit_hys.TextChanged

        If IsNumeric(TextBox_CH_analogmode_min_limit_hys.Text) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_hysteresis = CDbl(TextBox_CH_analogmode_min_limit_hys.Text)
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_hysteresis = 0.5
        End If

    End Sub

    ''' <summary>
    ''' Example: "1" with seconds ticked stores 1, and "2" with minutes ticked stores 120.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_min_limit_delay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_min_limit_delay.TextChanged

        Dim delay As UInt32 = 0

        If IsNumeric(TextBox_CH_analogmode_min_limit_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_min_limit_delay.Text) >= 0 Then
            delay = CUInt(TextBox_CH_analogmode_min_limit_delay.Text)
            If RadioButton_CH_analogmode_min_limit_delay_minutes.Checked Then delay = CUInt(delay * 60)
        End If

        If delay = 0 Then delay = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Min_alarm_delay = delay

    End Sub


    ''' <summary>
    ''' Stores the analog normal-state delay in seconds, using the same rounding, minute conversion
    ''' and 1-second floor as the other delays.
    ''' </summary>
    Private Sub TextBox_CH_analogmode_normal_state_delay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_CH_analogmode_normal_state_delay.TextChanged

        Dim delay As UInt32 = 0

        If IsNumeric(TextBox_CH_analogmode_normal_state_delay.Text) AndAlso CDbl(TextBox_CH_analogmode_normal_state_delay.Text) >= 0 Then
            delay = CUInt(TextBox_CH_analogmode_normal_state_delay.Text)
            If RadioButton_CH_analogmode_normal_state_delay_minutes.Checked Then delay = CUInt(delay * 60)
        End If

        If delay = 0 Then delay = 1

        Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Normal_state_delay = delay

    End Sub

End Class
