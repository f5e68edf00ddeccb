Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form


#Region "System Settings Management"
    ''' <summary>
    ''' Builds every setting as one line of the form ID,group[,index fields],"value" into
    ''' settings_strarray and returns how many lines were written. The first field is the record ID
    ''' and the second is its group. Index fields are the array position plus 1 unless a comment
    ''' says otherwise. Example: an enabled analog input at i = 2 with Sensor_type 5 gives
    ''' 2,2,0,3,"5".
    ''' </summary>
    Private Function SYS_SETTINGS_Make_Settings_String_Array(ByRef settings_strarray() As String, ByVal include_recording_memory_settings As Boolean) As Integer
        ' i walks the entry arrays in every single-level loop and the outer level of the nested
        ' ones. Its value plus 1 is what lands in the index fields, so it is kept apart from
        ' index, which counts lines rather than entries.
        Dim i As Integer

        ' index is the one count for the whole method. Each block reads it to size the array and
        ' pick the slot, then adds 1, and its last value is what the caller gets back.
        Dim index As Integer
        ' j, k and l serve only the inner loop levels. j covers calibration points, contact slots,
        ' schedule days, user slots and relay or buzzer triggers. k covers schedule periods and
        ' contact entries, and l covers only the two schedule times of a period.
        Dim j, k, l As Integer
        ' Starting at 0 makes the first ReDim give a one-slot array with upper bound 0, ready for
        ' the first line before anything has been counted.
        index = 0
        ' Replaces whatever array the caller passed in with a fresh one-slot array. Because the
        ' parameter is ByRef, the caller's variable ends up holding the new array.
        ReDim settings_strarray(index)

        ' From here on, each line grows the array by exactly one slot before it is written. So
        ' after every step, index equals both the number of lines written and the next free slot.
        ReDim Preserve settings_strarray(index)
        ' Record 1 is a single value, so it has no index fields.
        settings_strarray(index) = SETTINGS_RTC_FOLLOW_DAYLIGHT_SAVING_CHANGES & "," & SETTINGS_CLASS_RTC_CONFIGURATION & "," & Chr(34) & RTC_config.Flag_Follow_DST & Chr(34)
        ' After the first line index is 1, so the next block writes into slot 1.
        index = index + 1

        'AI Enables
        For i = 0 To UBound(Onboard_Analog_Inputs)
            ' Disabled inputs produce no lines for records 2 to 8. The number after the 0 is the
            ' input's array position plus 1, not a running count, so gaps stay visible. Example:
            ' if only inputs 0 and 2 are enabled, the lines carry 1 and 3.
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                ' ReDim Preserve builds a new array one slot longer and copies every earlier line
                ' into it. Each added line therefore costs time in proportion to the lines already
                ' written, and the earlier lines survive only because of Preserve.
                ReDim Preserve settings_strarray(index)
                ' Because + binds tighter than &, i + 1 is added as a number before the text is
                ' joined: i = 2 gives "3", not "21". The Chr(34) pair puts only the value between
                ' double quotes, and the fields before it stay unquoted.
                settings_strarray(index) = SETTINGS_AI_SENSOR_TYPE & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & Onboard_Analog_Inputs(i).Sensor_type & Chr(34)
                index = index + 1
            End If
        Next

        ' Each record gets its own pass over all inputs, so the output is grouped by record first
        ' and by input second. With inputs 0 and 1 enabled, both sensor type lines come before
        ' either temperature unit line.
        For i = 0 To UBound(Onboard_Analog_Inputs)
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Temperature units are written for every enabled input, whatever its Sensor_type,
                ' since Enabled is the only test.
                settings_strarray(index) = SETTINGS_AI_SENSOR_TYPE_TEMPERATURE_UNITS & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & Onboard_Analog_Inputs(i).Temperature_settings.Temperature_units & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Onboard_Analog_Inputs)
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Range_min is turned into text by
                ' SYS_SETTINGS_Convert_Double_2_settingsreal_datatype rather than by the &
                ' operator, so that function alone sets the format of the value between the
                ' quotes.
                settings_strarray(index) = SETTINGS_AI_VALUE_AT_LOWER_INPUT & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Analog_Inputs(i).Transducer_settings.Range_min) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Onboard_Analog_Inputs)
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' This pass mirrors the Range_min one. The low and high values of one input are
                ' linked only by their shared input number, because other inputs' lines sit
                ' between them.
                settings_strarray(index) = SETTINGS_AI_VALUE_AT_HIGHER_INPUT & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Analog_Inputs(i).Transducer_settings.Range_max) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Onboard_Analog_Inputs)
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The count line and both point passes below read the same
                ' Calibration_points_count. The number written here therefore equals the number of
                ' point lines each pass writes for this input.
                settings_strarray(index) = SETTINGS_AI_CALIBRATION_POINTS_CONFIG & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & Onboard_Analog_Inputs(i).Calibration_points_count & Chr(34)
                index = index + 1
            End If
        Next

        ' Writes one line per calibration point. The loop bound comes from
        ' Calibration_points_count, so Calibration_points must hold at least that many entries. A
        ' count of 0 writes nothing. Example: input i = 1 with 3 points gives 7,2,0,2,1 through
        ' 7,2,0,2,3.
        For i = 0 To UBound(Onboard_Analog_Inputs)
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                ' The outer Enabled test keeps a disabled input out even when it holds calibration
                ' points, so its points produce no lines in either pass.
                If Onboard_Analog_Inputs(i).Calibration_points_count > 0 Then
                    For j = 0 To Onboard_Analog_Inputs(i).Calibration_points_count - 1
                        ReDim Preserve settings_strarray(index)
                        ' This line has six fields: ID, group, the 0, input number, point number
                        ' and the quoted value. Example: i = 0, j = 1 gives the ID, the group, 0,
                        ' 1, 2 and then the converted System_val.
                        settings_strarray(index) = SETTINGS_AI_AI_CALIBRATION_POINT_SYS_VAL & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & j + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Analog_Inputs(i).Calibration_points(j).System_val) & Chr(34)
                        index = index + 1
                    Next
                End If
            End If
        Next

        ' Corrected values come in a second pass, after the System_val lines for all inputs. A
        ' corrected value is matched to its system value only by the same input and point numbers,
        ' not by its position in the array.
        For i = 0 To UBound(Onboard_Analog_Inputs)
            If Onboard_Analog_Inputs(i).Enabled = 1 Then
                If Onboard_Analog_Inputs(i).Calibration_points_count > 0 Then
                    For j = 0 To Onboard_Analog_Inputs(i).Calibration_points_count - 1
                        ReDim Preserve settings_strarray(index)
                        ' Only the ID and the value source differ from the System_val pass. The
                        ' loop shape is the same, so both passes give the same number of lines for
                        ' each input.
                        settings_strarray(index) = SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL & "," & SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & j + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Analog_Inputs(i).Calibration_points(j).Corrected_val) & Chr(34)
                        index = index + 1
                    Next
                End If
            End If
        Next

        'DI Enables
        For i = 0 To UBound(Onboard_Digital_Inputs)
            ' Digital inputs follow the same rule as analog inputs: a disabled input writes none
            ' of records 9 to 13.
            If Onboard_Digital_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Each enabled digital input also gets its State_mode_settings and
                ' Counter_mode_settings lines, whatever its Working_mode holds, because Enabled is
                ' the only test in these passes.
                settings_strarray(index) = SETTINGS_DI_WORKING_MODE_CONFIG & "," & SETTINGS_CLASS_DIGITAL_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & Onboard_Digital_Inputs(i).Working_mode & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Onboard_Digital_Inputs)
            If Onboard_Digital_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE & "," & SETTINGS_CLASS_DIGITAL_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & Onboard_Digital_Inputs(i).State_mode_settings.StateInversion & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Onboard_Digital_Inputs)
            If Onboard_Digital_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_DI_MODE_COUNTER_PULSE_EDGE & "," & SETTINGS_CLASS_DIGITAL_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & Onboard_Digital_Inputs(i).Counter_mode_settings.Pulse_Edge & Chr(34)
                index = index + 1
            End If
        Next

        ' The record IDs go from 11 straight to 13, because no record 12 line is built here.
        For i = 0 To UBound(Onboard_Digital_Inputs)
            If Onboard_Digital_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Value_per_count goes through the real converter, while the other digital input
                ' values in this section are joined with & as they stand.
                settings_strarray(index) = SETTINGS_DI_MODE_COUNTER_VALUE_STEP & "," & SETTINGS_CLASS_DIGITAL_INPUT_CONFIGURATION & "," & 0 & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Digital_Inputs(i).Counter_mode_settings.Value_per_count) & Chr(34)
                index = index + 1
            End If
        Next

        'Converters
        For i = 0 To UBound(Channels)
            ' Record 17 is written for every channel, enabled or not. Most per-channel records
            ' after it are written only for enabled channels.
            ReDim Preserve settings_strarray(index)
            ' Channel lines have no leading 0 field: the format is ID, group, channel number,
            ' quoted value. Channel i = 0 gives ID,group,1,"…", while an analog input at i = 0
            ' gives ID,group,0,1,"…".
            settings_strarray(index) = SETTINGS_CH_ENABLED & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Enabled & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(Channels)
            ' Records 18 to 25 are written only for channels whose Enabled equals 1.
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The value source config, board and input number are three separate records in
                ' three passes. A reader has to join them by channel number.
                settings_strarray(index) = SETTINGS_CH_VALUE_SOURCE_CONFIG & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Value_source_config & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_BOARD & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Value_source_board & Chr(34)
                index = index + 1
            End If
        Next


        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_NUMBER & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Value_source_input_number & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' An enabled channel gets both its digital and its analog mode settings, whatever
                ' Value_source_config holds, since the only test is Enabled.
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_RECORDING_MODE_CONFIG & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Recording_mode & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Alarm_state_config & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_DELAY & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Alarm_state_delay & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_ALARM_STATE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Generate_alarm_event & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_NORMAL_STATE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Generate_normal_state_event & Chr(34)
                index = index + 1
            End If
        Next

        ' Records 26, 27 and 28, like record 48 further down, are written for every channel. Their
        ' text goes through the Ustring converter first.
        For i = 0 To UBound(Channels)
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype(Channels(i).Digital_mode_settings.Low_state) & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(Channels)
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype(Channels(i).Digital_mode_settings.High_state) & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(Channels)
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype(Channels(i).Analog_mode_settings.Units) & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The analog Recording_mode is a separate record from the digital Recording_mode
                ' written earlier, each in its own pass.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_MODE_CONFIG & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Recording_mode & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Recording_period is joined as stored, with no converter, unlike the value change
                ' step in the next pass.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_PERIOD & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Recording_period & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The threshold, the alarm values, the hysteresis values and the recording limits
                ' in this section all go through the real converter. The period, decimal places,
                ' delays and flags are joined with & as they stand.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_VALUE_CHANGE_STEP & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Recording_val_threshold) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Decimal_places_count is written as its own record. The real converter is called
                ' with the value alone, so this setting plays no part in how the other values here
                ' are turned into text.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_FRACTIONAL_PART_PRECISION & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Decimal_places_count & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Each alarm has a use flag and a value written as separate records. The value
                ' lines are written even when the matching use flag is off.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_USE_MAX_ALARM & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Use_max_alarm & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_USE_MIN_ALARM & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Use_min_alarm & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_MAX_ALARM_VALUE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Max_alarm_value) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_MIN_ALARM_VALUE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Min_alarm_value) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_MAX_ALARM_HYSTERISIS & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Max_alarm_hysteresis) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_MIN_ALARM_HYSTERISIS & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Min_alarm_hysteresis) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The alarm delays are joined as stored, without the real converter used for the
                ' alarm values and hysteresis.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_MAX_ALARM_DELAY & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Max_alarm_delay & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_MIN_ALARM_DELAY & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Min_alarm_delay & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MAX_ALARM_STATE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Generate_max_alarm_event & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MIN_ALARM_STATE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Generate_min_alarm_event & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_NORMAL_STATE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Generate_normal_state_event & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The recording limit use flags and limit values follow the same split as the
                ' alarms: both are written for every enabled channel, whatever the flags hold.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MAX & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Use_max_recording_limit & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MIN & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Use_min_recording_limit & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_MAX_LIMIT_VALUE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Max_recording_limit) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_RECORDING_MIN_LIMIT_VALUE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Channels(i).Analog_mode_settings.Min_recording_limit) & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(Channels)
            ReDim Preserve settings_strarray(index)
            ' The channel label goes through the same converter as the state and unit texts.
            settings_strarray(index) = SETTINGS_CH_NAME & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype(Channels(i).Label) & Chr(34)
            index = index + 1
        Next

        ' Only schedule slots flagged in Event_schedule_enabled are written, with two lines per
        ' slot, one for each l. The day index j (0 to 6) and l (0 to 1) are written 0-based. The
        ' channel and k are written 1-based. Example: channel i = 0, j = 2, k = 0 gives
        ' 50,4,1,2,1,0,"…" and 50,4,1,2,1,1,"…".
        For i = 0 To UBound(Channels)
            ' The day loop is fixed at 0 to 6, so Event_schedule_enabled and Event_schedule need
            ' at least seven entries in their first dimension for every channel.
            For j = 0 To 6
                ' The period bound comes from Schedule_Periods_Per_Day_max_count, not from the
                ' array, so the second dimension of both schedule arrays must reach that count
                ' minus 1.
                For k = 0 To Schedule_Periods_Per_Day_max_count - 1
                    ' A period that is not flagged writes nothing even when its times are set, so
                    ' its times do not appear in the output at all.
                    If Channels(i).Event_schedule_enabled(j, k) Then
                        ' l picks the two times of one period from the third dimension of
                        ' Event_schedule. The pair is written together, so a flagged period gives
                        ' both of its lines or none.
                        For l = 0 To 1
                            ' Only the time of day goes out, and any date part of the value is
                            ' dropped. Example: a value holding 7:05 in the morning becomes
                            ' "07:05:00" on a culture whose time separator is ':'.
                            ReDim Preserve settings_strarray(index)
                            ' HH gives a 24-hour clock. In a custom .NET format, the ':' is the
                            ' current culture's time separator, so the text follows the machine's
                            ' culture settings.
                            settings_strarray(index) = SETTINGS_EVENT_GENERATION_SCHEDULE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & j & "," & k + 1 & "," & l & "," & Chr(34) & Channels(i).Event_schedule(j, k, l).ToString("HH:mm:ss") & Chr(34)
                            index = index + 1
                        Next
                    End If
                Next
            Next
        Next

        'Channel Security Passwords
        ReDim Preserve settings_strarray(index)
        ' Both channel passwords are always written, even when empty. They are written as stored,
        ' without the Ustring converter.
        settings_strarray(index) = SETTINGS_CP_USER_PASSWORD & "," & SETTINGS_CLASS_SECURITY & "," & Chr(34) & CP_User_Password & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        ' The admin password comes straight after the user password. Both are single-value lines
        ' with only the ID and group before the quoted text.
        settings_strarray(index) = SETTINGS_CP_ADMIN_PASSWORD & "," & SETTINGS_CLASS_SECURITY & "," & Chr(34) & CP_Admin_Password & Chr(34)
        index = index + 1

        ' Users with an empty ID are skipped entirely for records 53, 54 and 70 to 73. For the
        ' rest, only contact slots that are not empty are written. The user number stays at the
        ' array position plus 1, so empty users leave gaps.
        For i = 0 To UBound(System_Users)
            ' In Visual Basic, comparing a String that is Nothing with "" counts as equal, so a
            ' user whose ID is Nothing is skipped just like one with an empty ID.
            If System_Users(i).ID <> "" Then
                ' The bound comes from User_Tel_Numbers_count, so each user's Tel_number array
                ' must hold at least that many entries.
                For j = 0 To User_Tel_Numbers_count - 1
                    ' The same rule about Nothing holds for the slot test, so an unset number
                    ' writes no line. Slot numbers keep their position: with only the second slot
                    ' filled, the line carries 2, not 1.
                    If System_Users(i).Tel_number(j) <> "" Then
                        ReDim Preserve settings_strarray(index)
                        settings_strarray(index) = SETTINGS_CONTACT_TEL_NUMBER & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & System_Users(i).Tel_number(j) & Chr(34)
                        index = index + 1
                    End If
                Next
            End If
        Next

        For i = 0 To UBound(System_Users)
            If System_Users(i).ID <> "" Then
                ' The bound comes from User_Email_Address_count, so each user's Email_address
                ' array must hold at least that many entries.
                For j = 0 To User_Email_Address_count - 1
                    If System_Users(i).Email_address(j) <> "" Then
                        ReDim Preserve settings_strarray(index)
                        settings_strarray(index) = SETTINGS_CONTACT_EMAIL_ADDRESS & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & System_Users(i).Email_address(j) & Chr(34)
                        index = index + 1
                    End If
                Next
            End If
        Next


        For i = 0 To UBound(System_Users)
            If System_Users(i).ID <> "" Then
                For j = 0 To User_Email_Address_count - 1
                    If System_Users(i).Email_address(j) <> "" Then
                        ReDim Preserve settings_strarray(index)
                        settings_strarray(index) = SETTINGS_CONTACT_EMAIL_ADDRESS & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & System_Users(i).Email_address(j) & Chr(34)
                        index = index + 1
                    End If
                Next
            End If
        Next

        ' Writes 100 × 5 × 2 = 1000 lines for each of records 55, 56 and 57, including blank
        ' entries. The bounds are fixed, so Channel_Remote_Alarming must reach (99, 4), with two
        ' entries in each list. The channel number comes last here, after the slot and entry
        ' numbers. Example: Channel_Remote_Alarming(0, 2).SMS_to_tel_number(1) gives
        ' 56,6,3,2,1,"…".
        For i = 0 To Channels_max_count - 1
            ' j here is a user slot in Channel_Remote_Alarming. A line is written for each slot
            ' whether or not the matching System_Users entry has an ID, unlike the contact lines
            ' above.
            For j = 0 To System_Users_count - 1
                For k = 0 To User_Tel_Numbers_count - 1
                    ReDim Preserve settings_strarray(index)
                    ' Voice call lines for every channel and user come before any SMS line,
                    ' because each list type has its own triple loop. Example: i = 4, j = 0, k = 1
                    ' gives ID, group, 1, 2, 5, then the quoted number.
                    settings_strarray(index) = SETTINGS_CH_ALARM_VOICE_CALL & "," & SETTINGS_CLASS_ALARM_CONFIGURATION & "," & j + 1 & "," & k + 1 & "," & i + 1 & "," & Chr(34) & Channel_Remote_Alarming(i, j).Voice_call_to_tel_number(k) & Chr(34)
                    index = index + 1
                Next
            Next
        Next

        For i = 0 To Channels_max_count - 1
            For j = 0 To System_Users_count - 1
                For k = 0 To User_Tel_Numbers_count - 1
                    ReDim Preserve settings_strarray(index)
                    settings_strarray(index) = SETTINGS_CH_ALARM_SMS & "," & SETTINGS_CLASS_ALARM_CONFIGURATION & "," & j + 1 & "," & k + 1 & "," & i + 1 & "," & Chr(34) & Channel_Remote_Alarming(i, j).SMS_to_tel_number(k) & Chr(34)
                    index = index + 1
                Next
            Next
        Next

        For i = 0 To Channels_max_count - 1
            For j = 0 To System_Users_count - 1
                ' The email pass bounds k by User_Email_Address_count, while the voice call and
                ' SMS passes use User_Tel_Numbers_count. Email_to_address and the two number lists
                ' must each be sized to their own count.
                For k = 0 To User_Email_Address_count - 1
                    ReDim Preserve settings_strarray(index)
                    settings_strarray(index) = SETTINGS_CH_ALARM_EMAIL & "," & SETTINGS_CLASS_ALARM_CONFIGURATION & "," & j + 1 & "," & k + 1 & "," & i + 1 & "," & Chr(34) & Channel_Remote_Alarming(i, j).Email_to_address(k) & Chr(34)
                    index = index + 1
                Next
            Next
        Next

        'Internal Module Configurations
        ReDim Preserve settings_strarray(index)
        ' Group 7 holds the internal module options. Its records are spread through the output:
        ' 58, 69, 137 and 138, and 149 to 162.
        settings_strarray(index) = SETTINGS_VOICE_CALL_RINGS_TO_ANSWER & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.Rings_to_answer & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        ' The on-board temperature sensor lines have no input number. Only the calibration point
        ' lines below carry an index, and that index is the point number.
        settings_strarray(index) = SETTINGS_TEMPERATURE_SENSOR_UNITS & "," & SETTINGS_CLASS_ON_BOARD_SENSOR_CONFIGURATION & "," & Chr(34) & Onboard_Temperature_Sensor.Temperature_units & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINTS_CONFIG & "," & SETTINGS_CLASS_ON_BOARD_SENSOR_CONFIGURATION & "," & Chr(34) & Onboard_Temperature_Sensor.Calibration_points_count & Chr(34)
        index = index + 1
        ' Writes one line per calibration point, driven by Calibration_points_count, the same as
        ' for the analog inputs. Calibration_points must hold at least that many entries.
        If Onboard_Temperature_Sensor.Calibration_points_count > 0 Then
            For i = 0 To Onboard_Temperature_Sensor.Calibration_points_count - 1
                ReDim Preserve settings_strarray(index)
                ' Here i counts calibration points, not inputs. Example: the second point (i = 1)
                ' gives ID, group, 2 and the converted System_val, with no 0 field as on the
                ' analog input lines.
                settings_strarray(index) = SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_SYS_VAL & "," & SETTINGS_CLASS_ON_BOARD_SENSOR_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Temperature_Sensor.Calibration_points(i).System_val) & Chr(34)
                index = index + 1
            Next
        End If

        ' Corrected values follow all system values and pair with them by point number.
        If Onboard_Temperature_Sensor.Calibration_points_count > 0 Then
            For i = 0 To Onboard_Temperature_Sensor.Calibration_points_count - 1
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_CORRECTED_VAL & "," & SETTINGS_CLASS_ON_BOARD_SENSOR_CONFIGURATION & "," & i + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(Onboard_Temperature_Sensor.Calibration_points(i).Corrected_val) & Chr(34)
                index = index + 1
            Next
        End If

        'Recording variables
        If include_recording_memory_settings = True Then
            ' The recording memory lines are added only when the caller asks for them. Together
            ' they add 1 + 200 = 201 lines.
            ReDim Preserve settings_strarray(index)
            ' ToString is called on System_Events_Blocks directly, so its text is that type's
            ' default form and does not go through the real converter.
            settings_strarray(index) = SETTINGS_SYSTEM_EVENTS_MEMORY_USAGE & "," & SETTINGS_CLASS_RECORDING_MEMORY_CONFIGURATION & "," & Chr(34) & Recording_Memory_Config.System_Events_Blocks.ToString & Chr(34)
            index = index + 1
        End If
        ' The flag is tested a second time with the same value. The single events line and the
        ' per-channel lines therefore appear together or not at all.
        If include_recording_memory_settings = True Then
            ' The loop runs to Channels_max_count - 1, not UBound(Channels), so the number of
            ' memory lines depends on that count and not on how many entries Channels holds.
            For i = 0 To Channels_max_count - 1
                ReDim Preserve settings_strarray(index)
                ' The fourth field tells the two block counts apart: 0 is record blocks and 1 is
                ' event blocks. Both arrays must hold 100 entries.
                settings_strarray(index) = SETTINGS_CHANNEL_MEMORY_USAGE & "," & SETTINGS_CLASS_RECORDING_MEMORY_CONFIGURATION & "," & i + 1 & ",0," & Chr(34) & Recording_Memory_Config.Channel_Records_Blocks(i).ToString & Chr(34)
                index = index + 1
                ReDim Preserve settings_strarray(index)
                ' Both lines of a pair carry the same channel number, i + 1. With i = 0 they are
                ' ID,group,1,0,"…" and ID,group,1,1,"…".
                settings_strarray(index) = SETTINGS_CHANNEL_MEMORY_USAGE & "," & SETTINGS_CLASS_RECORDING_MEMORY_CONFIGURATION & "," & i + 1 & ",1," & Chr(34) & Recording_Memory_Config.Channel_Events_Blocks(i).ToString & Chr(34)
                index = index + 1
            Next
        End If

        ' Records 66, 67 and 68 write 5 × 2 lines each, including blank entries.
        For i = 0 To System_Users_count - 1
            For j = 0 To User_Tel_Numbers_count - 1
                ReDim Preserve settings_strarray(index)
                ' The system alarm lines have the same shape as the channel alarm lines but no
                ' channel field: ID, group, user slot, entry number, quoted value. Example: user i
                ' = 1, entry j = 0 gives ID,group,2,1,"…".
                settings_strarray(index) = SETTINGS_SYSTEM_ALARM_VOICE_CALL & "," & SETTINGS_CLASS_ALARM_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & System_Remote_Alarming(i).Voice_call_to_tel_number(j) & Chr(34)
                index = index + 1
            Next
        Next

        For i = 0 To System_Users_count - 1
            For j = 0 To User_Tel_Numbers_count - 1
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_SYSTEM_ALARM_SMS & "," & SETTINGS_CLASS_ALARM_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & System_Remote_Alarming(i).SMS_to_tel_number(j) & Chr(34)
                index = index + 1
            Next
        Next

        For i = 0 To System_Users_count - 1
            For j = 0 To User_Email_Address_count - 1
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_SYSTEM_ALARM_EMAIL & "," & SETTINGS_CLASS_ALARM_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & System_Remote_Alarming(i).Email_to_address(j) & Chr(34)
                index = index + 1
            Next
        Next

        ReDim Preserve settings_strarray(index)
        ' This is written as a single value with no index, separately from the other group 7
        ' records.
        settings_strarray(index) = SETTINGS_MODULE_INSTALLED & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_installed & Chr(34)
        index = index + 1

        'System Rec Call Passwords
        For i = 0 To UBound(System_Users)

            ' Records 70 to 73 are written only for users whose ID is not empty. The password,
            ' voice call ID and PIN are written as stored.
            If System_Users(i).ID <> "" Then
                ReDim Preserve settings_strarray(index)
                ' The ID itself is written as the user's line here. A user without an ID gets no
                ' ID, password, voice call ID or PIN lines, but still gets the cancel flag and
                ' retries lines.
                settings_strarray(index) = SETTINGS_CONTACT_UN & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & System_Users(i).ID & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(System_Users)
            If System_Users(i).ID <> "" Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CONTACT_PW & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & System_Users(i).Password & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(System_Users)
            If System_Users(i).ID <> "" Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CONTACT_VOICE_CALL_UN & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & System_Users(i).Voice_call_ID & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(System_Users)
            If System_Users(i).ID <> "" Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CONTACT_VOICE_CALL_PW & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & System_Users(i).Voice_call_PIN & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(System_Users)
            ' Record 74 is written for every user, including those with an empty ID, unlike
            ' records 70 to 73.
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_CONTACT_FLG_VOICE_CALL_CANCEL_OTHER_RECIPIENTS & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & System_Users(i).Flag_voice_call_cancel_recipients & Chr(34)
            index = index + 1
        Next
        ' The system name line is left out completely when the name is empty.
        If MISC_System_Name <> "" Then
            ReDim Preserve settings_strarray(index)
            ' The name goes through the same converter as the channel labels.
            settings_strarray(index) = SETTINGS_MISC_SYSTEM_NAME & "," & SETTINGS_CLASS_MISC_CONFIGURATION & "," & Chr(34) & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype(MISC_System_Name) & Chr(34)
            index = index + 1
        End If

        ' Both the digital and the analog normal-state delay are written for each enabled channel,
        ' whatever mode the channel uses.
        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_NORMAL_STATE_DELAY & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Normal_state_delay & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' These two delay records sit far from the other channel mode records in the
                ' output. A reader cannot count on all of a channel's lines being next to each
                ' other and must match them by channel number.
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_NORMAL_STATE_DELAY & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Normal_state_delay & Chr(34)
                index = index + 1
            End If
        Next
        'Modbus Remote Inputs Data
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            ReDim Preserve settings_strarray(index)
            ' Record 81 is written for every Modbus remote input. Records 82 to 106, 132 to 136
            ' and 163 to 166 are written only for enabled inputs.
            settings_strarray(index) = SETTINGS_MODBRI_MODBRI_ENABLED & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Enabled & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Protocol is written for every enabled remote input. The serial slave address in
                ' the next pass is also written whatever Protocol holds, since only Enabled is
                ' tested.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_COM_MODE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Protocol & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_MODE_SERIAL_SLAVE_ADDRESS & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Serial_Slave_Address & Chr(34)
                index = index + 1
            End If
        Next


        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Register_Address is joined as stored, with no conversion.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_REGISTER_START_ADDRESS & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Register_Address & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Register_Data_Type comes from Analog_Settings, but it is written for every
                ' enabled input whatever Value_Type says, like the other fields in this section.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRAI_REGISTER_DATA_TYPE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Analog_Settings.Register_Data_Type & Chr(34)
                index = index + 1
            End If
        Next

        ' The record IDs go from 85 straight to 87, because no record 86 line is built here.
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_REGISTER_WORD_ORDER & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Word_Order & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The count line and both point passes read the same Calibration_points_count, as
                ' for the on-board analog inputs, so the count always matches the point lines.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINTS_CONFIG & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points_count & Chr(34)
                index = index + 1
            End If
        Next

        ' Writes one calibration line per point, with the count taken from
        ' Calibration_points_count. Calibration_points must hold at least that many entries.
        ' Record 90 repeats the same loop for the corrected values.
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                If MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points_count > 0 Then
                    For j = 0 To MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points_count - 1
                        ReDim Preserve settings_strarray(index)
                        ' Example: remote input i = 3 with two points gives ID,group,4,1 and
                        ' ID,group,4,2, each followed by a converted value. There is no 0 field
                        ' before the input number, unlike the on-board analog inputs.
                        settings_strarray(index) = SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_SYS_VAL & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points(j).System_val) & Chr(34)
                        index = index + 1
                    Next
                End If
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                If MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points_count > 0 Then
                    For j = 0 To MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points_count - 1
                        ReDim Preserve settings_strarray(index)
                        settings_strarray(index) = SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_CORRECTED_VAL & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(MODBUS_Remote_Inputs(i).Analog_Settings.Calibration_points(j).Corrected_val) & Chr(34)
                        index = index + 1
                    Next
                End If
            End If
        Next

        ' Records 91 to 94 are written for every serial port. The stop bits for each port follow
        ' later as record 102.
        For i = 0 To UBound(Serial_Ports)
            ReDim Preserve settings_strarray(index)
            ' Serial ports have no Enabled test, so each port in Serial_Ports writes its mode,
            ' rate, parity and flow control here and its stop bits later.
            settings_strarray(index) = SETTINGS_SP_SP_MODE & "," & SETTINGS_CLASS_SERIAL_PORT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Serial_Ports(i).Working_Mode & Chr(34)
            index = index + 1
        Next
        For i = 0 To UBound(Serial_Ports)
            ReDim Preserve settings_strarray(index)
            ' Baud_Rate is joined as stored, so whatever number the field holds goes out
            ' unchanged.
            settings_strarray(index) = SETTINGS_SP_SP_BPS & "," & SETTINGS_CLASS_SERIAL_PORT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Serial_Ports(i).Baud_Rate & Chr(34)
            index = index + 1
        Next
        For i = 0 To UBound(Serial_Ports)
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_SP_SP_PARITY & "," & SETTINGS_CLASS_SERIAL_PORT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Serial_Ports(i).Parity & Chr(34)
            index = index + 1
        Next
        For i = 0 To UBound(Serial_Ports)
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_SP_SP_FLOW_CONTROL & "," & SETTINGS_CLASS_SERIAL_PORT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Serial_Ports(i).Flow_Control & Chr(34)
            index = index + 1
        Next

        ' This pass runs on its own after the serial port lines, not next to the other value
        ' source records near the start. Its lines still carry the channel number, i + 1.
        For i = 0 To UBound(Channels)
            If Channels(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Like records 18 to 20, this value source field is written only for enabled
                ' channels.
                settings_strarray(index) = SETTINGS_CH_VALUE_SOURCE_MODBRI_NUMBER & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Value_source_MODBRI_number & Chr(34)
                index = index + 1
            End If
        Next


        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Value_Type is written for every enabled input, but none of the passes in this
                ' method read it to choose which fields to write.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_TYPE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Value_Type & Chr(34)
                index = index + 1
            End If
        Next

        ' All four master values are joined with & as stored, each as ID, group and the quoted
        ' value.
        ReDim Preserve settings_strarray(index)
        ' The Modbus master settings (records 97 to 100) are single values with no index.
        settings_strarray(index) = SETTINGS_MODBM_SCAN_INTERVAL & "," & SETTINGS_CLASS_MODBUS_MASTER_CONFIGURATION & "," & Chr(34) & MODBUS_Master_settings.Scan_Interval & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_MODBM_SERIAL_ATTEMPTS & "," & SETTINGS_CLASS_MODBUS_MASTER_CONFIGURATION & "," & Chr(34) & MODBUS_Master_settings.Serial_Mode_Attempts & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_MODBM_SERIAL_MAX_RESPONSE_TIME & "," & SETTINGS_CLASS_MODBUS_MASTER_CONFIGURATION & "," & Chr(34) & MODBUS_Master_settings.Serial_Mode_Max_Response_Time & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_MODBM_SERIAL_DELAY_BETWEEN_COMMANDS & "," & SETTINGS_CLASS_MODBUS_MASTER_CONFIGURATION & "," & Chr(34) & MODBUS_Master_settings.Serial_Mode_Delay_Between_Commands & Chr(34)
        index = index + 1

        ' This value goes through the real converter, like the analog calibration values. The
        ' digital error state further down uses ToString instead.
        ReDim Preserve settings_strarray(index)
        ' This error value belongs to group 12 but has no index field, because one value covers
        ' all remote inputs.
        settings_strarray(index) = SETTINGS_MODBRI_MODBRAI_ERROR_VALUE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & Chr(34) & SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(MODBUS_Remote_Analog_Input_Error_Value) & Chr(34)
        index = index + 1

        For i = 0 To UBound(Serial_Ports)
            ReDim Preserve settings_strarray(index)
            ' The stop bits come in a separate pass from the other port records and join them by
            ' port number.
            settings_strarray(index) = SETTINGS_SP_SP_STOP_BITS & "," & SETTINGS_CLASS_SERIAL_PORT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Serial_Ports(i).Stop_Bits & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The analog Command and the digital Command are both written for every enabled
                ' remote input, whatever its Value_Type.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRAI_COMMAND & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Analog_Settings.Command & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRDI_COMMAND & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Digital_Settings.Command & Chr(34)
                index = index + 1
            End If
        Next

        ReDim Preserve settings_strarray(index)
        ' The digital error state is one value for all remote inputs, like the analog error value
        ' above, and is turned into text by its own ToString.
        settings_strarray(index) = SETTINGS_MODBRI_MODBRDI_ERROR_STATE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & Chr(34) & MODBUS_Remote_Digital_Input_Error_State.ToString & Chr(34)
        index = index + 1

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Invert_Input_State_flag is converted with ToString, so its text is that field
                ' type's default form.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRDI_INVERT_INPUT_STATE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Digital_Settings.Invert_Input_State_flag.ToString & Chr(34)
                index = index + 1
            End If
        Next

        ' The hostname line is written only when a hostname is set. Group 16 also carries records
        ' 114 and 115, which are always written.
        If Network_Services_settings.Local_hostname <> "" Then
            ReDim Preserve settings_strarray(index)
            ' The hostname is joined as stored, without the Ustring converter used for channel
            ' labels.
            settings_strarray(index) = SETTINGS_NETWORK_LOCAL_HOST_NAME & "," & SETTINGS_CLASS_NETWORK_SERVICES & "," & Chr(34) & Network_Services_settings.Local_hostname & Chr(34)
            index = index + 1
        End If

        ReDim Preserve settings_strarray(index)
        ' The Ethernet fields are written as stored. Nothing here checks their format.
        settings_strarray(index) = SETTINGS_ETHERNET_LOCAL_IP & "," & SETTINGS_CLASS_ETHERNET_CONFIGURATION & "," & Chr(34) & Ethernet_settings.Local_IP_address & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_ETHERNET_SUBNET_MASK & "," & SETTINGS_CLASS_ETHERNET_CONFIGURATION & "," & Chr(34) & Ethernet_settings.Subnet_mask & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_ETHERNET_DEFAULT_GATEWAY & "," & SETTINGS_CLASS_ETHERNET_CONFIGURATION & "," & Chr(34) & Ethernet_settings.Default_gateway & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_ETHERNET_PRIMARY_DNS & "," & SETTINGS_CLASS_ETHERNET_CONFIGURATION & "," & Chr(34) & Ethernet_settings.Primary_DNS & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_ETHERNET_SECONDARY_DNS & "," & SETTINGS_CLASS_ETHERNET_CONFIGURATION & "," & Chr(34) & Ethernet_settings.Secondary_DNS & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        ' The address lines above are written even when Use_DHCP is set, since nothing here tests
        ' it.
        settings_strarray(index) = SETTINGS_ETHERNET_DHCP_ENABLED & "," & SETTINGS_CLASS_ETHERNET_CONFIGURATION & "," & Chr(34) & Ethernet_settings.Use_DHCP & Chr(34)
        index = index + 1

        ReDim Preserve settings_strarray(index)
        ' CP_enabled and CP_tcp_port are written every time, even when CP_enabled is off, unlike
        ' the hostname in the same group.
        settings_strarray(index) = SETTINGS_NETWORK_CP_TCP_ENABLED & "," & SETTINGS_CLASS_NETWORK_SERVICES & "," & Chr(34) & Network_Services_settings.CP_enabled & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        ' The port is joined as stored, and nothing here checks its range.
        settings_strarray(index) = SETTINGS_NETWORK_CP_TCP_PORT & "," & SETTINGS_CLASS_NETWORK_SERVICES & "," & Chr(34) & Network_Services_settings.CP_tcp_port & Chr(34)
        index = index + 1

        ' Records 116 to 119 are written for any channel, enabled or not, as long as the voice
        ' text is not empty. The text goes in without the Ustring converter.
        For i = 0 To UBound(Channels)
            ' An enabled channel with an empty voice text gets no line for it. A missing line
            ' therefore means empty text, not a disabled channel.
            If Channels(i).Digital_mode_settings.Low_state_voice <> "" Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.Low_state_voice & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(Channels)
            If Channels(i).Digital_mode_settings.High_state_voice <> "" Then
                ReDim Preserve settings_strarray(index)
                ' High_state_voice is tested on its own, apart from Low_state_voice, so a channel
                ' can have either of the two lines without the other.
                settings_strarray(index) = SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Digital_mode_settings.High_state_voice & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(Channels)
            If Channels(i).Analog_mode_settings.Units_voice <> "" Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Analog_mode_settings.Units_voice & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(Channels)
            ' Label_voice is tested on its own, so a channel can have a voice name line without
            ' any other voice line, or the reverse.
            If Channels(i).Label_voice <> "" Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_CH_NAME_VOICE & "," & SETTINGS_CLASS_CHANNEL_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Channels(i).Label_voice & Chr(34)
                index = index + 1
            End If
        Next
        ' The voice name is left out when empty, the same as the system name in record 78.
        If MISC_System_Name_voice <> "" Then
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_MISC_SYSTEM_NAME_VOICE & "," & SETTINGS_CLASS_MISC_CONFIGURATION & "," & Chr(34) & MISC_System_Name_voice & Chr(34)
            index = index + 1
        End If

        ' The address, mask, value and command for fault detection follow in separate passes. They
        ' are written for every enabled input even when sensor_fault_detection_flag is off.
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Records 132 to 136 follow record 120 in the output. The IDs in between are not
                ' written here.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_FLAG & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).sensor_fault_detection_flag & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_ADDRESS & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).sfd_address & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' sfd_register_mask and sfd_register_value are joined as stored, with no
                ' conversion.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_MASK & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).sfd_register_mask & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_VALUE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).sfd_register_value & Chr(34)
                index = index + 1
            End If
        Next

        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_COMMAND & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).sfd_command & Chr(34)
                index = index + 1
            End If
        Next

        'vc settings
        ReDim Preserve settings_strarray(index)
        ' The two sensitivity values are single lines of the internal module group, with no index.
        settings_strarray(index) = SETTINGS_VOICE_CALL_DTMF_RX_SENSITIVITY & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_DTMF_RX_sensitivity & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_TONE_RX_SENSITIVITY & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_TONE_RX_sensitivity & Chr(34)
        index = index + 1

        'alert configuration
        For i = 0 To UBound(Onboard_Relay_Config)
            ' Every relay gets its function line, and its trigger, working mode and timeout lines
            ' in the later passes, whatever Funct holds.
            ReDim Preserve settings_strarray(index)
            ' Records 139 and 141 to 143 are written for every relay.
            settings_strarray(index) = SETTINGS_RELAY_FUNCTION & "," & SETTINGS_CLASS_RELAY_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Onboard_Relay_Config(i).Funct & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(Onboard_Relay_Config)
            ' The number of record 140 lines follows each relay's own
            ' Function_alarm_channel_trigger bound, so relays may give different counts.
            For j = 0 To UBound(Onboard_Relay_Config(i).Function_alarm_channel_trigger)
                ReDim Preserve settings_strarray(index)
                ' Example: relay i = 1, trigger j = 0 gives ID,group,2,1,"…". A relay whose
                ' trigger array has no entries gives a UBound of -1 and writes no trigger lines.
                settings_strarray(index) = SETTINGS_RELAY_FUNCTION_ALARM_CHANNEL_TRIGGER & "," & SETTINGS_CLASS_RELAY_CONFIGURATION & "," & i + 1 & "," & j + 1 & "," & Chr(34) & Onboard_Relay_Config(i).Function_alarm_channel_trigger(j) & Chr(34)
                index = index + 1
            Next
        Next

        For i = 0 To UBound(Onboard_Relay_Config)
            ReDim Preserve settings_strarray(index)
            ' Each relay has one system trigger line, so this record has only the relay index.
            settings_strarray(index) = SETTINGS_RELAY_FUNCTION_ALARM_SYSTEM_TRIGGER & "," & SETTINGS_CLASS_RELAY_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Onboard_Relay_Config(i).Function_alarm_system_trigger & Chr(34)
            index = index + 1
        Next


        For i = 0 To UBound(Onboard_Relay_Config)
            ReDim Preserve settings_strarray(index)
            settings_strarray(index) = SETTINGS_RELAY_FUNCTION_ALARM_WORKING_MODE & "," & SETTINGS_CLASS_RELAY_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Onboard_Relay_Config(i).Function_alarm_working_mode & Chr(34)
            index = index + 1
        Next

        For i = 0 To UBound(Onboard_Relay_Config)
            ReDim Preserve settings_strarray(index)
            ' The timeout is joined as stored, with no converter.
            settings_strarray(index) = SETTINGS_RELAY_FUNCTION_ALARM_MODE_TIMEOUT_SECONDS & "," & SETTINGS_CLASS_RELAY_CONFIGURATION & "," & i + 1 & "," & Chr(34) & Onboard_Relay_Config(i).Function_alarm_mode_timeout_seconds & Chr(34)
            index = index + 1
        Next

        ReDim Preserve settings_strarray(index)
        ' The buzzer records (144 to 148) have no relay index. Record 145 carries only the trigger
        ' number.
        settings_strarray(index) = SETTINGS_BUZZER_FUNCTION & "," & SETTINGS_CLASS_BUZZER_CONFIGURATION & "," & Chr(34) & Buzzer_Config.Funct & Chr(34)
        index = index + 1
        ' The number of buzzer trigger lines follows the array's own bound, not a fixed constant.
        For j = 0 To UBound(Buzzer_Config.Function_alarm_channel_trigger)
            ReDim Preserve settings_strarray(index)
            ' Only j + 1 indexes these lines. Example: trigger j = 2 gives ID,group,3,"…".
            settings_strarray(index) = SETTINGS_BUZZER_CHANNEL_TRIGGER & "," & SETTINGS_CLASS_BUZZER_CONFIGURATION & "," & j + 1 & "," & Chr(34) & Buzzer_Config.Function_alarm_channel_trigger(j) & Chr(34)
            index = index + 1
        Next
        ReDim Preserve settings_strarray(index)
        ' The buzzer system trigger, working mode and timeout are single values with no index,
        ' unlike their per-relay forms.
        settings_strarray(index) = SETTINGS_BUZZER_SYSTEM_TRIGGER & "," & SETTINGS_CLASS_BUZZER_CONFIGURATION & "," & Chr(34) & Buzzer_Config.Function_alarm_system_trigger & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_BUZZER_WORKING_MODE & "," & SETTINGS_CLASS_BUZZER_CONFIGURATION & "," & Chr(34) & Buzzer_Config.Function_alarm_working_mode & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_BUZZER_MODE_TIMEOUT_SECONDS & "," & SETTINGS_CLASS_BUZZER_CONFIGURATION & "," & Chr(34) & Buzzer_Config.Function_alarm_mode_timeout_seconds & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        ' The voice call flags from here to the channel number are single values of the internal
        ' module group. They come after the buzzer lines, although the rings-to-answer and
        ' sensitivity lines of the same group were written earlier.
        settings_strarray(index) = SETTINGS_VOICE_CALL_TODAY_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_today_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_DURATION_SECONDS_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_duration_seconds_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_VALUE_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_analog_alarm_value_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_LIMIT_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_analog_alarm_limit_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_DURATION_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_analog_alarm_duration_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_VALUE_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_analog_normal_value_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_LIMIT_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_analog_normal_limit_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_DURATION_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_analog_normal_duration_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_DIGITAL_ALARM_DURATION_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_digital_alarm_duration_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_EVENT_DIGITAL_NORMAL_DURATION_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_event_digital_normal_duration_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_LIMIT_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_realtime_analog_alarm_limit_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_DURATION_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_realtime_analog_alarm_duration_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        settings_strarray(index) = SETTINGS_VOICE_CALL_REALTIME_DIGITAL_ALARM_DURATION_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_realtime_digital_alarm_duration_flg & Chr(34)
        index = index + 1
        ReDim Preserve settings_strarray(index)
        ' VC_channel_number is joined as stored, with no index.
        settings_strarray(index) = SETTINGS_VOICE_CALL_CHANNEL_NUMBER_FLG & "," & SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION & "," & Chr(34) & Internal_module_configuration.VC_channel_number & Chr(34)
        index = index + 1

        'mb extra
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' These four passes add more lines to the remote input settings written earlier. A
                ' reader joins them to the rest by input number, since they come near the end.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_CMD_COIL_QUANTITY & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).sfd_cmd_coil_quantity & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' Cmd_coil_quantity of Digital_Settings is a separate record from
                ' sfd_cmd_coil_quantity in the previous pass, and both are written for each
                ' enabled input.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRDI_CMD_COIL_QUANTITY & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Digital_Settings.Cmd_coil_quantity & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                ' The digital register mask and value come in two passes of the same shape, so
                ' each enabled input gets exactly one of each.
                settings_strarray(index) = SETTINGS_MODBRI_MODBRDI_REGISTER_MASK & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Digital_Settings.Register_mask & Chr(34)
                index = index + 1
            End If
        Next
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            If MODBUS_Remote_Inputs(i).Enabled = 1 Then
                ReDim Preserve settings_strarray(index)
                settings_strarray(index) = SETTINGS_MODBRI_MODBRDI_REGISTER_VALUE & "," & SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & MODBUS_Remote_Inputs(i).Digital_Settings.Register_value & Chr(34)
                index = index + 1
            End If
        Next

        ' Record 168 is written for every user, including those with an empty ID.
        For i = 0 To UBound(System_Users)
            ReDim Preserve settings_strarray(index)
            ' This is the last line written. The retries value is joined as stored for every user,
            ' with no ID test.
            settings_strarray(index) = SETTINGS_CONTACT_VOICE_CALL_RETRIES & "," & SETTINGS_CLASS_CONTACT_CONFIGURATION & "," & i + 1 & "," & Chr(34) & System_Users(i).Voice_call_retries & Chr(34)
            index = index + 1
        Next


        ' Returns the number of lines, which equals settings_strarray.Length. Record 1 and the two
        ' channel passwords are always written, so the result is never 0.
        Return index
    End Function

#End Region

End Class
