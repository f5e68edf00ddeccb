Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form


#Region "System Settings Parsing"
    ''' <summary>
    ''' Reverse of SYS_SETTINGS_Make_Settings_String_Array: stores the value of one setting line
    ''' where that function reads it. Returns False for a line that fails
    ''' SYS_SETTINGS_Check_Setting_Validity, names an index the form does not hold or carries a
    ''' value its field cannot take. Valid settings the form does not hold are accepted and
    ''' ignored. The writer leaves out disabled onboard inputs and schedule slots, so a line for
    ''' one of them enables it.
    ''' </summary>
    Private Function SYS_SETTINGS_Parse_Setting_String(ByRef setting_str As String) As Boolean
        ' The validity check receives this variable, and the code below then uses it twice:
        ' settingNumber - 1 is the row of Setting_Info_Table that controls how the line is split,
        ' and settingNumber itself picks the field to store.
        Dim settingNumber As Integer
        Dim coma_separated_string() As String
        Dim value As String
        ' Four slots, n(0) to n(3), hold one index field each. A setting with fewer index fields
        ' leaves the later slots at 0, so each case must read only the slots its setting actually
        ' writes.
        Dim n(3) As Integer
        Dim x As Integer

        ' A line the check rejects is never split or stored, so every field of the form keeps its
        ' current value.
        If Not SYS_SETTINGS_Check_Setting_Validity(setting_str, settingNumber) Then
            Return False
        End If

        ' As in UpdateDB_from_SystemSettings: number, group, index fields, then the quoted value.
        coma_separated_string = Split(setting_str, ",", Setting_Info_Table(settingNumber - 1, 0) + 2)
        ' The value is always the last part, however many index fields come before it.
        value = coma_separated_string(UBound(coma_separated_string))
        ' This drops the first and last character, which are the quotes around the value; a
        ' written "25" becomes 25.
        value = Mid(value, 2, Len(value) - 2)

        ' From here on the code converts text. A non-numeric index field, an index outside one of
        ' the form's arrays, or a value the target field cannot take throws, and the handler turns
        ' that into False.
        Try
            ' n holds the index fields as written, mostly array position + 1.
            For x = 2 To UBound(coma_separated_string) - 1
                ' The index fields are parts 2 through the second-to-last. A setting with no index
                ' fields has UBound 2, so the loop body never runs and n stays all zeros.
                n(x - 2) = CInt(coma_separated_string(x))
            Next

            ' There is one case per setting number, and a valid number with no case here stores
            ' nothing and still returns True. Plain assignments from value rely on the implicit
            ' String conversion to the field's type, so a value such as abc for a numeric field
            ' throws and ends as False.
            Select Case settingNumber
                Case SETTINGS_RTC_FOLLOW_DAYLIGHT_SAVING_CHANGES
                    RTC_config.Flag_Follow_DST = value

                ' This is a range case: every setting number between these two constants lands
                ' here, and the inner Select picks the field. A number in the range that the inner
                ' Select does not name only sets Enabled.
                Case SETTINGS_AI_SENSOR_TYPE To SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL
                    ' The first index field is the board; only the onboard inputs (0) are held.
                    If n(0) <> 0 Then Return False
                    ' The second index field is the 1-based input number, so input 1 is element 0.
                    With Onboard_Analog_Inputs(n(1) - 1)
                        Select Case settingNumber
                            Case SETTINGS_AI_SENSOR_TYPE
                                .Sensor_type = value
                            Case SETTINGS_AI_SENSOR_TYPE_TEMPERATURE_UNITS
                                .Temperature_settings.Temperature_units = value
                            Case SETTINGS_AI_VALUE_AT_LOWER_INPUT
                                .Transducer_settings.Range_min = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                            Case SETTINGS_AI_VALUE_AT_HIGHER_INPUT
                                .Transducer_settings.Range_max = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                            Case SETTINGS_AI_CALIBRATION_POINTS_CONFIG
                                ' The writer reads this many points from Calibration_points.
                                If CInt(value) > UBound(.Calibration_points) + 1 Then Return False
                                .Calibration_points_count = value
                            Case SETTINGS_AI_AI_CALIBRATION_POINT_SYS_VAL
                                ' The third index field is the 1-based calibration point, so point
                                ' 3 writes element 2.
                                .Calibration_points(n(2) - 1).System_val = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                            Case SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL
                                .Calibration_points(n(2) - 1).Corrected_val = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                        End Select
                        ' Enabled is set last, so a line whose index or value throws before this
                        ' point leaves the input's Enabled flag untouched.
                        .Enabled = 1
                    End With

                ' Digital inputs use the same board and input index fields as the analog ones, but
                ' their cases are listed one by one rather than as a range.
                Case SETTINGS_DI_WORKING_MODE_CONFIG, SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE, SETTINGS_DI_MODE_COUNTER_PULSE_EDGE, SETTINGS_DI_MODE_COUNTER_VALUE_STEP
                    If n(0) <> 0 Then Return False
                    With Onboard_Digital_Inputs(n(1) - 1)
                        Select Case settingNumber
                            Case SETTINGS_DI_WORKING_MODE_CONFIG
                                .Working_mode = value
                            Case SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE
                                .State_mode_settings.StateInversion = value
                            Case SETTINGS_DI_MODE_COUNTER_PULSE_EDGE
                                .Counter_mode_settings.Pulse_Edge = value
                            Case SETTINGS_DI_MODE_COUNTER_VALUE_STEP
                                .Counter_mode_settings.Value_per_count = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                        End Select
                        ' As with the analog inputs, the flag is set only after the chosen field
                        ' has taken the value.
                        .Enabled = 1
                    End With

                ' From here on, channel settings take the 1-based channel number from the first
                ' index field. A channel field of 0 indexes element -1, which throws and returns
                ' False.
                Case SETTINGS_CH_ENABLED
                    Channels(n(0) - 1).Enabled = value
                Case SETTINGS_CH_VALUE_SOURCE_CONFIG
                    Channels(n(0) - 1).Value_source_config = value
                Case SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_BOARD
                    Channels(n(0) - 1).Value_source_board = value
                Case SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_NUMBER
                    Channels(n(0) - 1).Value_source_input_number = value
                Case SETTINGS_CH_MODE_DIGITAL_RECORDING_MODE_CONFIG
                    Channels(n(0) - 1).Digital_mode_settings.Recording_mode = value
                Case SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG
                    Channels(n(0) - 1).Digital_mode_settings.Alarm_state_config = value
                Case SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_DELAY
                    Channels(n(0) - 1).Digital_mode_settings.Alarm_state_delay = value
                Case SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_ALARM_STATE
                    Channels(n(0) - 1).Digital_mode_settings.Generate_alarm_event = value
                Case SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_NORMAL_STATE
                    Channels(n(0) - 1).Digital_mode_settings.Generate_normal_state_event = value
                Case SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION
                    ' Text descriptions are passed to
                    ' SYS_SETTINGS_Convert_settingsUstring_datatype_2_string, with the target
                    ' field as its first argument, instead of being assigned directly. The _VOICE
                    ' variants further down are assigned from value directly.
                    SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(Channels(n(0) - 1).Digital_mode_settings.Low_state, value)
                Case SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION
                    SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(Channels(n(0) - 1).Digital_mode_settings.High_state, value)
                Case SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION
                    SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(Channels(n(0) - 1).Analog_mode_settings.Units, value)
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_MODE_CONFIG
                    Channels(n(0) - 1).Analog_mode_settings.Recording_mode = value
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_PERIOD
                    ' The period is a plain value, converted implicitly, unlike the threshold on
                    ' the next case.
                    Channels(n(0) - 1).Analog_mode_settings.Recording_period = value
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_VALUE_CHANGE_STEP
                    ' Real-valued settings such as thresholds, alarm values, hysteresis, limits
                    ' and calibration values go through
                    ' SYS_SETTINGS_Parse_settingsreal_datatype_2_Double rather than implicit
                    ' conversion.
                    Channels(n(0) - 1).Analog_mode_settings.Recording_val_threshold = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_MODE_ANALOG_FRACTIONAL_PART_PRECISION
                    Channels(n(0) - 1).Analog_mode_settings.Decimal_places_count = value
                Case SETTINGS_CH_MODE_ANALOG_USE_MAX_ALARM
                    Channels(n(0) - 1).Analog_mode_settings.Use_max_alarm = value
                Case SETTINGS_CH_MODE_ANALOG_USE_MIN_ALARM
                    Channels(n(0) - 1).Analog_mode_settings.Use_min_alarm = value
                Case SETTINGS_CH_MODE_ANALOG_MAX_ALARM_VALUE
                    Channels(n(0) - 1).Analog_mode_settings.Max_alarm_value = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_MODE_ANALOG_MIN_ALARM_VALUE
                    Channels(n(0) - 1).Analog_mode_settings.Min_alarm_value = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_MODE_ANALOG_MAX_ALARM_HYSTERISIS
                    Channels(n(0) - 1).Analog_mode_settings.Max_alarm_hysteresis = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_MODE_ANALOG_MIN_ALARM_HYSTERISIS
                    Channels(n(0) - 1).Analog_mode_settings.Min_alarm_hysteresis = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_MODE_ANALOG_MAX_ALARM_DELAY
                    Channels(n(0) - 1).Analog_mode_settings.Max_alarm_delay = value
                Case SETTINGS_CH_MODE_ANALOG_MIN_ALARM_DELAY
                    Channels(n(0) - 1).Analog_mode_settings.Min_alarm_delay = value
                Case SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MAX_ALARM_STATE
                    Channels(n(0) - 1).Analog_mode_settings.Generate_max_alarm_event = value
                Case SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MIN_ALARM_STATE
                    Channels(n(0) - 1).Analog_mode_settings.Generate_min_alarm_event = value
                Case SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_NORMAL_STATE
                    Channels(n(0) - 1).Analog_mode_settings.Generate_normal_state_event = value
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MAX
                    Channels(n(0) - 1).Analog_mode_settings.Use_max_recording_limit = value
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MIN
                    Channels(n(0) - 1).Analog_mode_settings.Use_min_recording_limit = value
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_MAX_LIMIT_VALUE
                    Channels(n(0) - 1).Analog_mode_settings.Max_recording_limit = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_MODE_ANALOG_RECORDING_MIN_LIMIT_VALUE
                    Channels(n(0) - 1).Analog_mode_settings.Min_recording_limit = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_CH_NAME
                    ' The channel label goes through the same text helper as the state and unit
                    ' descriptions above.
                    SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(Channels(n(0) - 1).Label, value)

                Case SETTINGS_EVENT_GENERATION_SCHEDULE
                    ' Channel and slot are written 1-based, the day and the start/end field 0-based.
                    Channels(n(0) - 1).Event_schedule(n(1), n(2) - 1, n(3)) = Date.ParseExact(value, "HH:mm:ss", Nothing)
                    ' The slot is marked enabled only after the time has parsed. The flag covers
                    ' the day and slot pair, so a line for either the start or the end time
                    ' enables the slot.
                    Channels(n(0) - 1).Event_schedule_enabled(n(1), n(2) - 1) = True

                Case SETTINGS_CP_USER_PASSWORD
                    ' Both passwords are stored as given, and no index field is read.
                    CP_User_Password = value
                Case SETTINGS_CP_ADMIN_PASSWORD
                    CP_Admin_Password = value
                Case SETTINGS_CONTACT_TEL_NUMBER
                    ' The first index field is the 1-based user and the second is the 1-based
                    ' number slot within that user.
                    System_Users(n(0) - 1).Tel_number(n(1) - 1) = value
                Case SETTINGS_CONTACT_EMAIL_ADDRESS
                    System_Users(n(0) - 1).Email_address(n(1) - 1) = value

                Case SETTINGS_CH_ALARM_VOICE_CALL
                    ' Slot, entry, then channel.
                    Channel_Remote_Alarming(n(2) - 1, n(0) - 1).Voice_call_to_tel_number(n(1) - 1) = value
                Case SETTINGS_CH_ALARM_SMS
                    Channel_Remote_Alarming(n(2) - 1, n(0) - 1).SMS_to_tel_number(n(1) - 1) = value
                Case SETTINGS_CH_ALARM_EMAIL
                    Channel_Remote_Alarming(n(2) - 1, n(0) - 1).Email_to_address(n(1) - 1) = value

                Case SETTINGS_VOICE_CALL_RINGS_TO_ANSWER
                    Internal_module_configuration.Rings_to_answer = value
                Case SETTINGS_TEMPERATURE_SENSOR_UNITS
                    Onboard_Temperature_Sensor.Temperature_units = value
                Case SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINTS_CONFIG
                    ' This is the same bound as for the analog inputs, checked against the onboard
                    ' sensor's own Calibration_points array.
                    If CInt(value) > UBound(Onboard_Temperature_Sensor.Calibration_points) + 1 Then Return False
                    Onboard_Temperature_Sensor.Calibration_points_count = value
                Case SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_SYS_VAL
                    ' The only index field is the 1-based calibration point.
                    Onboard_Temperature_Sensor.Calibration_points(n(0) - 1).System_val = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_CORRECTED_VAL
                    Onboard_Temperature_Sensor.Calibration_points(n(0) - 1).Corrected_val = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)

                Case SETTINGS_SYSTEM_EVENTS_MEMORY_USAGE
                    ' This is a single count with no index field.
                    Recording_Memory_Config.System_Events_Blocks = value
                Case SETTINGS_CHANNEL_MEMORY_USAGE
                    ' The second index field is 0 for record blocks and 1 for event blocks.
                    Select Case n(1)
                        Case 0
                            ' The first index field is the 1-based channel whose block count is
                            ' set.
                            Recording_Memory_Config.Channel_Records_Blocks(n(0) - 1) = value
                        Case 1
                            Recording_Memory_Config.Channel_Events_Blocks(n(0) - 1) = value
                        Case Else
                            ' Any other value in the second field, such as 2, is rejected rather
                            ' than ignored.
                            Return False
                    End Select

                Case SETTINGS_SYSTEM_ALARM_VOICE_CALL
                    ' The first index field picks the System_Remote_Alarming element and the
                    ' second picks the target within it; both are 1-based.
                    System_Remote_Alarming(n(0) - 1).Voice_call_to_tel_number(n(1) - 1) = value
                Case SETTINGS_SYSTEM_ALARM_SMS
                    System_Remote_Alarming(n(0) - 1).SMS_to_tel_number(n(1) - 1) = value
                Case SETTINGS_SYSTEM_ALARM_EMAIL
                    System_Remote_Alarming(n(0) - 1).Email_to_address(n(1) - 1) = value
                Case SETTINGS_MODULE_INSTALLED
                    Internal_module_installed = value

                Case SETTINGS_CONTACT_UN
                    ' User account fields take only the 1-based user from the first index field.
                    System_Users(n(0) - 1).ID = value
                Case SETTINGS_CONTACT_PW
                    System_Users(n(0) - 1).Password = value
                Case SETTINGS_CONTACT_VOICE_CALL_UN
                    System_Users(n(0) - 1).Voice_call_ID = value
                Case SETTINGS_CONTACT_VOICE_CALL_PW
                    System_Users(n(0) - 1).Voice_call_PIN = value
                Case SETTINGS_CONTACT_FLG_VOICE_CALL_CANCEL_OTHER_RECIPIENTS
                    System_Users(n(0) - 1).Flag_voice_call_cancel_recipients = value
                Case SETTINGS_CONTACT_VOICE_CALL_RETRIES
                    System_Users(n(0) - 1).Voice_call_retries = value
                Case SETTINGS_MISC_SYSTEM_NAME
                    ' The system name goes through the same text helper as channel names, while
                    ' its voice counterpart below is assigned directly.
                    SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(MISC_System_Name, value)
                Case SETTINGS_CH_MODE_DIGITAL_NORMAL_STATE_DELAY
                    Channels(n(0) - 1).Digital_mode_settings.Normal_state_delay = value
                Case SETTINGS_CH_MODE_ANALOG_NORMAL_STATE_DELAY
                    Channels(n(0) - 1).Analog_mode_settings.Normal_state_delay = value

                Case SETTINGS_MODBRI_MODBRI_ENABLED
                    ' Remote input settings take the 1-based remote input from the first index
                    ' field.
                    MODBUS_Remote_Inputs(n(0) - 1).Enabled = value
                Case SETTINGS_MODBRI_MODBRI_COM_MODE
                    MODBUS_Remote_Inputs(n(0) - 1).Protocol = value
                Case SETTINGS_MODBRI_MODBRI_MODE_SERIAL_SLAVE_ADDRESS
                    MODBUS_Remote_Inputs(n(0) - 1).Serial_Slave_Address = value
                Case SETTINGS_MODBRI_MODBRI_REGISTER_START_ADDRESS
                    MODBUS_Remote_Inputs(n(0) - 1).Register_Address = value
                Case SETTINGS_MODBRI_MODBRAI_REGISTER_DATA_TYPE
                    MODBUS_Remote_Inputs(n(0) - 1).Analog_Settings.Register_Data_Type = value
                Case SETTINGS_MODBRI_MODBRI_REGISTER_WORD_ORDER
                    MODBUS_Remote_Inputs(n(0) - 1).Word_Order = value
                Case SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINTS_CONFIG
                    ' The count is checked against the Calibration_points array of the remote
                    ' input named by the first index field.
                    If CInt(value) > UBound(MODBUS_Remote_Inputs(n(0) - 1).Analog_Settings.Calibration_points) + 1 Then Return False
                    MODBUS_Remote_Inputs(n(0) - 1).Analog_Settings.Calibration_points_count = value
                Case SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_SYS_VAL
                    ' The second index field is the 1-based calibration point within that remote
                    ' input.
                    MODBUS_Remote_Inputs(n(0) - 1).Analog_Settings.Calibration_points(n(1) - 1).System_val = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_CORRECTED_VAL
                    MODBUS_Remote_Inputs(n(0) - 1).Analog_Settings.Calibration_points(n(1) - 1).Corrected_val = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)

                Case SETTINGS_SP_SP_MODE
                    ' Serial port settings take the 1-based port from the first index field.
                    Serial_Ports(n(0) - 1).Working_Mode = value
                Case SETTINGS_SP_SP_BPS
                    Serial_Ports(n(0) - 1).Baud_Rate = value
                Case SETTINGS_SP_SP_PARITY
                    Serial_Ports(n(0) - 1).Parity = value
                Case SETTINGS_SP_SP_FLOW_CONTROL
                    Serial_Ports(n(0) - 1).Flow_Control = value
                Case SETTINGS_SP_SP_STOP_BITS
                    Serial_Ports(n(0) - 1).Stop_Bits = value
                Case SETTINGS_CH_VALUE_SOURCE_MODBRI_NUMBER
                    Channels(n(0) - 1).Value_source_MODBRI_number = value
                Case SETTINGS_MODBRI_MODBRI_TYPE
                    MODBUS_Remote_Inputs(n(0) - 1).Value_Type = value

                Case SETTINGS_MODBM_SCAN_INTERVAL
                    ' The MODBUS master settings are single values, so no index field is read.
                    MODBUS_Master_settings.Scan_Interval = value
                Case SETTINGS_MODBM_SERIAL_ATTEMPTS
                    MODBUS_Master_settings.Serial_Mode_Attempts = value
                Case SETTINGS_MODBM_SERIAL_MAX_RESPONSE_TIME
                    MODBUS_Master_settings.Serial_Mode_Max_Response_Time = value
                Case SETTINGS_MODBM_SERIAL_DELAY_BETWEEN_COMMANDS
                    MODBUS_Master_settings.Serial_Mode_Delay_Between_Commands = value
                Case SETTINGS_MODBRI_MODBRAI_ERROR_VALUE
                    ' This is a single value, not one per input, and no index field is read.
                    MODBUS_Remote_Analog_Input_Error_Value = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                Case SETTINGS_MODBRI_MODBRAI_COMMAND
                    MODBUS_Remote_Inputs(n(0) - 1).Analog_Settings.Command = value
                Case SETTINGS_MODBRI_MODBRDI_COMMAND
                    MODBUS_Remote_Inputs(n(0) - 1).Digital_Settings.Command = value
                Case SETTINGS_MODBRI_MODBRDI_ERROR_STATE
                    MODBUS_Remote_Digital_Input_Error_State = value
                Case SETTINGS_MODBRI_MODBRDI_INVERT_INPUT_STATE
                    MODBUS_Remote_Inputs(n(0) - 1).Digital_Settings.Invert_Input_State_flag = value

                Case SETTINGS_NETWORK_LOCAL_HOST_NAME
                    Network_Services_settings.Local_hostname = value
                Case SETTINGS_ETHERNET_LOCAL_IP
                    ' Network addresses are stored as the text written; this method does not check
                    ' their form.
                    Ethernet_settings.Local_IP_address = value
                Case SETTINGS_ETHERNET_SUBNET_MASK
                    Ethernet_settings.Subnet_mask = value
                Case SETTINGS_ETHERNET_DEFAULT_GATEWAY
                    Ethernet_settings.Default_gateway = value
                Case SETTINGS_ETHERNET_PRIMARY_DNS
                    Ethernet_settings.Primary_DNS = value
                Case SETTINGS_ETHERNET_SECONDARY_DNS
                    Ethernet_settings.Secondary_DNS = value
                Case SETTINGS_ETHERNET_DHCP_ENABLED
                    ' The DHCP flag arrives as text and converts to the field's type implicitly.
                    Ethernet_settings.Use_DHCP = value
                Case SETTINGS_NETWORK_CP_TCP_ENABLED
                    Network_Services_settings.CP_enabled = value
                Case SETTINGS_NETWORK_CP_TCP_PORT
                    Network_Services_settings.CP_tcp_port = value

                Case SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE
                    ' The voice variants are assigned straight from value, unlike their text
                    ' counterparts above.
                    Channels(n(0) - 1).Digital_mode_settings.Low_state_voice = value
                Case SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE
                    Channels(n(0) - 1).Digital_mode_settings.High_state_voice = value
                Case SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE
                    Channels(n(0) - 1).Analog_mode_settings.Units_voice = value
                Case SETTINGS_CH_NAME_VOICE
                    Channels(n(0) - 1).Label_voice = value
                Case SETTINGS_MISC_SYSTEM_NAME_VOICE
                    MISC_System_Name_voice = value

                Case SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_FLAG
                    ' The sensor fault detection fields belong to the remote input named by the
                    ' first index field.
                    MODBUS_Remote_Inputs(n(0) - 1).sensor_fault_detection_flag = value
                Case SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_ADDRESS
                    MODBUS_Remote_Inputs(n(0) - 1).sfd_address = value
                Case SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_MASK
                    MODBUS_Remote_Inputs(n(0) - 1).sfd_register_mask = value
                Case SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_VALUE
                    MODBUS_Remote_Inputs(n(0) - 1).sfd_register_value = value
                Case SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_COMMAND
                    MODBUS_Remote_Inputs(n(0) - 1).sfd_command = value
                Case SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_CMD_COIL_QUANTITY
                    MODBUS_Remote_Inputs(n(0) - 1).sfd_cmd_coil_quantity = value
                Case SETTINGS_MODBRI_MODBRDI_CMD_COIL_QUANTITY
                    MODBUS_Remote_Inputs(n(0) - 1).Digital_Settings.Cmd_coil_quantity = value
                Case SETTINGS_MODBRI_MODBRDI_REGISTER_MASK
                    MODBUS_Remote_Inputs(n(0) - 1).Digital_Settings.Register_mask = value
                Case SETTINGS_MODBRI_MODBRDI_REGISTER_VALUE
                    MODBUS_Remote_Inputs(n(0) - 1).Digital_Settings.Register_value = value

                Case SETTINGS_VOICE_CALL_DTMF_RX_SENSITIVITY
                    Internal_module_configuration.VC_DTMF_RX_sensitivity = value
                Case SETTINGS_VOICE_CALL_TONE_RX_SENSITIVITY
                    Internal_module_configuration.VC_TONE_RX_sensitivity = value

                Case SETTINGS_RELAY_FUNCTION
                    ' Relays are 1-based in the first index field, and the channel trigger setting
                    ' adds a 1-based channel in the second.
                    Onboard_Relay_Config(n(0) - 1).Funct = value
                Case SETTINGS_RELAY_FUNCTION_ALARM_CHANNEL_TRIGGER
                    Onboard_Relay_Config(n(0) - 1).Function_alarm_channel_trigger(n(1) - 1) = value
                Case SETTINGS_RELAY_FUNCTION_ALARM_SYSTEM_TRIGGER
                    Onboard_Relay_Config(n(0) - 1).Function_alarm_system_trigger = value
                Case SETTINGS_RELAY_FUNCTION_ALARM_WORKING_MODE
                    Onboard_Relay_Config(n(0) - 1).Function_alarm_working_mode = value
                Case SETTINGS_RELAY_FUNCTION_ALARM_MODE_TIMEOUT_SECONDS
                    Onboard_Relay_Config(n(0) - 1).Function_alarm_mode_timeout_seconds = value

                Case SETTINGS_BUZZER_FUNCTION
                    Buzzer_Config.Funct = value
                Case SETTINGS_BUZZER_CHANNEL_TRIGGER
                    ' The buzzer is a single unit, so its channel trigger takes the 1-based
                    ' channel from the first index field, rather than from the second as for
                    ' relays.
                    Buzzer_Config.Function_alarm_channel_trigger(n(0) - 1) = value
                Case SETTINGS_BUZZER_SYSTEM_TRIGGER
                    Buzzer_Config.Function_alarm_system_trigger = value
                Case SETTINGS_BUZZER_WORKING_MODE
                    Buzzer_Config.Function_alarm_working_mode = value
                Case SETTINGS_BUZZER_MODE_TIMEOUT_SECONDS
                    Buzzer_Config.Function_alarm_mode_timeout_seconds = value

                Case SETTINGS_VOICE_CALL_TODAY_FLG
                    ' The voice call flags are single module-wide values with no index field.
                    Internal_module_configuration.VC_today_flg = value
                Case SETTINGS_VOICE_CALL_DURATION_SECONDS_FLG
                    Internal_module_configuration.VC_duration_seconds_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_VALUE_FLG
                    Internal_module_configuration.VC_event_analog_alarm_value_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_LIMIT_FLG
                    Internal_module_configuration.VC_event_analog_alarm_limit_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_DURATION_FLG
                    Internal_module_configuration.VC_event_analog_alarm_duration_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_VALUE_FLG
                    Internal_module_configuration.VC_event_analog_normal_value_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_LIMIT_FLG
                    Internal_module_configuration.VC_event_analog_normal_limit_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_DURATION_FLG
                    Internal_module_configuration.VC_event_analog_normal_duration_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_DIGITAL_ALARM_DURATION_FLG
                    Internal_module_configuration.VC_event_digital_alarm_duration_flg = value
                Case SETTINGS_VOICE_CALL_EVENT_DIGITAL_NORMAL_DURATION_FLG
                    Internal_module_configuration.VC_event_digital_normal_duration_flg = value
                Case SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_LIMIT_FLG
                    Internal_module_configuration.VC_realtime_analog_alarm_limit_flg = value
                Case SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_DURATION_FLG
                    Internal_module_configuration.VC_realtime_analog_alarm_duration_flg = value
                Case SETTINGS_VOICE_CALL_REALTIME_DIGITAL_ALARM_DURATION_FLG
                    Internal_module_configuration.VC_realtime_digital_alarm_duration_flg = value
                Case SETTINGS_VOICE_CALL_CHANNEL_NUMBER_FLG
                    ' This is the last case; any other setting number falls through to the Return
                    ' True below.
                    Internal_module_configuration.VC_channel_number = value
            End Select
        Catch ex As Exception
            ' An index outside the form's arrays, or a value its field cannot hold.
            Return False
        End Try

        ' This is reached only when no case returned False and nothing inside the Try threw.
        Return True
    End Function

#End Region

End Class
