' Handles the settings form's Load event. It first resets every global configuration structure to
' built-in defaults and fills the Combobox_selection lists that back the combo boxes. Then,
' depending on Frm_Settings_Configuration_Action, it may overwrite those defaults with settings.
' These come either from lines of a text file or from the string array of
' Form_Update_System_Configuration, and each passes through SYS_SETTINGS_Parse_Setting_String.
' Finally it binds the lists to controls, builds radio-button groups at run time, and copies the
' resulting values into text boxes, check boxes and grids. The order matters: defaults must exist
' before parsing, and parsing must finish before controls are filled, or the form would show
' values that the loaded settings no longer match.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in three phases: defaults, optional loading, then control setup. Cancelling either
    ''' loading source closes the form and returns before any control is bound. The selection lists
    ''' are appended to with Add and never cleared here, so each holds one copy of its options only
    ''' if this handler runs once for the lifetime of those lists.
    ''' </summary>
    Private Sub Form_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Starts with no internal module. A loaded setting may overwrite this, and the later
        ' search over ComboBox_Internal_Modules picks whichever entry has the matching
        ' SettingValue.
        Internal_module_installed = No_module_installed
        ' Each Combobox_selection pairs the text shown to the user with the value stored in the
        ' settings. Multilang_Message supplies the translated text, so only the display text
        ' changes with language, never the stored value.
        Internal_module_installed_comboarray.Add(New Combobox_selection(Multilang_Message(73), No_module_installed))
        Internal_module_installed_comboarray.Add(New Combobox_selection("PSTN-VM-1", PSTN_VM_1))


        'setup default values
        Internal_module_configuration.Rings_to_answer = 5 'default

        ' Both tone-detection sensitivities start at 98. Nothing here checks their range; any
        ' loaded value is taken as it stands.
        Internal_module_configuration.VC_DTMF_RX_sensitivity = 98
        Internal_module_configuration.VC_TONE_RX_sensitivity = 98

        Internal_module_configuration.VC_today_flg = &H0 '1 for command today, 0 for command "yesterday"
        Internal_module_configuration.VC_duration_seconds_flg = &H0 '1 for seconds, 0 for hours-minutes
        ' Of the event and realtime flags, only the analog alarm value, analog normal value,
        ' realtime analog alarm duration and realtime digital alarm duration flags start at 1; all
        ' others start at 0.
        Internal_module_configuration.VC_event_analog_alarm_value_flg = &H1
        Internal_module_configuration.VC_event_analog_alarm_limit_flg = &H0
        Internal_module_configuration.VC_event_analog_alarm_duration_flg = &H0
        Internal_module_configuration.VC_event_analog_normal_value_flg = &H1
        Internal_module_configuration.VC_event_analog_normal_limit_flg = &H0
        Internal_module_configuration.VC_event_analog_normal_duration_flg = &H0
        Internal_module_configuration.VC_event_digital_alarm_duration_flg = &H0
        Internal_module_configuration.VC_event_digital_normal_duration_flg = &H0
        Internal_module_configuration.VC_realtime_analog_alarm_limit_flg = &H0
        Internal_module_configuration.VC_realtime_analog_alarm_duration_flg = &H1
        Internal_module_configuration.VC_realtime_digital_alarm_duration_flg = &H1


        Internal_module_configuration.VC_channel_number = 0 'to be implemented in the future at the general menu



        ' Every serial port gets the same defaults, but only Serial_Ports(0) is shown in the
        ' serial controls below. Other ports keep whatever the defaults or the loaded settings
        ' give them.
        For i = 0 To UBound(Serial_Ports)
            Serial_Ports(i).Baud_Rate = 9600
            Serial_Ports(i).Flow_Control = SP_FlowC_NONE
            Serial_Ports(i).Parity = SP_Parity_NONE
            Serial_Ports(i).Stop_Bits = 1
            Serial_Ports(i).Working_Mode = 0
        Next

        ' Working mode 0 is shown with translated text and 1 means MODBUS Master. The default
        ' Working_Mode of 0 therefore selects the first entry.
        Serial_Port_Function_comboarray.Add(New Combobox_selection(Multilang_Message(74), 0))
        Serial_Port_Function_comboarray.Add(New Combobox_selection("MODBUS Master", 1))

        'SP parity
        Serial_Port_Parity_comboarray.Add(New Combobox_selection("None", SP_Parity_NONE))
        ' Parity entries store the SP_Parity constants, so the combo box's SettingValue can be
        ' compared directly with Serial_Ports(0).Parity.
        Serial_Port_Parity_comboarray.Add(New Combobox_selection("Odd", SP_Parity_ODD))
        Serial_Port_Parity_comboarray.Add(New Combobox_selection("Even", SP_Parity_EVEN))

        'SP flow
        Serial_Port_Flow_Control_comboarray.Add(New Combobox_selection("None", SP_FlowC_NONE))


        'load or generate setting arrays and variables not stored in memory


        '##################################################################

        'Setup Ethernet defaults
        Ethernet_settings.Use_DHCP = 1
        ' The static address fields are filled even though Use_DHCP starts at 1. The text boxes
        ' therefore hold usable values if the user turns DHCP off.
        Ethernet_settings.Default_gateway = "192.168.1.254"
        Ethernet_settings.Local_IP_address = "192.168.1.100"
        Ethernet_settings.Primary_DNS = "192.168.1.254"
        Ethernet_settings.Secondary_DNS = "192.168.1.254"
        Ethernet_settings.Subnet_mask = "255.255.255.0"

        ' CP_enabled uses 1 for on; the check box below is ticked only when the value is exactly
        ' 1.
        Network_Services_settings.CP_enabled = 1
        Network_Services_settings.CP_tcp_port = 11111
        Network_Services_settings.FTP_server_tcp_port = 21
        Network_Services_settings.Local_hostname = "Ultima-1"

        ' MODBUS master timing defaults. They are shown later as plain numbers via ToString, with
        ' no unit conversion.
        MODBUS_Master_settings.Scan_Interval = 1000
        MODBUS_Master_settings.Serial_Mode_Attempts = 3
        MODBUS_Master_settings.Serial_Mode_Delay_Between_Commands = 50
        MODBUS_Master_settings.Serial_Mode_Max_Response_Time = 500

        ' Every remote input starts disabled, as a Serial RTU analog input at slave address 1,
        ' register 0, low word first. Its sfd_ fields start with the flag at 0 and command 3.
        For i = 0 To UBound(MODBUS_Remote_Inputs)
            With MODBUS_Remote_Inputs(i)
                .Enabled = 0
                .Protocol = MODBUS_Protocol_Serial_RTU
                .Value_Type = MODBUS_RI_Value_Type_Analog
                .Serial_Slave_Address = 1
                .Register_Address = 0
                .Word_Order = MODBUS_RI_Word_Order_LOW_WORD_FIRST
                .sensor_fault_detection_flag = 0
                .sfd_address = 0
                .sfd_command = 3
                .sfd_cmd_coil_quantity = 1
                .sfd_register_mask = 0
                .sfd_register_value = 0

                ' Analog remote inputs default to a signed 16-bit register read with the
                ' holding-register command. Both values appear in the lists built further down.
                With .Analog_Settings
                    .Register_Data_Type = MODBUS_RAI_Register_Type_S16
                    .Command = MODBUS_RAI_Command_Read_Holding_Registers
                    .Calibration_points_count = 0
                    ' The ReDim creates three slots (0 to 2) while the count stays 0. The count,
                    ' not the array length, says how many points are valid.
                    ReDim .Calibration_points(Calibration_Points_max_count - 1)
                End With

                ' Digital remote inputs default to reading one coil with no inversion. Mask and
                ' value 0 leave the register-bit settings unset.
                With .Digital_Settings
                    .Invert_Input_State_flag = 0
                    .Command = MODBUS_RDI_Command_Read_Coil_Status
                    .Cmd_coil_quantity = 1
                    .Register_mask = 0
                    .Register_value = 0
                End With
            End With
        Next

        ' This value is what the form shows for a failed analog remote read; it goes to
        ' TextBox_MODBUS_RAI_Error_Value as text.
        MODBUS_Remote_Analog_Input_Error_Value = -1000000.0

        ' This number is later used directly as the SelectedIndex of a two-item combo box, so it
        ' must be 0 or 1. The default 1 selects the second entry, the text of message 93.
        MODBUS_Remote_Digital_Input_Error_State = 1

        ' Serial RTU is the only protocol entry, so the protocol combo box offers a single choice.
        MODBUS_RI_Protocol_comboarray.Add(New Combobox_selection("Serial RTU", MODBUS_Protocol_Serial_RTU))

        MODBUS_RI_Word_Order_comboarray.Add(New Combobox_selection("Low word first", MODBUS_RI_Word_Order_LOW_WORD_FIRST))
        MODBUS_RI_Word_Order_comboarray.Add(New Combobox_selection("High word first", MODBUS_RI_Word_Order_HIGH_WORD_FIRST))

        MODBUS_RI_Value_Type_comboarray.Add(New Combobox_selection(Multilang_Message(75), MODBUS_RI_Value_Type_Analog))
        MODBUS_RI_Value_Type_comboarray.Add(New Combobox_selection(Multilang_Message(76), MODBUS_RI_Value_Type_Digital))

        ' Eight register data types are listed in order of width. Each entry stores its
        ' MODBUS_RAI_Register_Type constant, so a loaded Register_Data_Type maps straight to one
        ' entry.
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("8-bit unsigned integer", MODBUS_RAI_Register_Type_U8))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("8-bit signed integer", MODBUS_RAI_Register_Type_S8))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("16-bit unsigned integer", MODBUS_RAI_Register_Type_U16))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("16-bit signed integer", MODBUS_RAI_Register_Type_S16))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("32-bit unsigned integer", MODBUS_RAI_Register_Type_U32))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("32-bit signed integer", MODBUS_RAI_Register_Type_S32))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("32-bit IEEE-754 floating point", MODBUS_RAI_Register_Type_FP32))
        MODBUS_RAI_Register_Data_Type_comboarray.Add(New Combobox_selection("64-bit IEEE-754 floating point", MODBUS_RAI_Register_Type_FP64))

        MODBUS_RAI_Command_comboarray.Add(New Combobox_selection("Read holding registers (0x03)", MODBUS_RAI_Command_Read_Holding_Registers))
        MODBUS_RAI_Command_comboarray.Add(New Combobox_selection("Read input registers (0x04)", MODBUS_RAI_Command_Read_Input_Registers))

        MODBUS_RDI_Command_comboarray.Add(New Combobox_selection("Read coil status (0x01)", MODBUS_RDI_Command_Read_Coil_Status))
        MODBUS_RDI_Command_comboarray.Add(New Combobox_selection("Read input status (0x02)", MODBUS_RDI_Command_Read_Input_Status))
        ' The two register-read entries for digital inputs store the literal function codes 3 and
        ' 4. For example, choosing the holding-register entry stores 3.
        MODBUS_RDI_Command_comboarray.Add(New Combobox_selection("Read holding registers (0x03)", 3))
        MODBUS_RDI_Command_comboarray.Add(New Combobox_selection("Read input registers (0x04)", 4))

        ' The sfd_ command list uses the literal codes 1 to 4. The default sfd_command of 3
        ' therefore matches its third entry, the holding-register read.
        MODBUS_RI_SFD_Command_comboarray.Add(New Combobox_selection("Read coil status (0x01)", 1))
        MODBUS_RI_SFD_Command_comboarray.Add(New Combobox_selection("Read input status (0x02)", 2))
        MODBUS_RI_SFD_Command_comboarray.Add(New Combobox_selection("Read holding registers (0x03)", 3))
        MODBUS_RI_SFD_Command_comboarray.Add(New Combobox_selection("Read input registers (0x04)", 4))

        ' Every onboard digital input starts disabled in state mode with no inversion. Counter
        ' settings are filled too: low edge and a value of 1 per count.
        For i = 0 To UBound(Onboard_Digital_Inputs)
            With Onboard_Digital_Inputs(i)
                .Enabled = 0
                .Working_mode = State
                .State_mode_settings.StateInversion = 0
                .Counter_mode_settings.Pulse_Edge = Low_Edge
                .Counter_mode_settings.Value_per_count = 1
            End With
        Next

        ' Two working modes are offered, state and pulse counter. Each stores the constant that
        ' Working_mode holds.
        Onboard_DI_Workingmode_comboarray.Add(New Combobox_selection(Multilang_Message(76), State))
        Onboard_DI_Workingmode_comboarray.Add(New Combobox_selection(Multilang_Message(78), Pulse_Counter))

        ' Every onboard analog input starts disabled as a PT100 (392) sensor in Celsius. Its
        ' transducer range is stored as min 4 and max 20, and it has no calibration points.
        For i = 0 To UBound(Onboard_Analog_Inputs)
            With Onboard_Analog_Inputs(i)
                .Enabled = 0
                .Sensor_type = PT100_392
                .Temperature_settings.Temperature_units = Celsius
                .Transducer_settings.Range_min = 4
                .Transducer_settings.Range_max = 20
                .Calibration_points_count = 0
                ' As with the remote inputs, the calibration array is sized to the maximum while
                ' the count stays 0.
                ReDim .Calibration_points(Calibration_Points_max_count - 1)
            End With

        Next

        ' Twelve sensor types are listed. The last one stores the literal value 12 rather than a
        ' named constant.
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("RTD PT100 (392) 3-wire", PT100_392))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("RTD PT100 (385) 3-wire", PT100_385))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("RTD PT1000 (392) 3-wire", PT1000_392))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("RTD PT1000 (385) 3-wire", PT1000_385))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Thermocouple J", TC_J))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Thermocouple K", TC_K))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Thermocouple T", TC_T))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Thermocouple N", TC_N))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Thermocouple S", TC_S))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Linear 4-20 mA", transducer_4_20mA))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("Linear 0-1 V", transducer_0_1V))
        Onboard_AI_SensorType_comboarray.Add(New Combobox_selection("MB1-TSx", 12))

        ' The onboard temperature sensor has its own maximum calibration point count, separate
        ' from the analog inputs.
        Onboard_Temperature_Sensor.Temperature_units = Celsius
        Onboard_Temperature_Sensor.Calibration_points_count = 0
        ' The array is sized even with a count of 0, so indexing point 0 later cannot fail for
        ' lack of an array.
        ReDim Onboard_Temperature_Sensor.Calibration_points(Internal_Temperature_Sensor_Calibration_Points_max_count - 1)

        ' Every channel starts disabled with recording off in both digital and analog mode. Alarm
        ' and normal-state event generation flags start at 1, but no alarm thresholds are in use.
        For i = 0 To UBound(Channels)
            With Channels(i)
                .Enabled = 0
                With .Digital_mode_settings
                    .Recording_mode = No_recording
                    .Alarm_state_config = No_alarm_state
                    ' The alarm state needs a delay of 60 before it applies, while a return to
                    ' normal uses 1. The units of these delays come from the code that reads them.
                    .Alarm_state_delay = 60
                    .Normal_state_delay = 1
                    .Generate_alarm_event = 1
                    .Generate_normal_state_event = 1
                    .High_state = ""
                    .High_state_voice = ""
                    .Low_state = ""
                    .Low_state_voice = ""
                End With
                With .Analog_mode_settings
                    .Decimal_places_count = 1
                    .Generate_max_alarm_event = 1
                    .Generate_min_alarm_event = 1
                    .Generate_normal_state_event = 1
                    .Max_alarm_delay = 60
                    ' Both analog alarms start with a hysteresis of 0.5 and threshold values of 0.
                    ' Use_max_alarm and Use_min_alarm are 0, so the thresholds have no effect
                    ' until enabled.
                    .Max_alarm_hysteresis = 0.5
                    .Max_alarm_value = 0
                    .Max_recording_limit = 0
                    .Min_alarm_delay = 60
                    .Min_alarm_hysteresis = 0.5
                    .Min_alarm_value = 0
                    .Min_recording_limit = 0
                    .Normal_state_delay = 1
                    .Recording_mode = No_recording
                    .Recording_period = 600
                    .Recording_val_threshold = 1
                    .Units = ""
                    .Units_voice = ""
                    .Use_max_alarm = 0
                    .Use_max_recording_limit = 0
                    .Use_min_alarm = 0
                    .Use_min_recording_limit = 0
                End With

                ' Event_schedule gets seven rows in its first dimension, one column per schedule
                ' period and two values in the last dimension. Event_schedule_enabled has the same
                ' first two dimensions.
                ReDim .Event_schedule(6, Schedule_Periods_Per_Day_max_count - 1, 1)
                ReDim .Event_schedule_enabled(6, Schedule_Periods_Per_Day_max_count - 1)
                ' UBound with dimension 1 gives 6 and with dimension 2 gives periods-per-day minus
                ' 1. The nested loops therefore visit every flag and clear each one.
                For j = 0 To UBound(.Event_schedule_enabled, 1)
                    For k = 0 To UBound(.Event_schedule_enabled, 2)
                        .Event_schedule_enabled(j, k) = False
                    Next
                Next

                .Label = ""
                .Label_voice = ""

                ' Each channel starts sourced from a single discrete analog input on board 0,
                ' input number 1. The MODBUS remote input number is also set to 1, so switching
                ' the source shows a valid number.
                .Value_source_config = Output_of_single_discrete_ai
                .Value_source_board = 0
                .Value_source_input_number = 1
                .Value_source_MODBRI_number = 1
            End With

        Next

        ' The source list adds the digital MODBUS entry (message 83) before the analog one
        ' (message 82). Display order therefore follows the list, not the message numbers.
        CH_Source_comboarray.Add(New Combobox_selection(Multilang_Message(79), Output_of_single_discrete_di))
        CH_Source_comboarray.Add(New Combobox_selection(Multilang_Message(80), Output_of_single_discrete_ai))
        CH_Source_comboarray.Add(New Combobox_selection(Multilang_Message(81), Output_of_onboard_ts))
        CH_Source_comboarray.Add(New Combobox_selection(Multilang_Message(83), Output_of_digital_MODBUS_remote_input))
        CH_Source_comboarray.Add(New Combobox_selection(Multilang_Message(82), Output_of_analog_MODBUS_remote_input))


        ' Channel_Remote_Alarming is two-dimensional, and the inner loop takes its bound from
        ' dimension 2. Each element gets its own email, SMS and voice-call arrays, sized by the
        ' user address and number counts, with every entry set to 1.
        For i = 0 To UBound(Channel_Remote_Alarming)
            For j = 0 To UBound(Channel_Remote_Alarming, 2)
                ReDim Channel_Remote_Alarming(i, j).Email_to_address(User_Email_Address_count - 1)
                For k = 0 To UBound(Channel_Remote_Alarming(i, j).Email_to_address)
                    Channel_Remote_Alarming(i, j).Email_to_address(k) = 1
                Next
                ReDim Channel_Remote_Alarming(i, j).SMS_to_tel_number(User_Tel_Numbers_count - 1)
                For k = 0 To UBound(Channel_Remote_Alarming(i, j).SMS_to_tel_number)
                    Channel_Remote_Alarming(i, j).SMS_to_tel_number(k) = 1
                Next
                ReDim Channel_Remote_Alarming(i, j).Voice_call_to_tel_number(User_Tel_Numbers_count - 1)
                For k = 0 To UBound(Channel_Remote_Alarming(i, j).Voice_call_to_tel_number)
                    Channel_Remote_Alarming(i, j).Voice_call_to_tel_number(k) = 1
                Next
            Next
        Next

        ' The copy-and-paste buffer gets arrays of the same sizes but keeps their default
        ' contents. Its index runs over dimension 2 of Channel_Remote_Alarming, so the buffer must
        ' have at least that many elements.
        For j = 0 To UBound(Channel_Remote_Alarming, 2)
            ReDim Remote_Alarming_settings_copypaste(j).Email_to_address(User_Email_Address_count - 1)
            ReDim Remote_Alarming_settings_copypaste(j).SMS_to_tel_number(User_Tel_Numbers_count - 1)
            ReDim Remote_Alarming_settings_copypaste(j).Voice_call_to_tel_number(User_Tel_Numbers_count - 1)
        Next

        ' System-level alarming uses the same array layout as the channels. Every recipient entry
        ' is set to 1 here as well.
        For i = 0 To UBound(System_Remote_Alarming)
            ReDim System_Remote_Alarming(i).Email_to_address(User_Email_Address_count - 1)
            For j = 0 To UBound(System_Remote_Alarming(i).Email_to_address)
                System_Remote_Alarming(i).Email_to_address(j) = 1
            Next
            ReDim System_Remote_Alarming(i).SMS_to_tel_number(User_Tel_Numbers_count - 1)
            For j = 0 To UBound(System_Remote_Alarming(i).SMS_to_tel_number)
                System_Remote_Alarming(i).SMS_to_tel_number(j) = 1
            Next
            ReDim System_Remote_Alarming(i).Voice_call_to_tel_number(User_Tel_Numbers_count - 1)
            For j = 0 To UBound(System_Remote_Alarming(i).Voice_call_to_tel_number)
                System_Remote_Alarming(i).Voice_call_to_tel_number(j) = 1
            Next
        Next

        ' Users are cleared to empty strings rather than left as Nothing. The Users_Grid rows
        ' built below read Tel_number and Email_address entries 0 and 1 directly.
        For i = 0 To UBound(System_Users)
            With System_Users(i)
                .ID = ""
                .Password = ""
                .Voice_call_ID = ""
                .Voice_call_PIN = ""
                ReDim .Email_address(User_Email_Address_count - 1)
                For j = 0 To UBound(.Email_address)
                    .Email_address(j) = ""
                Next

                ReDim .Tel_number(User_Tel_Numbers_count - 1)
                For j = 0 To UBound(.Tel_number)
                    .Tel_number(j) = ""
                Next

                ' The cancel-recipients flag 1 shows as message 108 in the users grid, and retries
                ' 0 shows as message 237 instead of a number.
                .Flag_voice_call_cancel_recipients = 1
                .Voice_call_retries = 0
            End With
        Next

        ' The same default is used for both control-panel passwords. Each is copied into its text
        ' box and its retype box, so the two fields match when the form opens.
        CP_User_Password = "1234"
        CP_Admin_Password = "1234"

        ' A DST flag of 1 ticks CheckBox_RTC_enableDST below; any other value leaves it unticked.
        RTC_config.Flag_Follow_DST = 1

        MISC_System_Name = ""
        MISC_System_Name_voice = ""

        Recording_Memory_Config.System_Events_Blocks = 72 '(30*72)+2*(30*60)= 4.05 MB! PLEASE NOTE THAT TWO ADDITIONAL BLOCKS ARE REQUIRED FOR FTP BULK DOWNLOAD FUNCTION !!!!
        ' One records entry and one events entry per channel, with Channels_max_count entries
        ' each. Every channel gets 27 record blocks and 3 event blocks.
        ReDim Recording_Memory_Config.Channel_Records_Blocks(Channels_max_count - 1)
        ReDim Recording_Memory_Config.Channel_Events_Blocks(Channels_max_count - 1)

        For j = 0 To Channels_max_count - 1
            Recording_Memory_Config.Channel_Records_Blocks(j) = 27 '(3 * 27)+2*(3*60)= 0.426 MB ---------- (100 * 0.426 = 42.6 MB + 42.6 MB) for onboard flash memory
            Recording_Memory_Config.Channel_Events_Blocks(j) = 3
        Next

        ' Every relay starts disabled. Every channel trigger and the system trigger are
        ' nevertheless set to 1, with constant mode and a timeout of 60, so enabling the relay
        ' uses these values at once.
        For i = 0 To UBound(Onboard_Relay_Config)
            With Onboard_Relay_Config(i)
                .Funct = RELAY_Function_Disabled
                ReDim .Function_alarm_channel_trigger(Channels_max_count - 1)
                For j = 0 To UBound(.Function_alarm_channel_trigger)
                    .Function_alarm_channel_trigger(j) = 1
                Next
                .Function_alarm_system_trigger = 1
                .Function_alarm_working_mode = RELAY_WorkMode_Constant
                .Function_alarm_mode_timeout_seconds = 60
            End With
        Next

        ' The relay function list stores the RELAY_Function constants; the mode list offers
        ' constant and timeout.
        Onboard_Relay_Function_comboarray.Add(New Combobox_selection("Disabled", RELAY_Function_Disabled))
        Onboard_Relay_Function_comboarray.Add(New Combobox_selection("Alarm N.O.", RELAY_Function_Alarm_NO))
        Onboard_Relay_Function_comboarray.Add(New Combobox_selection("Alarm N.C.", RELAY_Function_Alarm_NC))

        Onboard_Relay_WorkingMode_comboarray.Add(New Combobox_selection("Enabled during alarm", RELAY_WorkMode_Constant))
        Onboard_Relay_WorkingMode_comboarray.Add(New Combobox_selection("Timeout", RELAY_WorkMode_Constant_Timeout))

        ' The buzzer, unlike the relays, starts with its alarm function on and intermittent mode.
        ' Every channel trigger and the system trigger are 1, and the timeout is 60.
        Buzzer_Config.Funct = BUZZER_Function_Alarm
        ReDim Buzzer_Config.Function_alarm_channel_trigger(Channels_max_count - 1)
        For j = 0 To UBound(Buzzer_Config.Function_alarm_channel_trigger)
            Buzzer_Config.Function_alarm_channel_trigger(j) = 1
        Next
        Buzzer_Config.Function_alarm_system_trigger = 1
        Buzzer_Config.Function_alarm_working_mode = BUZZER_WorkMode_Intermitted
        Buzzer_Config.Function_alarm_mode_timeout_seconds = 60

        ' Four buzzer modes combine constant or intermittent sound with or without a timeout. Each
        ' stores the BUZZER_WorkMode constant matched against Function_alarm_working_mode.
        Buzzer_WorkingMode_comboarray.Add(New Combobox_selection("Constant during alarm", BUZZER_WorkMode_Constant))
        Buzzer_WorkingMode_comboarray.Add(New Combobox_selection("Intermitted during alarm", BUZZER_WorkMode_Intermitted))
        Buzzer_WorkingMode_comboarray.Add(New Combobox_selection("Constant with timeout", BUZZER_WorkMode_Constant_Timeout))
        Buzzer_WorkingMode_comboarray.Add(New Combobox_selection("Intermitted with timeout", BUZZER_WorkMode_Intermitted_Timeout))

        '#########################################################
        If Frm_Settings_Configuration_Action = SysConfiguration_Load_From_File Then


            ' The file dialog opens in the user's Documents folder with no preselected name.
            ' Cancelling goes to the Else branch, which closes the form.
            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            OpenFileDialog1.FileName = ""

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

                ' The reader is declared outside the Try so that Finally can close it. It stays
                ' Nothing if opening the file throws, which is why Finally checks it first.
                Dim objReader As System.IO.StreamReader = Nothing

                Try

                    Dim str As String


                    objReader = New System.IO.StreamReader(OpenFileDialog1.FileName)

                    ' The first line must equal the expected header exactly. An empty file
                    ' (ReadLine returns Nothing) or any other first line shows an error, and Exit
                    ' Try skips all parsing. Finally still runs, and the form then opens showing
                    ' the defaults.
                    str = objReader.ReadLine()

                    If (str Is Nothing OrElse str <> "DESCRIPTION: CALTETIX ULTIMA-1 CONFIGURATION FILE") Then
                        MsgBox(Multilang_Message(84) & vbCrLf & Multilang_Message(85), MsgBoxStyle.Critical, Multilang_Message(86))
                        Exit Try
                    End If

                    ' A line the parser rejects is counted and skipped rather than stopping the
                    ' load, so the remaining lines still apply. For example, a header plus three
                    ' lines with one unknown line gives parse_failures = 1.
                    Dim parse_failures As Integer
                    parse_failures = 0

                    Do

                        ' ReadLine returns Nothing only at end of file, which ends the loop after
                        ' that iteration. The inner check keeps that final Nothing away from the
                        ' parser. Blank lines come back as empty strings and are passed to the
                        ' parser.
                        str = objReader.ReadLine()
                        If Not str Is Nothing Then
                            If SYS_SETTINGS_Parse_Setting_String(str) = False Then
                                parse_failures += 1
                            End If
                        End If
                    Loop Until str Is Nothing

                    ' The failure count is passed as the argument array of message 87, so the
                    ' warning includes the number of rejected lines.
                    If (parse_failures > 0) Then MsgBox(Multilang_Message(87, New String() {parse_failures.ToString}) & vbCrLf & Multilang_Message(88), MsgBoxStyle.Exclamation, Multilang_Message(89))

                Catch ex As Exception

                    ' This catches failures while opening or reading the file. Lines parsed before
                    ' the exception are not undone here, and the form goes on to show whatever
                    ' values are then in place.
                    MsgBox(Multilang_Message(90) & " " & ex.Message & vbCrLf & Multilang_Message(85), MsgBoxStyle.Critical, Multilang_Message(86))

                Finally

                    If Not objReader Is Nothing Then
                        ' Reached after success, after a header mismatch and after an exception,
                        ' so the file is closed on every path out of the Try.
                        objReader.Close()
                    End If

                End Try


            Else
                ' Closing inside Load and leaving at once skips all the control binding below, so
                ' nothing is shown for a cancelled file choice.
                Me.Close()
                Exit Sub
            End If

            '########################################################

        ElseIf Frm_Settings_Configuration_Action = SysConfiguration_Read_From_DL Then

            ' The action is set before the modal dialog opens. After ShowDialog returns, the same
            ' form instance is asked for its response and its string array, and a response of 1
            ' means settings were read.
            Form_Update_System_Configuration.Frm_Updatesysconfig_Action = Frm_Updatesysconfig_read
            Form_Update_System_Configuration.ShowDialog()
            If (Form_Update_System_Configuration.Frm_Updatesysconfig_Response = 1) Then

                Dim parse_failures As Integer = 0

                ' Each string from the device goes through the same parser as the file lines.
                ' Rejected strings are counted the same way, and there is no header line to check.
                For i As Integer = 0 To UBound(Form_Update_System_Configuration.Frm_Updatesysconfig_sett_str_array)

                    If SYS_SETTINGS_Parse_Setting_String(Form_Update_System_Configuration.Frm_Updatesysconfig_sett_str_array(i)) = False Then
                        parse_failures += 1

                    End If

                Next

                ' Message 91 is used instead of message 87, with the same failure count argument.
                If (parse_failures > 0) Then MsgBox(Multilang_Message(91, New String() {parse_failures.ToString}) & vbCrLf & Multilang_Message(88), MsgBoxStyle.Exclamation, Multilang_Message(89))

                ' The update form is closed only after its string array has been read. It is
                ' closed on the failure path as well.
                Form_Update_System_Configuration.Close()

            Else

                Form_Update_System_Configuration.Close()

                ' As with a cancelled file choice, the settings form closes before any control is
                ' filled.
                Me.Close()
                Exit Sub

            End If

        End If 'If Frm_Settings_Configuration_Action = SysConfiguration_Load_From_File Then


        '#################################################################################
        Try

            ' temp_val captures each setting before its combo box is bound. Assigning a DataSource
            ' selects the first item and raises selection events, so comparing against the
            ' captured value keeps the intended setting.
            Dim temp_val As Integer

            'Internal modules module
            temp_val = Internal_module_installed
            ' DisplayMember and ValueMember name properties of Combobox_selection. They are set
            ' before DataSource, so the list shows DisplayString text from the start.
            Me.ComboBox_Internal_Modules.DisplayMember = "DisplayString"
            Me.ComboBox_Internal_Modules.ValueMember = "SettingValue"
            Me.ComboBox_Internal_Modules.DataSource = Internal_module_installed_comboarray

            ' This is a linear search for the item whose SettingValue equals the stored value. If
            ' none matches, the selection that binding made, the first item, stays.
            For i As Integer = 0 To Me.ComboBox_Internal_Modules.Items.Count - 1
                If (CType(Me.ComboBox_Internal_Modules.Items(i), Combobox_selection).SettingValue = temp_val) Then
                    Me.ComboBox_Internal_Modules.SelectedIndex = i
                    Exit For
                End If
            Next

            'setup serial settings
            temp_val = Serial_Ports(0).Working_Mode
            Me.ComboBox_SP_Function.DisplayMember = "DisplayString"
            Me.ComboBox_SP_Function.ValueMember = "SettingValue"
            Me.ComboBox_SP_Function.DataSource = Serial_Port_Function_comboarray

            For i As Integer = 0 To Me.ComboBox_SP_Function.Items.Count - 1
                If (CType(Me.ComboBox_SP_Function.Items(i), Combobox_selection).SettingValue = temp_val) Then
                    Me.ComboBox_SP_Function.SelectedIndex = i
                    Exit For
                End If
            Next


            ' Baud rates are plain strings, matched against Baud_Rate.ToString. For example, the
            ' default 9600 becomes "9600", which selects index 3. A rate not in the list leaves no
            ' item selected.
            ComboBox_SP_BPS.Items.Add("1200")
            ComboBox_SP_BPS.Items.Add("2400")
            ComboBox_SP_BPS.Items.Add("4800")
            ComboBox_SP_BPS.Items.Add("9600")
            ComboBox_SP_BPS.Items.Add("19200")
            ComboBox_SP_BPS.Items.Add("38400")
            ComboBox_SP_BPS.Items.Add("57600")
            ComboBox_SP_BPS.Items.Add("115200")

            For i As Integer = 0 To ComboBox_SP_BPS.Items.Count - 1
                If (ComboBox_SP_BPS.Items(i).ToString = Serial_Ports(0).Baud_Rate.ToString) Then
                    ComboBox_SP_BPS.SelectedIndex = i
                    Exit For
                End If
            Next


            ' The default of 1 stop bit matches "1" at index 0. Any value other than 1 or 2
            ' selects nothing.
            ComboBox_SP_Stop_Bits.Items.Add("1")
            ComboBox_SP_Stop_Bits.Items.Add("2")

            For i As Integer = 0 To ComboBox_SP_Stop_Bits.Items.Count - 1
                If (ComboBox_SP_Stop_Bits.Items(i).ToString = Serial_Ports(0).Stop_Bits.ToString) Then
                    ComboBox_SP_Stop_Bits.SelectedIndex = i
                    Exit For
                End If
            Next

            ' Parity uses the same capture, bind and search pattern as the other bound combo
            ' boxes.
            temp_val = Serial_Ports(0).Parity
            ComboBox_SP_Parity.DisplayMember = "DisplayString"
            ComboBox_SP_Parity.ValueMember = "SettingValue"
            ComboBox_SP_Parity.DataSource = Serial_Port_Parity_comboarray

            For i As Integer = 0 To ComboBox_SP_Parity.Items.Count - 1
                If (CType(ComboBox_SP_Parity.Items(i), Combobox_selection).SettingValue = temp_val) Then
                    ComboBox_SP_Parity.SelectedIndex = i
                    Exit For
                End If
            Next


            ' The flow-control list has a single entry, so only SP_FlowC_NONE can be selected. Any
            ' other stored value leaves the first entry selected by binding.
            temp_val = Serial_Ports(0).Flow_Control
            ComboBox_SP_Flow_Control.DisplayMember = "DisplayString"
            ComboBox_SP_Flow_Control.ValueMember = "SettingValue"
            ComboBox_SP_Flow_Control.DataSource = Serial_Port_Flow_Control_comboarray

            For i As Integer = 0 To ComboBox_SP_Flow_Control.Items.Count - 1
                If (CType(ComboBox_SP_Flow_Control.Items(i), Combobox_selection).SettingValue = temp_val) Then
                    ComboBox_SP_Flow_Control.SelectedIndex = i
                    Exit For
                End If
            Next

            '################################################################################

            'setup ETHERNET settings
            If (Ethernet_settings.Use_DHCP = 1) Then
                ' Only a stored value of exactly 1 ticks the DHCP box; any other value unticks it.
                CheckBox_ETHERNET_DHCP_Enabled.Checked = True
            Else
                CheckBox_ETHERNET_DHCP_Enabled.Checked = False
            End If

            ' The addresses are stored as strings and copied into the text boxes without any
            ' parsing.
            Me.TextBox_ETHERNET_local_ip.Text = Ethernet_settings.Local_IP_address
            Me.TextBox_ETHERNET_subnet_mask.Text = Ethernet_settings.Subnet_mask
            Me.TextBox_ETHERNET_default_gateway.Text = Ethernet_settings.Default_gateway
            Me.TextBox_ETHERNET_p_dns.Text = Ethernet_settings.Primary_DNS
            Me.TextBox_ETHERNET_s_dns.Text = Ethernet_settings.Secondary_DNS

            ' The hostname and both port numbers are shown with ToString.
            Me.TextBox_Network_local_hostname.Text = Network_Services_settings.Local_hostname.ToString
            Me.TextBox_Network_ftp_server_tcp_port.Text = Network_Services_settings.FTP_server_tcp_port.ToString
            Me.TextBox_Network_cp_tcp_port.Text = Network_Services_settings.CP_tcp_port.ToString

            ' A CP_enabled value of exactly 1 ticks the box.
            If (Network_Services_settings.CP_enabled = 1) Then
                Me.CheckBox_Network_cp_Enabled.Checked = True
            Else
                Me.CheckBox_Network_cp_Enabled.Checked = False
            End If

            '########################################################################################################

            Me.TextBox_MODBUS_Master_Scan_Interval.Text = MODBUS_Master_settings.Scan_Interval.ToString
            ' The three serial-mode timing values go into their text boxes unchanged, as numbers
            ' converted to text.
            Me.TextBox_MODBUS_Master_Serial_Attempts.Text = MODBUS_Master_settings.Serial_Mode_Attempts.ToString
            Me.TextBox_MODBUS_Master_Serial_Max_Response_Time.Text = MODBUS_Master_settings.Serial_Mode_Max_Response_Time.ToString
            Me.TextBox_MODBUS_Master_Serial_Delay_Between_Commands.Text = MODBUS_Master_settings.Serial_Mode_Delay_Between_Commands.ToString

            ' The remote-input lists are bound before ComboBox_MODBUS_RI_Number gets its items and
            ' its first selection. They therefore already hold their options when that selection
            ' is made.
            Me.ComboBox_MODBUS_RI_Protocol.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RI_Protocol.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RI_Protocol.DataSource = MODBUS_RI_Protocol_comboarray

            Me.ComboBox_MODBUS_RI_Word_Order.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RI_Word_Order.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RI_Word_Order.DataSource = MODBUS_RI_Word_Order_comboarray

            Me.ComboBox_MODBUS_RI_Value_Type.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RI_Value_Type.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RI_Value_Type.DataSource = MODBUS_RI_Value_Type_comboarray

            Me.ComboBox_MODBUS_RI_SFD_Command.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RI_SFD_Command.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RI_SFD_Command.DataSource = MODBUS_RI_SFD_Command_comboarray

            Me.ComboBox_MODBUS_RAI_Command.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RAI_Command.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RAI_Command.DataSource = MODBUS_RAI_Command_comboarray

            Me.ComboBox_MODBUS_RAI_Register_Data_Type.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RAI_Register_Data_Type.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RAI_Register_Data_Type.DataSource = MODBUS_RAI_Register_Data_Type_comboarray

            Me.ComboBox_MODBUS_RDI_Command.DisplayMember = "DisplayString"
            Me.ComboBox_MODBUS_RDI_Command.ValueMember = "SettingValue"
            Me.ComboBox_MODBUS_RDI_Command.DataSource = MODBUS_RDI_Command_comboarray

            ' The analog error value is shown with ToString, so the default appears as a plain
            ' negative number.
            Me.TextBox_MODBUS_RAI_Error_Value.Text = MODBUS_Remote_Analog_Input_Error_Value.ToString

            ComboBox_MODBUS_RDI_Error_State.Items.Add(Multilang_Message(92))
            ComboBox_MODBUS_RDI_Error_State.Items.Add(Multilang_Message(93))
            ' The two error-state texts are added in order, so state 0 selects message 92 and
            ' state 1 selects message 93.
            ComboBox_MODBUS_RDI_Error_State.SelectedIndex = MODBUS_Remote_Digital_Input_Error_State


            ' There is one entry per remote input. The item at index i shows i + 1, so index 0 is
            ' labelled "1".
            For i = 0 To UBound(MODBUS_Remote_Inputs)
                Me.ComboBox_MODBUS_RI_Number.Items.Add(CStr(i + 1))
            Next

            ' Index 0 is selected only after all numbers are added, so the first remote input is
            ' chosen when the form opens.
            Me.ComboBox_MODBUS_RI_Number.SelectedIndex = 0

            '########################################################################################################
            'Analog and digital inputs
            ReDim Onboard_DI_Pulseedgedetection_radiobarray(2)

            ' Three radio buttons are created in code and stacked at x = 6, y = 25 + 28·i, giving
            ' y values of 25, 53 and 81. Each button's CheckedChanged event is routed to the
            ' GroupBox17_MouseLeave handler.
            For i As Integer = 0 To UBound(Onboard_DI_Pulseedgedetection_radiobarray)
                Onboard_DI_Pulseedgedetection_radiobarray(i) = New RadioButton
                Onboard_DI_Pulseedgedetection_radiobarray(i).AutoSize = True
                Onboard_DI_Pulseedgedetection_radiobarray(i).Location = New System.Drawing.Point(6, 25 + (i * 28))

                Me.GroupBox17.Controls.Add(Onboard_DI_Pulseedgedetection_radiobarray(i))
                AddHandler Onboard_DI_Pulseedgedetection_radiobarray(i).CheckedChanged, AddressOf GroupBox17_MouseLeave

            Next

            ' The Tag of each button holds the edge constant it stands for. Text and Tag are set
            ' after the buttons exist, because they are created in the loop.
            Onboard_DI_Pulseedgedetection_radiobarray(0).Text = Multilang_Message(94)
            Onboard_DI_Pulseedgedetection_radiobarray(0).Tag = Low_Edge

            Onboard_DI_Pulseedgedetection_radiobarray(1).Text = Multilang_Message(95)
            Onboard_DI_Pulseedgedetection_radiobarray(1).Tag = High_Edge

            Onboard_DI_Pulseedgedetection_radiobarray(2).Text = Multilang_Message(96)
            Onboard_DI_Pulseedgedetection_radiobarray(2).Tag = Both_Edges

            '###############################################################################################
            Me.ComboBox_Onboard_Digital_Input_Type.DisplayMember = "DisplayString"
            ' The digital input type combo box is bound to the two working modes before any input
            ' is selected.
            Me.ComboBox_Onboard_Digital_Input_Type.ValueMember = "SettingValue"
            Me.ComboBox_Onboard_Digital_Input_Type.DataSource = Onboard_DI_Workingmode_comboarray

            For i = 0 To UBound(Onboard_Digital_Inputs)
                ' Input labels are "DIN " followed by index + 1.
                ComboBox_Onboard_Digital_Input_Number.Items.Add(("DIN " & (i + 1)))
            Next

            ' Selecting the first input comes last, after the type list and the labels are in
            ' place.
            ComboBox_Onboard_Digital_Input_Number.SelectedIndex = 0

            '###############################################################################################

            ReDim Onboard_AI_TemperatureUnits_radiobarray(2)

            ' The same runtime radio-button layout is used for the analog input temperature units,
            ' this time in GroupBox11.
            For i As Integer = 0 To UBound(Onboard_AI_TemperatureUnits_radiobarray)
                Onboard_AI_TemperatureUnits_radiobarray(i) = New RadioButton
                Onboard_AI_TemperatureUnits_radiobarray(i).AutoSize = True
                Onboard_AI_TemperatureUnits_radiobarray(i).Location = New System.Drawing.Point(6, 25 + (i * 28))

                Me.GroupBox11.Controls.Add(Onboard_AI_TemperatureUnits_radiobarray(i))
                AddHandler Onboard_AI_TemperatureUnits_radiobarray(i).CheckedChanged, AddressOf GroupBox11_MouseLeave

            Next

            ' The Tags hold the Celsius, Fahrenheit and Kelvin constants, which are compared with
            ' Temperature_units.
            Onboard_AI_TemperatureUnits_radiobarray(0).Text = Multilang_Message(97)
            Onboard_AI_TemperatureUnits_radiobarray(0).Tag = Celsius

            Onboard_AI_TemperatureUnits_radiobarray(1).Text = Multilang_Message(98)
            Onboard_AI_TemperatureUnits_radiobarray(1).Tag = Fahrenheit

            Onboard_AI_TemperatureUnits_radiobarray(2).Text = Multilang_Message(99)
            Onboard_AI_TemperatureUnits_radiobarray(2).Tag = Kelvin

            '###################################################################################################
            Me.ComboBox_Onboard_Analog_Input_Type.DisplayMember = "DisplayString"
            ' The analog sensor-type combo box is bound to the twelve types listed above.
            Me.ComboBox_Onboard_Analog_Input_Type.ValueMember = "SettingValue"
            Me.ComboBox_Onboard_Analog_Input_Type.DataSource = Onboard_AI_SensorType_comboarray

            For i = 0 To UBound(Onboard_Analog_Inputs)
                ComboBox_Onboard_Analog_Input_Number.Items.Add(("AIN " & (i + 1)))
            Next

            ' Input labels are "AIN " followed by index + 1, and the first input is selected after
            ' the type list is bound.
            ComboBox_Onboard_Analog_Input_Number.SelectedIndex = 0

            '###################################################################################################
            'Onboard temperature sensor
            ReDim Onboard_TS_TemperatureUnits_radiobarray(2)

            ' These are the onboard temperature sensor's unit buttons, built the same way in
            ' GroupBox23.
            For i As Integer = 0 To UBound(Onboard_TS_TemperatureUnits_radiobarray)
                Onboard_TS_TemperatureUnits_radiobarray(i) = New RadioButton
                Onboard_TS_TemperatureUnits_radiobarray(i).AutoSize = True
                Onboard_TS_TemperatureUnits_radiobarray(i).Location = New System.Drawing.Point(6, 25 + (i * 28))

                Me.GroupBox23.Controls.Add(Onboard_TS_TemperatureUnits_radiobarray(i))
                AddHandler Onboard_TS_TemperatureUnits_radiobarray(i).CheckedChanged, AddressOf GroupBox23_MouseLeave

            Next

            Onboard_TS_TemperatureUnits_radiobarray(0).Text = Multilang_Message(97)
            Onboard_TS_TemperatureUnits_radiobarray(0).Tag = Celsius

            Onboard_TS_TemperatureUnits_radiobarray(1).Text = Multilang_Message(98)
            Onboard_TS_TemperatureUnits_radiobarray(1).Tag = Fahrenheit

            Onboard_TS_TemperatureUnits_radiobarray(2).Text = Multilang_Message(99)
            Onboard_TS_TemperatureUnits_radiobarray(2).Tag = Kelvin

            ' The first button whose Tag equals the stored units is checked. Checking it raises
            ' CheckedChanged and so calls GroupBox23_MouseLeave. If no Tag matches, no button is
            ' checked.
            For i As Integer = 0 To UBound(Onboard_TS_TemperatureUnits_radiobarray) Step 1

                If Onboard_TS_TemperatureUnits_radiobarray(i).Tag = Onboard_Temperature_Sensor.Temperature_units Then
                    Onboard_TS_TemperatureUnits_radiobarray(i).Checked = True
                    Exit For
                End If
            Next

            ' The offset shown is the first calibration point's corrected value minus its system
            ' value. For example, a corrected value of 21.5 and a system value of 20.0 show "1.5".
            ' With no points the text is 0.
            If (Onboard_Temperature_Sensor.Calibration_points_count > 0) Then
                Me.TextBox_OTS_offset.Text = CStr(Onboard_Temperature_Sensor.Calibration_points(0).Corrected_val - Onboard_Temperature_Sensor.Calibration_points(0).System_val)
            Else
                ' The integer 0 is converted to the text "0" when assigned.
                Me.TextBox_OTS_offset.Text = 0
            End If

            '###################################################################################################
            'setup Channel variables and configuration
            ReDim CH_AnalogMode_Recording_Method_radiobarray(2)

            ' Three recording-method buttons are created in GroupBox30 using the same vertical
            ' layout.
            For i As Integer = 0 To UBound(CH_AnalogMode_Recording_Method_radiobarray)
                CH_AnalogMode_Recording_Method_radiobarray(i) = New RadioButton
                CH_AnalogMode_Recording_Method_radiobarray(i).AutoSize = True
                CH_AnalogMode_Recording_Method_radiobarray(i).Location = New System.Drawing.Point(6, 25 + (i * 28))

                Me.GroupBox30.Controls.Add(CH_AnalogMode_Recording_Method_radiobarray(i))
                AddHandler CH_AnalogMode_Recording_Method_radiobarray(i).CheckedChanged, AddressOf GroupBox30_MouseLeave
            Next

            ' The Tags hold No_recording, Time_period and Value_threshold, the values used in
            ' Recording_mode.
            CH_AnalogMode_Recording_Method_radiobarray(0).Text = Multilang_Message(100)
            CH_AnalogMode_Recording_Method_radiobarray(0).Tag = No_recording

            CH_AnalogMode_Recording_Method_radiobarray(1).Text = Multilang_Message(101)
            CH_AnalogMode_Recording_Method_radiobarray(1).Tag = Time_period

            CH_AnalogMode_Recording_Method_radiobarray(2).Text = Multilang_Message(102)
            CH_AnalogMode_Recording_Method_radiobarray(2).Tag = Value_threshold

            ' Digital mode has only two recording methods: none, or on state changes.
            ReDim CH_DigitalMode_Recording_Method_radiobarray(1)

            For i As Integer = 0 To UBound(CH_DigitalMode_Recording_Method_radiobarray)
                CH_DigitalMode_Recording_Method_radiobarray(i) = New RadioButton
                CH_DigitalMode_Recording_Method_radiobarray(i).AutoSize = True
                CH_DigitalMode_Recording_Method_radiobarray(i).Location = New System.Drawing.Point(6, 25 + (i * 28))

                Me.GroupBox51.Controls.Add(CH_DigitalMode_Recording_Method_radiobarray(i))
                AddHandler CH_DigitalMode_Recording_Method_radiobarray(i).CheckedChanged, AddressOf GroupBox51_MouseLeave
            Next

            CH_DigitalMode_Recording_Method_radiobarray(0).Text = Multilang_Message(100)
            CH_DigitalMode_Recording_Method_radiobarray(0).Tag = No_recording

            CH_DigitalMode_Recording_Method_radiobarray(1).Text = Multilang_Message(103)
            CH_DigitalMode_Recording_Method_radiobarray(1).Tag = On_state_changes

            ' The loop runs from 0 to the maximum inclusive, so a maximum of 3 gives the four
            ' choices "0" to "3".
            For i = 0 To Channel_analog_mode_value_max_decimal_digits
                ComboBox_CH_analogmode_decimal_digits.Items.Add(CStr(i))
            Next

            ReDim CH_DigitalMode_Alarm_State_radiobarray(2)

            ' The alarm-state buttons are created without a position in the loop and placed side
            ' by side afterwards.
            For i As Integer = 0 To UBound(CH_DigitalMode_Alarm_State_radiobarray)
                CH_DigitalMode_Alarm_State_radiobarray(i) = New RadioButton
                CH_DigitalMode_Alarm_State_radiobarray(i).AutoSize = True

                Me.GroupBox49.Controls.Add(CH_DigitalMode_Alarm_State_radiobarray(i))
                AddHandler CH_DigitalMode_Alarm_State_radiobarray(i).CheckedChanged, AddressOf GroupBox49_MouseLeave
            Next

            ' They are set in a row at y = 21, with x values of 6, 106 and 220, for high, low and
            ' no alarm state.
            CH_DigitalMode_Alarm_State_radiobarray(0).Location = New Point(6, 21)
            CH_DigitalMode_Alarm_State_radiobarray(0).Text = Multilang_Message(105)
            CH_DigitalMode_Alarm_State_radiobarray(0).Tag = Alarm_state_high

            CH_DigitalMode_Alarm_State_radiobarray(1).Location = New Point(106, 21)
            CH_DigitalMode_Alarm_State_radiobarray(1).Text = Multilang_Message(104)
            CH_DigitalMode_Alarm_State_radiobarray(1).Tag = Alarm_state_low

            CH_DigitalMode_Alarm_State_radiobarray(2).Location = New Point(220, 21)
            CH_DigitalMode_Alarm_State_radiobarray(2).Text = Multilang_Message(106)
            CH_DigitalMode_Alarm_State_radiobarray(2).Tag = No_alarm_state


            ' The channel input and source combo boxes are bound before ComboBox_Channel_Number
            ' selects its first channel.
            Me.ComboBox_CH_Input.DisplayMember = "DisplayString"
            Me.ComboBox_CH_Input.ValueMember = "SettingValue"
            Me.ComboBox_CH_Input.DataSource = CH_Input_comboarray

            Me.ComboBox_CH_Source.DisplayMember = "DisplayString"
            Me.ComboBox_CH_Source.ValueMember = "SettingValue"
            Me.ComboBox_CH_Source.DataSource = CH_Source_comboarray


            ' Channel labels run from 1 to the number of channels, and index 0 is selected after
            ' the labels are added.
            For i = 0 To UBound(Channels)
                Me.ComboBox_Channel_Number.Items.Add(CStr(i + 1))
            Next

            Me.ComboBox_Channel_Number.SelectedIndex = 0


            '#########################################################################
            Me.DataGridView_Memory.Rows.Add(Multilang_Message(107), "0", Recording_Memory_Config.System_Events_Blocks.ToString)
            ' The first row is for system events. Its records cell is fixed at "0" and made
            ' read-only, and only its events cell takes a value.
            Me.DataGridView_Memory.Item(1, 0).ReadOnly = True

            ' There is one row per channel, holding its records and events block counts as text.
            For i = 0 To Channels_max_count - 1
                Me.DataGridView_Memory.Rows.Add(Multilang_Message(71) & " " & (i + 1).ToString, Recording_Memory_Config.Channel_Records_Blocks(i).ToString, Recording_Memory_Config.Channel_Events_Blocks(i).ToString)
            Next
            ' Counted again once every row holds its values (see Update_Records_Memory_Totals).
            Update_Records_Memory_Totals()

            ' The memory-change check box starts ticked whenever the form opens.
            Me.CheckBox_Memory_Change_Config.Checked = True

            'add Str_System_User settings lines at the Users_Grid grid
            Users_Grid.Rows.Clear()

            ' Upper bound 10 gives the 11 grid columns. The loop is fixed at five users, so
            ' System_Users needs an upper bound of at least 4. Tel_number and Email_address need
            ' two slots each, which the ReDim calls above provide.
            Dim user_str(10) As String

            ' Each user becomes one row of eleven strings. The row number is i + 1, converted to
            ' text on assignment.
            For i As Integer = 0 To System_Users_count - 1

                user_str(0) = i + 1
                user_str(1) = System_Users(i).ID
                user_str(2) = System_Users(i).Password
                user_str(3) = System_Users(i).Voice_call_ID
                user_str(4) = System_Users(i).Voice_call_PIN

                ' Only the first two telephone numbers and the first two email addresses of each
                ' user are shown.
                user_str(5) = System_Users(i).Tel_number(0)
                user_str(6) = System_Users(i).Tel_number(1)

                user_str(7) = System_Users(i).Email_address(0)
                user_str(8) = System_Users(i).Email_address(1)

                ' A flag value of 1 shows message 108, and any other value shows message 109.
                If (System_Users(i).Flag_voice_call_cancel_recipients = 1) Then
                    user_str(9) = Multilang_Message(108)
                Else
                    user_str(9) = Multilang_Message(109)
                End If

                ' Zero retries shows message 237 instead of the number. Any other count is shown
                ' as digits.
                If (System_Users(i).Voice_call_retries = 0) Then
                    user_str(10) = Multilang_Message(237)
                Else
                    user_str(10) = CStr(System_Users(i).Voice_call_retries)
                End If

                ' Rows.Add copies the values into new cells, so reusing user_str for the next user
                ' does not change earlier rows.
                Users_Grid.Rows.Add(user_str)

            Next


            'add alarm destination summaries to the channels grid
            Alarm_Channels_Grid.Rows.Clear()

            ' Slots 1 to 3 are cleared before each channel so earlier text cannot carry over.
            ' Make_Channel_Alarming_string_array then fills the array for channel i before the row
            ' is added.
            Dim ch_str(3) As String

            For i As Integer = 0 To UBound(Channel_Remote_Alarming)
                ch_str(1) = ""
                ch_str(2) = ""
                ch_str(3) = ""
                Make_Channel_Alarming_string_array(ch_str, i)
                Alarm_Channels_Grid.Rows.Add(ch_str)
            Next

            'add alarm destination summaries to the system grid
            Alarm_System_Grid.Rows.Clear()

            ' The system grid gets exactly one row, built from a three-slot array by
            ' Make_System_Alarming_string_array.
            Dim sys_str(2) As String

            Make_System_Alarming_string_array(sys_str)
            Alarm_System_Grid.Rows.Add(sys_str)


            'setup and load features configuration
            TextBox_user_password.Text = CP_User_Password
            ' Filling the retype boxes with the same value lets the form start with matching
            ' password pairs.
            TextBox_user_passwordretype.Text = CP_User_Password
            TextBox_admin_password.Text = CP_Admin_Password
            TextBox_admin_passwordretype.Text = CP_Admin_Password

            ' A DST flag of exactly 1 ticks the box.
            If (RTC_config.Flag_Follow_DST = 1) Then
                CheckBox_RTC_enableDST.Checked = True
            Else
                CheckBox_RTC_enableDST.Checked = False
            End If

            ' Setting the clock from the PC is ticked every time the form opens, whatever the
            ' stored settings say.
            CheckBox_RTC_setfrompc.Checked = True

            Me.TextBox_misc_system_name.Text = MISC_System_Name

            ' The voice label is shown as text produced by Convert_VoiceMsg_Setting_to_String from
            ' the stored voice setting.
            Me.Label_System_Voice_Call_Label.Text = Convert_VoiceMsg_Setting_to_String(0, 1, MISC_System_Name_voice)

            'onboard relay initialization

            Me.ComboBox5.DisplayMember = "DisplayString"
            ' ComboBox5 holds the relay functions and ComboBox7 holds the relay working modes. No
            ' relay-specific selection is made here.
            Me.ComboBox5.ValueMember = "SettingValue"
            Me.ComboBox5.DataSource = Onboard_Relay_Function_comboarray

            Me.ComboBox7.DisplayMember = "DisplayString"
            Me.ComboBox7.ValueMember = "SettingValue"
            Me.ComboBox7.DataSource = Onboard_Relay_WorkingMode_comboarray

            For i = 0 To UBound(Onboard_Relay_Config)
                ' Relay labels run "RELAY 1" upward, and the first relay is selected after the
                ' lists are bound.
                Me.ComboBox6.Items.Add("RELAY " & (i + 1))
            Next

            ComboBox6.SelectedIndex = 0


            'buzzer initialization

            temp_val = Buzzer_Config.Function_alarm_working_mode
            ' The buzzer mode is captured before ComboBox8 is bound, then found by SettingValue
            ' just like the other bound combo boxes.
            Me.ComboBox8.DisplayMember = "DisplayString"
            Me.ComboBox8.ValueMember = "SettingValue"
            Me.ComboBox8.DataSource = Buzzer_WorkingMode_comboarray

            If (Buzzer_Config.Funct = BUZZER_Function_Alarm) Then
                ' CheckBox3 is ticked only when the buzzer function is BUZZER_Function_Alarm.
                CheckBox3.Checked = True
            Else
                CheckBox3.Checked = False
            End If

            For i = 0 To Me.ComboBox8.Items.Count - 1
                If (CType(Me.ComboBox8.Items(i), Combobox_selection).SettingValue = temp_val) Then
                    Me.ComboBox8.SelectedIndex = i
                    Exit For
                End If
            Next

            ' CheckBox2 shows the buzzer's system-alarm trigger, ticked only for a value of 1.
            If (Buzzer_Config.Function_alarm_system_trigger = 1) Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If

            ' DataGridView1 gets one row per channel number. Its check cell is True when that
            ' channel's trigger is 1, so with the defaults every row is ticked.
            DataGridView1.Rows.Clear()
            For j = 0 To UBound(Buzzer_Config.Function_alarm_channel_trigger)
                If (Buzzer_Config.Function_alarm_channel_trigger(j) = 1) Then
                    Me.DataGridView1.Rows.Add(CStr(j + 1), True)
                Else
                    Me.DataGridView1.Rows.Add(CStr(j + 1), False)
                End If
            Next

            ' The timeout number is converted to text on assignment to TextBox2.
            TextBox2.Text = Buzzer_Config.Function_alarm_mode_timeout_seconds


        Catch ex As Exception

            ' Any exception while filling controls shows its message. Controls after the failing
            ' step stay unfilled, but the form still opens.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Application error !")
        End Try

    End Sub

End Class
