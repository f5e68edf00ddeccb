' Shared constants, a per-setting metadata table and helper routines for a desktop tool that
' reads, validates and stores data logger settings in a SQL Server Compact database. The module
' constructor fills Setting_Info_Table and creates dbSQLCEWRAPPER. Every database routine here
' goes through that wrapper, so both must exist before any other member is used. A setting line
' first passes SYS_SETTINGS_Check_Setting_Validity, which uses SYS_SETTINGS_Check_Parameter and
' the table's field counts and data types; UpdateDB_from_SystemSettings then splits the accepted
' line and writes its value to DataLoggerInfo, ChannelInfo or a channel's analog or digital child
' row, decoding hex-encoded text with the string converters. Multilang_Message reads translated
' text for UI_Language, and the fault, event and voice message formatters are built on it, while
' the remaining functions check IP strings and Intel HEX records and open a TCP connection with
' retries.
Imports System.Data.SqlServerCe
Imports System.Net.Sockets

Module Publics

    'Project constants
    Public Const System_Users_count = 5
    ''' <summary>
    ''' Fixed sizes and limits. Of these, the routines in this module read Channels_max_count,
    ''' Channel_analog_mode_value_max_decimal_digits, Max_Ascii_String_Length and
    ''' Max_Unicode_String_Length, so changing any of those four changes how settings are validated
    ''' or stored here.
    ''' </summary>
    Public Const User_Tel_Numbers_count = 2
    Public Const User_Email_Address_count = 2
    Public Const Calibration_Points_max_count As Byte = 3
    Public Const Internal_Temperature_Sensor_Calibration_Points_max_count As Byte = 1
    Public Const Onboard_Analog_Inputs_count = 2
    Public Const Onboard_Digital_Inputs_count = 2
    Public Const Onboard_Relays_count = 2
    Public Const External_Board_Address_Max = 3
    Public Const External_IO_Board_Inputs_max_count = 20
    ''' <summary>
    ''' Number of ChannelInfo rows, numbered 1 to 100, that UpdateDB_from_SystemSettings inserts
    ''' when it adds a new data logger; each row also gets one ChannelInfoValueTypeAnalog row and
    ''' one ChannelInfoValueTypeDigital row.
    ''' </summary>
    Public Const Channels_max_count = 100
    ''' <summary>
    ''' Highest FractionalPartPrecision that UpdateDB_from_SystemSettings writes. A settings line
    ''' asking for 7 or more is skipped, and the column keeps its current value.
    ''' </summary>
    Public Const Channel_analog_mode_value_max_decimal_digits As Byte = 6
    Public Const Schedule_Periods_Per_Day_max_count = 2
    ''' <summary>
    ''' Limits used by SYS_SETTINGS_Check_Setting_Validity. An ASCII value longer than 32 characters
    ''' is rejected. A Unicode value may encode at most 32 characters, which, at four hex digits per
    ''' character plus the leading 0x, is at most 130 characters between the quotes.
    ''' </summary>
    Public Const Max_Ascii_String_Length = 32
    Public Const Max_Unicode_String_Length = 32
    Public Const ALMSEND_VOICE_MODULE_RINGS_TO_ANSWER_MAX = 16
    Public Const Serial_Ports_max_count = 1
    Public Const MODBUS_Remote_Inputs_max_count = 100
    ''' <summary>
    ''' Evaluates to 3072 blocks.
    ''' </summary>
    Public Const Recording_Memory_Blocks_count = (128 * 24)
    Public Const Max_User_Defined_Sound_File_number = 100

    'Main APP copy memory locations
    Public Const APP_MAIN_APP_address_start As UInteger = &H10000UI  '= 65536
    ''' <summary>
    ''' The two addresses bound an inclusive range of 0x6D000 = 446464 bytes (511999 - 65536 + 1). A
    ''' HEX type 04 record with data 0001 gives HexLineInfo an extended address of 0x10000, which is
    ''' the first address of this range.
    ''' </summary>
    Public Const APP_MAIN_APP_address_end As UInteger = &H7CFFFUI   '= 511999

    'THERMOMETERS
    Public Const PT100_392 As SByte = &H1
    Public Const PT100_385 As SByte = &H2
    Public Const PT1000_392 As SByte = &H3
    Public Const PT1000_385 As SByte = &H4
    Public Const TC_J As SByte = &H5
    Public Const TC_K As SByte = &H6
    Public Const TC_T As SByte = &H7
    Public Const TC_N As SByte = &H8
    Public Const TC_S As SByte = &H9
    Public Const transducer_4_20mA As SByte = &HA
    Public Const transducer_0_1V As SByte = &HB
    Public Const ts_AD592 As SByte = &HC

    'Temperature units
    Public Const Celsius As SByte = &H1
    Public Const Fahrenheit As SByte = &H2
    Public Const Kelvin As SByte = &H3

    'DIGITAL INPUT WORKING MODES
    Public Const State As SByte = &H1
    Public Const Pulse_Counter As SByte = &H2

    'YES-NO ENABLE-DISABLE
    Public Const Yes As SByte = &H1
    ''' <summary>
    ''' Flags are compared as integers. UpdateDB_from_SystemSettings treats any value other than No
    ''' (0) as on, so a flag value of 2 or -1 also enables a channel or an alarm.
    ''' </summary>
    Public Const No As SByte = &H0

    'COUNTER TRANSITION EDGES
    Public Const Low_Edge As SByte = &H1
    Public Const High_Edge As SByte = &H2
    Public Const Both_Edges As SByte = &H3

    'VALUE SOURCE
    Public Const Output_of_single_discrete_di As SByte = &H1
    ''' <summary>
    ''' Codes of SETTINGS_CH_VALUE_SOURCE_CONFIG. UpdateDB_from_SystemSettings turns codes 1 and 5
    ''' into ChannelInfo.ValueType 2, codes 2, 3 and 4 into ValueType 1, and any other code into
    ''' ValueType 0.
    ''' </summary>
    Public Const Output_of_single_discrete_ai As SByte = &H2
    Public Const Output_of_onboard_ts As SByte = &H3
    Public Const Output_of_analog_MODBUS_remote_input As SByte = &H4
    Public Const Output_of_digital_MODBUS_remote_input As SByte = &H5

    'RECORDING MODE SETTINGS
    Public Const No_recording As SByte = &H0
    Public Const On_state_changes As SByte = &H1
    ''' <summary>
    ''' On_state_changes and Time_period share the value 1. A single Select Case that listed both
    ''' would always run the first of the two branches, so the two cannot be told apart by value
    ''' alone.
    ''' </summary>
    Public Const Time_period As SByte = &H1
    Public Const Value_threshold As SByte = &H2

    'ALARM STATES
    Public Const No_alarm_state As SByte = &H0
    ''' <summary>
    ''' Values of SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG. UpdateDB_from_SystemSettings stores
    ''' Alarm_state_high as AlarmState 1 and Alarm_state_low as AlarmState 0. Every other value,
    ''' No_alarm_state included, is stored as NULL.
    ''' </summary>
    Public Const Alarm_state_high As SByte = &H1
    Public Const Alarm_state_low As SByte = &H2

    'GSM modules
    Public Const No_module_installed As Byte = &H0
    Public Const PSTN_VM_1 As Byte = &H1

    'SERIAL PORT parameters
    Public Const SP_Disabled As Byte = &H0
    Public Const SP_MODBUS_Master As Byte = &H1

    Public Const SP_Parity_NONE As Byte = &H0
    Public Const SP_Parity_ODD As Byte = &H1
    Public Const SP_Parity_EVEN As Byte = &H2

    Public Const SP_FlowC_NONE As Byte = &H0

    'MODBUS Remote Inputs
    Public Const MODBUS_Protocol_Serial_RTU As Byte = &H0
    Public Const MODBUS_RI_Value_Type_Analog As Byte = &H0
    Public Const MODBUS_RI_Value_Type_Digital As Byte = &H1

    Public Const MODBUS_RAI_Register_Type_U16 As Byte = &H0
    Public Const MODBUS_RAI_Register_Type_S16 As Byte = &H1
    Public Const MODBUS_RAI_Register_Type_U32 As Byte = &H2
    Public Const MODBUS_RAI_Register_Type_S32 As Byte = &H3
    Public Const MODBUS_RAI_Register_Type_FP32 As Byte = &H4
    Public Const MODBUS_RAI_Register_Type_FP64 As Byte = &H5
    Public Const MODBUS_RAI_Register_Type_U8 As Byte = &H6
    Public Const MODBUS_RAI_Register_Type_S8 As Byte = &H7

    ''' <summary>
    ''' These codes equal the MODBUS function codes for Read Coils (1), Read Discrete Inputs (2),
    ''' Read Holding Registers (3) and Read Input Registers (4), so they can be sent as the function
    ''' byte unchanged.
    ''' </summary>
    Public Const MODBUS_RDI_Command_Read_Coil_Status As Byte = &H1
    Public Const MODBUS_RDI_Command_Read_Input_Status As Byte = &H2
    Public Const MODBUS_RAI_Command_Read_Holding_Registers As Byte = &H3
    Public Const MODBUS_RAI_Command_Read_Input_Registers As Byte = &H4

    Public Const MODBUS_RI_Byte_Order_LOW_BYTE_FIRST As Byte = &H0
    Public Const MODBUS_RI_Byte_Order_HIGH_BYTE_FIRST As Byte = &H1

    Public Const MODBUS_RI_Word_Order_LOW_WORD_FIRST As Byte = &H0
    Public Const MODBUS_RI_Word_Order_HIGH_WORD_FIRST As Byte = &H1

    'RELAY FUNCTION
    Public Const RELAY_Function_Disabled As Byte = &H0
    Public Const RELAY_Function_Alarm_NO As Byte = &H1
    Public Const RELAY_Function_Alarm_NC As Byte = &H2

    Public Const RELAY_WorkMode_Constant As Byte = &H0
    Public Const RELAY_WorkMode_Constant_Timeout As Byte = &H1

    'BUZZER FUNCTION
    Public Const BUZZER_Function_Disabled As Byte = &H0
    Public Const BUZZER_Function_Alarm As Byte = &H1

    Public Const BUZZER_WorkMode_Constant As Byte = &H0
    Public Const BUZZER_WorkMode_Intermitted As Byte = &H1
    Public Const BUZZER_WorkMode_Constant_Timeout As Byte = &H2
    Public Const BUZZER_WorkMode_Intermitted_Timeout As Byte = &H3

    'VOICE MODULE
    Public Const ALMSEND_VOICE_VOICE_CALL_MAX_RETRIES As Integer = 250

    '
    'SYSTEM Settings
    '
    Public Const SETTINGS_RTC_FOLLOW_DAYLIGHT_SAVING_CHANGES As Integer = 1
    ''' <summary>
    ''' Setting numbers are the first comma-separated field of a setting line. A setting's number
    ''' minus 1 is its row in Setting_Info_Table. They run from 1 to 168 with no gaps, and each one
    ''' has exactly one row filled in Sub New.
    ''' </summary>
    Public Const SETTINGS_AI_SENSOR_TYPE As Integer = 2
    Public Const SETTINGS_AI_SENSOR_TYPE_TEMPERATURE_UNITS As Integer = 3
    Public Const SETTINGS_AI_VALUE_AT_LOWER_INPUT As Integer = 4
    Public Const SETTINGS_AI_VALUE_AT_HIGHER_INPUT As Integer = 5
    Public Const SETTINGS_AI_CALIBRATION_POINTS_CONFIG As Integer = 6
    Public Const SETTINGS_AI_AI_CALIBRATION_POINT_SYS_VAL As Integer = 7
    Public Const SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL As Integer = 8
    Public Const SETTINGS_DI_WORKING_MODE_CONFIG As Integer = 9
    Public Const SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE As Integer = 10
    Public Const SETTINGS_DI_MODE_COUNTER_PULSE_EDGE As Integer = 11
    Public Const SETTINGS_DI_MODE_COUNTER_PULSES_PER_VALUE_STEP As Integer = 12
    Public Const SETTINGS_DI_MODE_COUNTER_VALUE_STEP As Integer = 13
    Public Const SETTINGS_DI_MODE_FREQUENCY_RAMPS_CONFIG As Integer = 14
    Public Const SETTINGS_DI_MODE_FREQUENCY_POINT_HZ As Integer = 15
    Public Const SETTINGS_DI_MODE_FREQUENCY_POINT_VALUE As Integer = 16
    Public Const SETTINGS_CH_ENABLED As Integer = 17
    Public Const SETTINGS_CH_VALUE_SOURCE_CONFIG As Integer = 18
    Public Const SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_BOARD As Integer = 19
    Public Const SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_NUMBER As Integer = 20
    Public Const SETTINGS_CH_MODE_DIGITAL_RECORDING_MODE_CONFIG As Integer = 21
    Public Const SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG As Integer = 22
    Public Const SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_DELAY As Integer = 23
    Public Const SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_ALARM_STATE As Integer = 24
    Public Const SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_NORMAL_STATE As Integer = 25
    Public Const SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION As Integer = 26
    Public Const SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION As Integer = 27
    Public Const SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION As Integer = 28
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_MODE_CONFIG As Integer = 29
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_PERIOD As Integer = 30
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_VALUE_CHANGE_STEP As Integer = 31
    Public Const SETTINGS_CH_MODE_ANALOG_FRACTIONAL_PART_PRECISION As Integer = 32
    Public Const SETTINGS_CH_MODE_ANALOG_USE_MAX_ALARM As Integer = 33
    Public Const SETTINGS_CH_MODE_ANALOG_USE_MIN_ALARM As Integer = 34
    Public Const SETTINGS_CH_MODE_ANALOG_MAX_ALARM_VALUE As Integer = 35
    Public Const SETTINGS_CH_MODE_ANALOG_MIN_ALARM_VALUE As Integer = 36
    Public Const SETTINGS_CH_MODE_ANALOG_MAX_ALARM_HYSTERISIS As Integer = 37
    Public Const SETTINGS_CH_MODE_ANALOG_MIN_ALARM_HYSTERISIS As Integer = 38
    Public Const SETTINGS_CH_MODE_ANALOG_MAX_ALARM_DELAY As Integer = 39
    Public Const SETTINGS_CH_MODE_ANALOG_MIN_ALARM_DELAY As Integer = 40
    Public Const SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MAX_ALARM_STATE As Integer = 41
    Public Const SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MIN_ALARM_STATE As Integer = 42
    Public Const SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_NORMAL_STATE As Integer = 43
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MAX As Integer = 44
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MIN As Integer = 45
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_MAX_LIMIT_VALUE As Integer = 46
    Public Const SETTINGS_CH_MODE_ANALOG_RECORDING_MIN_LIMIT_VALUE As Integer = 47
    Public Const SETTINGS_CH_NAME As Integer = 48
    Public Const SETTINGS_RECORDING_SCHEDULE As Integer = 49
    Public Const SETTINGS_EVENT_GENERATION_SCHEDULE As Integer = 50
    Public Const SETTINGS_CP_USER_PASSWORD As Integer = 51
    Public Const SETTINGS_CP_ADMIN_PASSWORD As Integer = 52
    Public Const SETTINGS_CONTACT_TEL_NUMBER As Integer = 53
    Public Const SETTINGS_CONTACT_EMAIL_ADDRESS As Integer = 54
    Public Const SETTINGS_CH_ALARM_VOICE_CALL As Integer = 55
    Public Const SETTINGS_CH_ALARM_SMS As Integer = 56
    Public Const SETTINGS_CH_ALARM_EMAIL As Integer = 57
    Public Const SETTINGS_VOICE_CALL_RINGS_TO_ANSWER As Integer = 58
    Public Const SETTINGS_TEMPERATURE_SENSOR_UNITS As Integer = 59
    Public Const SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINTS_CONFIG As Integer = 60
    Public Const SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_SYS_VAL As Integer = 61
    Public Const SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_CORRECTED_VAL As Integer = 62
    Public Const SETTINGS_CH_NORMAL_STATE_DELAY As Integer = 63
    Public Const SETTINGS_SYSTEM_EVENTS_MEMORY_USAGE As Integer = 64
    Public Const SETTINGS_CHANNEL_MEMORY_USAGE As Integer = 65
    Public Const SETTINGS_SYSTEM_ALARM_VOICE_CALL As Integer = 66
    Public Const SETTINGS_SYSTEM_ALARM_SMS As Integer = 67
    Public Const SETTINGS_SYSTEM_ALARM_EMAIL As Integer = 68
    Public Const SETTINGS_MODULE_INSTALLED As Integer = 69
    Public Const SETTINGS_CONTACT_UN As Integer = 70
    Public Const SETTINGS_CONTACT_PW As Integer = 71
    Public Const SETTINGS_CONTACT_VOICE_CALL_UN As Integer = 72
    Public Const SETTINGS_CONTACT_VOICE_CALL_PW As Integer = 73
    Public Const SETTINGS_CONTACT_FLG_VOICE_CALL_CANCEL_OTHER_RECIPIENTS As Integer = 74
    Public Const SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE_FILENAME As Integer = 75
    Public Const SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE_FILENAME As Integer = 76
    Public Const SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE_FILENAME As Integer = 77
    Public Const SETTINGS_MISC_SYSTEM_NAME As Integer = 78
    Public Const SETTINGS_CH_MODE_DIGITAL_NORMAL_STATE_DELAY As Integer = 79
    Public Const SETTINGS_CH_MODE_ANALOG_NORMAL_STATE_DELAY As Integer = 80
    Public Const SETTINGS_MODBRI_MODBRI_ENABLED As Integer = 81
    Public Const SETTINGS_MODBRI_MODBRI_COM_MODE As Integer = 82
    Public Const SETTINGS_MODBRI_MODBRI_MODE_SERIAL_SLAVE_ADDRESS As Integer = 83
    Public Const SETTINGS_MODBRI_MODBRI_REGISTER_START_ADDRESS As Integer = 84
    Public Const SETTINGS_MODBRI_MODBRAI_REGISTER_DATA_TYPE As Integer = 85
    Public Const SETTINGS_MODBRI_MODBRI_REGISTER_BYTE_ORDER As Integer = 86
    Public Const SETTINGS_MODBRI_MODBRI_REGISTER_WORD_ORDER As Integer = 87
    Public Const SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINTS_CONFIG As Integer = 88
    Public Const SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_SYS_VAL As Integer = 89
    Public Const SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_CORRECTED_VAL As Integer = 90
    Public Const SETTINGS_SP_SP_MODE As Integer = 91
    Public Const SETTINGS_SP_SP_BPS As Integer = 92
    Public Const SETTINGS_SP_SP_PARITY As Integer = 93
    Public Const SETTINGS_SP_SP_FLOW_CONTROL As Integer = 94
    Public Const SETTINGS_CH_VALUE_SOURCE_MODBRI_NUMBER As Integer = 95
    Public Const SETTINGS_MODBRI_MODBRI_TYPE As Integer = 96
    Public Const SETTINGS_MODBM_SCAN_INTERVAL As Integer = 97
    Public Const SETTINGS_MODBM_SERIAL_ATTEMPTS As Integer = 98
    Public Const SETTINGS_MODBM_SERIAL_MAX_RESPONSE_TIME As Integer = 99
    Public Const SETTINGS_MODBM_SERIAL_DELAY_BETWEEN_COMMANDS As Integer = 100
    Public Const SETTINGS_MODBRI_MODBRAI_ERROR_VALUE As Integer = 101
    Public Const SETTINGS_SP_SP_STOP_BITS As Integer = 102
    Public Const SETTINGS_MODBRI_MODBRAI_COMMAND As Integer = 103
    Public Const SETTINGS_MODBRI_MODBRDI_COMMAND As Integer = 104
    Public Const SETTINGS_MODBRI_MODBRDI_ERROR_STATE As Integer = 105
    Public Const SETTINGS_MODBRI_MODBRDI_INVERT_INPUT_STATE As Integer = 106
    Public Const SETTINGS_NETWORK_LOCAL_HOST_NAME As Integer = 107
    Public Const SETTINGS_ETHERNET_LOCAL_IP As Integer = 108
    Public Const SETTINGS_ETHERNET_SUBNET_MASK As Integer = 109
    Public Const SETTINGS_ETHERNET_DEFAULT_GATEWAY As Integer = 110
    Public Const SETTINGS_ETHERNET_PRIMARY_DNS As Integer = 111
    Public Const SETTINGS_ETHERNET_SECONDARY_DNS As Integer = 112
    Public Const SETTINGS_ETHERNET_DHCP_ENABLED As Integer = 113
    Public Const SETTINGS_NETWORK_CP_TCP_ENABLED As Integer = 114
    Public Const SETTINGS_NETWORK_CP_TCP_PORT As Integer = 115
    Public Const SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE As Integer = 116
    Public Const SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE As Integer = 117
    Public Const SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE As Integer = 118
    Public Const SETTINGS_CH_NAME_VOICE As Integer = 119
    Public Const SETTINGS_MISC_SYSTEM_NAME_VOICE As Integer = 120
    Public Const SETTINGS_RP_GROUP_NAME As Integer = 121
    Public Const SETTINGS_RP_GROUP_PRINTOUT_TYPE As Integer = 122
    Public Const SETTINGS_RP_GROUP_PRINTOUT_PERIOD As Integer = 123
    Public Const SETTINGS_RP_GROUP_PRINTOUT_PERIOD_PREDEFINED_START As Integer = 124
    Public Const SETTINGS_RP_GROUP_PRINTOUT_GRAPH_AUTOMATIC_VALUE_RANGE_FLAG As Integer = 125
    Public Const SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_VALUE_RANGE_MIN As Integer = 126
    Public Const SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_VALUE_RANGE_MAX As Integer = 127
    Public Const SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_FRACTIONAL_PART_PRECISION As Integer = 128
    Public Const SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MM_PER_HOUR As Integer = 129
    Public Const SETTINGS_RP_GROUP_CHANNEL_IS_MEMBER_FLAG As Integer = 130
    Public Const SETTINGS_MISC_SYSTEM_LANGUAGE As Integer = 131
    Public Const SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_FLAG As Integer = 132
    Public Const SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_ADDRESS As Integer = 133
    Public Const SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_MASK As Integer = 134
    Public Const SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_VALUE As Integer = 135
    Public Const SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_COMMAND As Integer = 136
    Public Const SETTINGS_VOICE_CALL_DTMF_RX_SENSITIVITY As Integer = 137
    Public Const SETTINGS_VOICE_CALL_TONE_RX_SENSITIVITY As Integer = 138
    Public Const SETTINGS_RELAY_FUNCTION As Integer = 139
    Public Const SETTINGS_RELAY_FUNCTION_ALARM_CHANNEL_TRIGGER As Integer = 140
    Public Const SETTINGS_RELAY_FUNCTION_ALARM_SYSTEM_TRIGGER As Integer = 141
    Public Const SETTINGS_RELAY_FUNCTION_ALARM_WORKING_MODE As Integer = 142
    Public Const SETTINGS_RELAY_FUNCTION_ALARM_MODE_TIMEOUT_SECONDS As Integer = 143
    Public Const SETTINGS_BUZZER_FUNCTION As Integer = 144
    Public Const SETTINGS_BUZZER_CHANNEL_TRIGGER As Integer = 145
    Public Const SETTINGS_BUZZER_SYSTEM_TRIGGER As Integer = 146
    Public Const SETTINGS_BUZZER_WORKING_MODE As Integer = 147
    Public Const SETTINGS_BUZZER_MODE_TIMEOUT_SECONDS As Integer = 148
    Public Const SETTINGS_VOICE_CALL_TODAY_FLG As Integer = 149
    Public Const SETTINGS_VOICE_CALL_DURATION_SECONDS_FLG As Integer = 150
    Public Const SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_VALUE_FLG As Integer = 151
    Public Const SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_LIMIT_FLG As Integer = 152
    Public Const SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_DURATION_FLG As Integer = 153
    Public Const SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_VALUE_FLG As Integer = 154
    Public Const SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_LIMIT_FLG As Integer = 155
    Public Const SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_DURATION_FLG As Integer = 156
    Public Const SETTINGS_VOICE_CALL_EVENT_DIGITAL_ALARM_DURATION_FLG As Integer = 157
    Public Const SETTINGS_VOICE_CALL_EVENT_DIGITAL_NORMAL_DURATION_FLG As Integer = 158
    Public Const SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_LIMIT_FLG As Integer = 159
    Public Const SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_DURATION_FLG As Integer = 160
    Public Const SETTINGS_VOICE_CALL_REALTIME_DIGITAL_ALARM_DURATION_FLG As Integer = 161
    Public Const SETTINGS_VOICE_CALL_CHANNEL_NUMBER_FLG As Integer = 162
    Public Const SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_CMD_COIL_QUANTITY As Integer = 163
    Public Const SETTINGS_MODBRI_MODBRDI_CMD_COIL_QUANTITY As Integer = 164
    Public Const SETTINGS_MODBRI_MODBRDI_REGISTER_MASK As Integer = 165
    Public Const SETTINGS_MODBRI_MODBRDI_REGISTER_VALUE As Integer = 166
    Public Const SETTINGS_EVENT_GENERATION_SCHEDULE_MODE As Integer = 167
    Public Const SETTINGS_CONTACT_VOICE_CALL_RETRIES As Integer = 168
    ''' <summary>
    ''' Upper bound of the accepted setting numbers and the size of Setting_Info_Table. When a
    ''' setting is added, this alias must move to the new highest number, or the validity check
    ''' rejects the new setting as out of range and indexing its row fails.
    ''' </summary>
    Public Const SYS_SETTINGS_LAST_SETTING_NUMBER As Integer = SETTINGS_CONTACT_VOICE_CALL_RETRIES

    '
    'SYSTEM Settings Classes
    '
    Public Const SETTINGS_CLASS_RTC_CONFIGURATION As Integer = 1
    Public Const SETTINGS_CLASS_ANALOG_INPUT_CONFIGURATION As Integer = 2
    Public Const SETTINGS_CLASS_DIGITAL_INPUT_CONFIGURATION As Integer = 3
    Public Const SETTINGS_CLASS_CHANNEL_CONFIGURATION As Integer = 4
    Public Const SETTINGS_CLASS_SECURITY As Integer = 5
    Public Const SETTINGS_CLASS_ALARM_CONFIGURATION As Integer = 6
    Public Const SETTINGS_CLASS_INTERNAL_MODULE_CONFIGURATION As Integer = 7
    Public Const SETTINGS_CLASS_ON_BOARD_SENSOR_CONFIGURATION As Integer = 8
    Public Const SETTINGS_CLASS_RECORDING_MEMORY_CONFIGURATION As Integer = 9
    Public Const SETTINGS_CLASS_CONTACT_CONFIGURATION As Integer = 10
    Public Const SETTINGS_CLASS_MISC_CONFIGURATION As Integer = 11
    Public Const SETTINGS_CLASS_MODBUS_REMOTE_INPUT_CONFIGURATION As Integer = 12
    Public Const SETTINGS_CLASS_SERIAL_PORT_CONFIGURATION As Integer = 13
    Public Const SETTINGS_CLASS_MODBUS_MASTER_CONFIGURATION As Integer = 14
    Public Const SETTINGS_CLASS_ETHERNET_CONFIGURATION As Integer = 15
    Public Const SETTINGS_CLASS_NETWORK_SERVICES As Integer = 16
    Public Const SETTINGS_CLASS_REPORTS_PRINT_CONFIGURATION As Integer = 17
    Public Const SETTINGS_CLASS_RELAY_CONFIGURATION As Integer = 18
    Public Const SETTINGS_CLASS_BUZZER_CONFIGURATION As Integer = 19

    '
    'SYSTEM Settings Constants
    '
    Public Const SYS_SETTINGS_SETTING_MAXIMUM_STRING_SIZE As Integer = 256

    'Setting Data types
    Public Const Setting_Data_Type_Boolean As Integer = 0
    ''' <summary>
    ''' Type codes stored in column 1 of Setting_Info_Table. They select the value check in
    ''' SYS_SETTINGS_Check_Setting_Validity. Time is handled by that check's Case Else, so any code
    ''' outside 0 to 5 is also checked as a HH:mm:ss time.
    ''' </summary>
    Public Const Setting_Data_Type_Signed_Integer As Integer = 1
    Public Const Setting_Data_Type_Unsigned_Integer As Integer = 2
    Public Const Setting_Data_Type_Unicode_String As Integer = 3
    Public Const Setting_Data_Type_Ascii_String As Integer = 4
    Public Const Setting_Data_Type_Real As Integer = 5
    Public Const Setting_Data_Type_Time As Integer = 6

    '
    'SYSTEM Settings Data Table [Array: column 0 is the number of numeric parameters of the setting, column 1 is the value data type]
    '
    Public Setting_Info_Table(0 To SYS_SETTINGS_LAST_SETTING_NUMBER - 1, 0 To 1) As Integer

    'Languages
    Public Const Language_ENGLISH As Integer = 0
    ''' <summary>
    ''' UI_Language holds one of these. Multilang_Message sends it as Messages.Languages_id, so a
    ''' value with no rows in that table makes every message an empty string.
    ''' </summary>
    Public Const Language_GREEK As Integer = 1

    'Connection Methods
    Public Const ConnectionMethod_USB_ACTIVE As Integer = 0
    ''' <summary>
    ''' Make_Connection_Parameters_string treats 0 as USB and 1 as RS232, and any other value, not
    ''' just 2, as TCP.
    ''' </summary>
    Public Const ConnectionMethod_RS232_ACTIVE As Integer = 1
    Public Const ConnectionMethod_TCP_ACTIVE As Integer = 2

    'Voice Message Types
    Public Const VoiceMsgType_VOCABULARY As Integer = 0
    ''' <summary>
    ''' Passed as VoiceFiles.MsgType by Convert_VoiceMsg_Setting_to_String to choose which group of
    ''' voice texts a numeric item is looked up in.
    ''' </summary>
    Public Const VoiceMsgType_ANALOG_UNITS_DESCRIPTION As Integer = 1
    Public Const VoiceMsgType_DIGITAL_STATE_DESCRIPTION As Integer = 2

    'Frm Update SysConfig Constants
    Public Const Frm_Updatesysconfig_read As Integer = 1
    Public Const Frm_Updatesysconfig_write As Integer = 2
    Public Const Frm_Updatesysconfig_firmware As Integer = 3

    '
    'VARIABLES
    '
    Structure DB_DL_info
        ''' <summary>
        ''' Identity and connection data of one logger, as written to DataLoggerInfo by
        ''' UpdateDB_from_SystemSettings. UnitSN is the key used to find the existing row. String
        ''' fields left as Nothing are stored as empty strings. ConnectionMethod and Enabled are
        ''' written into the SQL text as their numeric values.
        ''' </summary>
        Dim BootLoaderName As String
        Dim BootLoaderFV As String
        Dim AppName As String
        Dim AppFV As String
        Dim PCBModel As String
        Dim PCBHV As String
        Dim UnitSN As String
        ''' <summary>
        ''' Holds one of the ConnectionMethod_* values. It decides the colon-separated layout that
        ''' ConnectionInfo must have, as Make_Connection_Parameters_string splits it.
        ''' </summary>
        Dim ConnectionMethod As SByte
        Dim ConnectionInfo As String
        ''' <summary>
        ''' Written on an insert, but on an update only when Add_If_Not_Exists is True. An update
        ''' that is not allowed to add a logger leaves the stored Enabled flag as it was.
        ''' </summary>
        Dim Enabled As SByte
    End Structure

    'Multilang support variable 
    Public UI_Language As Short

    ''' <summary>
    ''' The single database wrapper used by every query in this module. It is created at the end of
    ''' the module constructor, so it exists before any routine here runs.
    ''' </summary>
    Public dbSQLCEWRAPPER As SqlCEWrapper

    'DataLogger Settings table update related constants
    Public Const IXREZO_MAX_DATA_LOGGERS As Integer = 2

    'Publics Constructor function
    Sub New()
        'Initialize SYSTEM settings information table
        Setting_Info_Table(SETTINGS_RTC_FOLLOW_DAYLIGHT_SAVING_CHANGES - 1, 0) = 1 : Setting_Info_Table(SETTINGS_RTC_FOLLOW_DAYLIGHT_SAVING_CHANGES - 1, 1) = Setting_Data_Type_Signed_Integer
        ' Row n-1 describes setting n. Column 0 gives how many comma-separated numeric fields sit
        ' between the setting number and the quoted value. Column 1 gives the value's data type.
        ' For example, SETTINGS_CH_ENABLED (17) has 2 fields, so its line reads 17,a,b,"v", and
        ' UpdateDB_from_SystemSettings uses the second field, b, as the channel number. The row
        ' for setting 1 is filled just above this line.
        Setting_Info_Table(SETTINGS_AI_SENSOR_TYPE - 1, 0) = 3 : Setting_Info_Table(SETTINGS_AI_SENSOR_TYPE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_AI_SENSOR_TYPE_TEMPERATURE_UNITS - 1, 0) = 3 : Setting_Info_Table(SETTINGS_AI_SENSOR_TYPE_TEMPERATURE_UNITS - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_AI_VALUE_AT_LOWER_INPUT - 1, 0) = 3 : Setting_Info_Table(SETTINGS_AI_VALUE_AT_LOWER_INPUT - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_AI_VALUE_AT_HIGHER_INPUT - 1, 0) = 3 : Setting_Info_Table(SETTINGS_AI_VALUE_AT_HIGHER_INPUT - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_AI_CALIBRATION_POINTS_CONFIG - 1, 0) = 3 : Setting_Info_Table(SETTINGS_AI_CALIBRATION_POINTS_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_AI_AI_CALIBRATION_POINT_SYS_VAL - 1, 0) = 4 : Setting_Info_Table(SETTINGS_AI_AI_CALIBRATION_POINT_SYS_VAL - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL - 1, 0) = 4 : Setting_Info_Table(SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_DI_WORKING_MODE_CONFIG - 1, 0) = 3 : Setting_Info_Table(SETTINGS_DI_WORKING_MODE_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE - 1, 0) = 3 : Setting_Info_Table(SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_DI_MODE_COUNTER_PULSE_EDGE - 1, 0) = 3 : Setting_Info_Table(SETTINGS_DI_MODE_COUNTER_PULSE_EDGE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_DI_MODE_COUNTER_PULSES_PER_VALUE_STEP - 1, 0) = 3 : Setting_Info_Table(SETTINGS_DI_MODE_COUNTER_PULSES_PER_VALUE_STEP - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_DI_MODE_COUNTER_VALUE_STEP - 1, 0) = 3 : Setting_Info_Table(SETTINGS_DI_MODE_COUNTER_VALUE_STEP - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_DI_MODE_FREQUENCY_RAMPS_CONFIG - 1, 0) = 3 : Setting_Info_Table(SETTINGS_DI_MODE_FREQUENCY_RAMPS_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_DI_MODE_FREQUENCY_POINT_HZ - 1, 0) = 4 : Setting_Info_Table(SETTINGS_DI_MODE_FREQUENCY_POINT_HZ - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_DI_MODE_FREQUENCY_POINT_VALUE - 1, 0) = 4 : Setting_Info_Table(SETTINGS_DI_MODE_FREQUENCY_POINT_VALUE - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_ENABLED - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_ENABLED - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_CONFIG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_BOARD - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_BOARD - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_NUMBER - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_NUMBER - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_RECORDING_MODE_CONFIG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_RECORDING_MODE_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_DELAY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_DELAY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_ALARM_STATE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_ALARM_STATE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_NORMAL_STATE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_NORMAL_STATE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION - 1, 1) = Setting_Data_Type_Unicode_String
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION - 1, 1) = Setting_Data_Type_Unicode_String
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION - 1, 1) = Setting_Data_Type_Unicode_String
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_MODE_CONFIG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_MODE_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_PERIOD - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_PERIOD - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_VALUE_CHANGE_STEP - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_VALUE_CHANGE_STEP - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_FRACTIONAL_PART_PRECISION - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_FRACTIONAL_PART_PRECISION - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_USE_MAX_ALARM - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_USE_MAX_ALARM - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_USE_MIN_ALARM - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_USE_MIN_ALARM - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MAX_ALARM_VALUE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MAX_ALARM_VALUE - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MIN_ALARM_VALUE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MIN_ALARM_VALUE - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MAX_ALARM_HYSTERISIS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MAX_ALARM_HYSTERISIS - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MIN_ALARM_HYSTERISIS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MIN_ALARM_HYSTERISIS - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MAX_ALARM_DELAY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MAX_ALARM_DELAY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MIN_ALARM_DELAY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_MIN_ALARM_DELAY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MAX_ALARM_STATE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MAX_ALARM_STATE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MIN_ALARM_STATE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MIN_ALARM_STATE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_NORMAL_STATE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_NORMAL_STATE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MAX - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MAX - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MIN - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MIN - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_MAX_LIMIT_VALUE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_MAX_LIMIT_VALUE - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_MIN_LIMIT_VALUE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_RECORDING_MIN_LIMIT_VALUE - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_NAME - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_NAME - 1, 1) = Setting_Data_Type_Unicode_String
        ' Both schedule settings take five numeric fields before the value. Their value must parse
        ' as an exact HH:mm:ss time, so a line reads 49,a,b,c,d,e,"hh:mm:ss".
        Setting_Info_Table(SETTINGS_RECORDING_SCHEDULE - 1, 0) = 5 : Setting_Info_Table(SETTINGS_RECORDING_SCHEDULE - 1, 1) = Setting_Data_Type_Time
        Setting_Info_Table(SETTINGS_EVENT_GENERATION_SCHEDULE - 1, 0) = 5 : Setting_Info_Table(SETTINGS_EVENT_GENERATION_SCHEDULE - 1, 1) = Setting_Data_Type_Time
        ' With one numeric field, a password line has the form 51,n,"text". The text must be
        ' printable ASCII of at most 32 characters, and it may be empty.
        Setting_Info_Table(SETTINGS_CP_USER_PASSWORD - 1, 0) = 1 : Setting_Info_Table(SETTINGS_CP_USER_PASSWORD - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CP_ADMIN_PASSWORD - 1, 0) = 1 : Setting_Info_Table(SETTINGS_CP_ADMIN_PASSWORD - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CONTACT_TEL_NUMBER - 1, 0) = 3 : Setting_Info_Table(SETTINGS_CONTACT_TEL_NUMBER - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CONTACT_EMAIL_ADDRESS - 1, 0) = 3 : Setting_Info_Table(SETTINGS_CONTACT_EMAIL_ADDRESS - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CH_ALARM_VOICE_CALL - 1, 0) = 4 : Setting_Info_Table(SETTINGS_CH_ALARM_VOICE_CALL - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_ALARM_SMS - 1, 0) = 4 : Setting_Info_Table(SETTINGS_CH_ALARM_SMS - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_ALARM_EMAIL - 1, 0) = 4 : Setting_Info_Table(SETTINGS_CH_ALARM_EMAIL - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_RINGS_TO_ANSWER - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_RINGS_TO_ANSWER - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_UNITS - 1, 0) = 1 : Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_UNITS - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINTS_CONFIG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINTS_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_SYS_VAL - 1, 0) = 2 : Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_SYS_VAL - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_CORRECTED_VAL - 1, 0) = 2 : Setting_Info_Table(SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_CORRECTED_VAL - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_CH_NORMAL_STATE_DELAY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_NORMAL_STATE_DELAY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_SYSTEM_EVENTS_MEMORY_USAGE - 1, 0) = 1 : Setting_Info_Table(SETTINGS_SYSTEM_EVENTS_MEMORY_USAGE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CHANNEL_MEMORY_USAGE - 1, 0) = 3 : Setting_Info_Table(SETTINGS_CHANNEL_MEMORY_USAGE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_SYSTEM_ALARM_VOICE_CALL - 1, 0) = 3 : Setting_Info_Table(SETTINGS_SYSTEM_ALARM_VOICE_CALL - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_SYSTEM_ALARM_SMS - 1, 0) = 3 : Setting_Info_Table(SETTINGS_SYSTEM_ALARM_SMS - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_SYSTEM_ALARM_EMAIL - 1, 0) = 3 : Setting_Info_Table(SETTINGS_SYSTEM_ALARM_EMAIL - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODULE_INSTALLED - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODULE_INSTALLED - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CONTACT_UN - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CONTACT_UN - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CONTACT_PW - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CONTACT_PW - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CONTACT_VOICE_CALL_UN - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CONTACT_VOICE_CALL_UN - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CONTACT_VOICE_CALL_PW - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CONTACT_VOICE_CALL_PW - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CONTACT_FLG_VOICE_CALL_CANCEL_OTHER_RECIPIENTS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CONTACT_FLG_VOICE_CALL_CANCEL_OTHER_RECIPIENTS - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE_FILENAME - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE_FILENAME - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE_FILENAME - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE_FILENAME - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE_FILENAME - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE_FILENAME - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_MISC_SYSTEM_NAME - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MISC_SYSTEM_NAME - 1, 1) = Setting_Data_Type_Unicode_String
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_NORMAL_STATE_DELAY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_NORMAL_STATE_DELAY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_NORMAL_STATE_DELAY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_NORMAL_STATE_DELAY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_ENABLED - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_ENABLED - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_COM_MODE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_COM_MODE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_MODE_SERIAL_SLAVE_ADDRESS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_MODE_SERIAL_SLAVE_ADDRESS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_REGISTER_START_ADDRESS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_REGISTER_START_ADDRESS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_REGISTER_DATA_TYPE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_REGISTER_DATA_TYPE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_REGISTER_BYTE_ORDER - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_REGISTER_BYTE_ORDER - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_REGISTER_WORD_ORDER - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_REGISTER_WORD_ORDER - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINTS_CONFIG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINTS_CONFIG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_SYS_VAL - 1, 0) = 3 : Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_SYS_VAL - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_CORRECTED_VAL - 1, 0) = 3 : Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_CALIBRATION_POINT_CORRECTED_VAL - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_SP_SP_MODE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_SP_SP_MODE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_SP_SP_BPS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_SP_SP_BPS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_SP_SP_PARITY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_SP_SP_PARITY - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_SP_SP_FLOW_CONTROL - 1, 0) = 2 : Setting_Info_Table(SETTINGS_SP_SP_FLOW_CONTROL - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_MODBRI_NUMBER - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_VALUE_SOURCE_MODBRI_NUMBER - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_TYPE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_TYPE - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBM_SCAN_INTERVAL - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODBM_SCAN_INTERVAL - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBM_SERIAL_ATTEMPTS - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODBM_SERIAL_ATTEMPTS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBM_SERIAL_MAX_RESPONSE_TIME - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODBM_SERIAL_MAX_RESPONSE_TIME - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBM_SERIAL_DELAY_BETWEEN_COMMANDS - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODBM_SERIAL_DELAY_BETWEEN_COMMANDS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_ERROR_VALUE - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_ERROR_VALUE - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_SP_SP_STOP_BITS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_SP_SP_STOP_BITS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_COMMAND - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRAI_COMMAND - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_COMMAND - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_COMMAND - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_ERROR_STATE - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_ERROR_STATE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_INVERT_INPUT_STATE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_INVERT_INPUT_STATE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_NETWORK_LOCAL_HOST_NAME - 1, 0) = 1 : Setting_Info_Table(SETTINGS_NETWORK_LOCAL_HOST_NAME - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_ETHERNET_LOCAL_IP - 1, 0) = 1 : Setting_Info_Table(SETTINGS_ETHERNET_LOCAL_IP - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_ETHERNET_SUBNET_MASK - 1, 0) = 1 : Setting_Info_Table(SETTINGS_ETHERNET_SUBNET_MASK - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_ETHERNET_DEFAULT_GATEWAY - 1, 0) = 1 : Setting_Info_Table(SETTINGS_ETHERNET_DEFAULT_GATEWAY - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_ETHERNET_PRIMARY_DNS - 1, 0) = 1 : Setting_Info_Table(SETTINGS_ETHERNET_PRIMARY_DNS - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_ETHERNET_SECONDARY_DNS - 1, 0) = 1 : Setting_Info_Table(SETTINGS_ETHERNET_SECONDARY_DNS - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_ETHERNET_DHCP_ENABLED - 1, 0) = 1 : Setting_Info_Table(SETTINGS_ETHERNET_DHCP_ENABLED - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_NETWORK_CP_TCP_ENABLED - 1, 0) = 1 : Setting_Info_Table(SETTINGS_NETWORK_CP_TCP_ENABLED - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_NETWORK_CP_TCP_PORT - 1, 0) = 1 : Setting_Info_Table(SETTINGS_NETWORK_CP_TCP_PORT - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_CH_NAME_VOICE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CH_NAME_VOICE - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_MISC_SYSTEM_NAME_VOICE - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MISC_SYSTEM_NAME_VOICE - 1, 1) = Setting_Data_Type_Ascii_String
        Setting_Info_Table(SETTINGS_RP_GROUP_NAME - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_NAME - 1, 1) = Setting_Data_Type_Unicode_String
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_TYPE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_TYPE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_PERIOD - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_PERIOD - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_PERIOD_PREDEFINED_START - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_PERIOD_PREDEFINED_START - 1, 1) = Setting_Data_Type_Time
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_AUTOMATIC_VALUE_RANGE_FLAG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_AUTOMATIC_VALUE_RANGE_FLAG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_VALUE_RANGE_MIN - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_VALUE_RANGE_MIN - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_VALUE_RANGE_MAX - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_VALUE_RANGE_MAX - 1, 1) = Setting_Data_Type_Real
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_FRACTIONAL_PART_PRECISION - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MANUAL_FRACTIONAL_PART_PRECISION - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MM_PER_HOUR - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RP_GROUP_PRINTOUT_GRAPH_MM_PER_HOUR - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RP_GROUP_CHANNEL_IS_MEMBER_FLAG - 1, 0) = 3 : Setting_Info_Table(SETTINGS_RP_GROUP_CHANNEL_IS_MEMBER_FLAG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MISC_SYSTEM_LANGUAGE - 1, 0) = 1 : Setting_Info_Table(SETTINGS_MISC_SYSTEM_LANGUAGE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_FLAG - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_FLAG - 1, 1) = Setting_Data_Type_Signed_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_ADDRESS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_ADDRESS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_MASK - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_MASK - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_VALUE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_REGISTER_VALUE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_COMMAND - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_COMMAND - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_DTMF_RX_SENSITIVITY - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_DTMF_RX_SENSITIVITY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_TONE_RX_SENSITIVITY - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_TONE_RX_SENSITIVITY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RELAY_FUNCTION - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RELAY_FUNCTION - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_CHANNEL_TRIGGER - 1, 0) = 3 : Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_CHANNEL_TRIGGER - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_SYSTEM_TRIGGER - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_SYSTEM_TRIGGER - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_WORKING_MODE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_WORKING_MODE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_MODE_TIMEOUT_SECONDS - 1, 0) = 2 : Setting_Info_Table(SETTINGS_RELAY_FUNCTION_ALARM_MODE_TIMEOUT_SECONDS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_BUZZER_FUNCTION - 1, 0) = 1 : Setting_Info_Table(SETTINGS_BUZZER_FUNCTION - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_BUZZER_CHANNEL_TRIGGER - 1, 0) = 2 : Setting_Info_Table(SETTINGS_BUZZER_CHANNEL_TRIGGER - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_BUZZER_SYSTEM_TRIGGER - 1, 0) = 1 : Setting_Info_Table(SETTINGS_BUZZER_SYSTEM_TRIGGER - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_BUZZER_WORKING_MODE - 1, 0) = 1 : Setting_Info_Table(SETTINGS_BUZZER_WORKING_MODE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_BUZZER_MODE_TIMEOUT_SECONDS - 1, 0) = 1 : Setting_Info_Table(SETTINGS_BUZZER_MODE_TIMEOUT_SECONDS - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_TODAY_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_TODAY_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_DURATION_SECONDS_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_DURATION_SECONDS_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_VALUE_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_VALUE_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_LIMIT_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_LIMIT_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_DURATION_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_ALARM_DURATION_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_VALUE_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_VALUE_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_LIMIT_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_LIMIT_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_DURATION_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_ANALOG_NORMAL_DURATION_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_DIGITAL_ALARM_DURATION_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_DIGITAL_ALARM_DURATION_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_DIGITAL_NORMAL_DURATION_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_EVENT_DIGITAL_NORMAL_DURATION_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_LIMIT_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_LIMIT_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_DURATION_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_REALTIME_ANALOG_ALARM_DURATION_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_REALTIME_DIGITAL_ALARM_DURATION_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_REALTIME_DIGITAL_ALARM_DURATION_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_VOICE_CALL_CHANNEL_NUMBER_FLG - 1, 0) = 1 : Setting_Info_Table(SETTINGS_VOICE_CALL_CHANNEL_NUMBER_FLG - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_CMD_COIL_QUANTITY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRI_SENSOR_FAULT_DETECTION_CMD_COIL_QUANTITY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_CMD_COIL_QUANTITY - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_CMD_COIL_QUANTITY - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_REGISTER_MASK - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_REGISTER_MASK - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_REGISTER_VALUE - 1, 0) = 2 : Setting_Info_Table(SETTINGS_MODBRI_MODBRDI_REGISTER_VALUE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_EVENT_GENERATION_SCHEDULE_MODE - 1, 0) = 3 : Setting_Info_Table(SETTINGS_EVENT_GENERATION_SCHEDULE_MODE - 1, 1) = Setting_Data_Type_Unsigned_Integer
        Setting_Info_Table(SETTINGS_CONTACT_VOICE_CALL_RETRIES - 1, 0) = 2 : Setting_Info_Table(SETTINGS_CONTACT_VOICE_CALL_RETRIES - 1, 1) = Setting_Data_Type_Unsigned_Integer

        'Create publics variables
        dbSQLCEWRAPPER = New SqlCEWrapper
    End Sub

    'MODULE FUNCTIONS
    Public Function isxdigit(ByVal character As Char) As Boolean
        ' Char.IsDigit is true for any Unicode decimal digit, not only ASCII 0 to 9. The Select
        ' Case then admits the six hex letters in either case, so "7", "c" and "F" give True and
        ' "g" gives False.
        If Char.IsDigit(character) Then
            Return True
        Else
            Select Case character
                Case "A"c To "F"c, "a"c To "f"c
                    Return True
                Case Else
                    Return False
            End Select
        End If
    End Function

    ''' <summary>
    ''' Checks one numeric field that starts at the 1-based position startchar. The field must have
    ''' 1 to 10 digits, ended by a comma or by the end of the string. The function returns the
    ''' position just after the comma, or one past the end, or 0 on any failure. For example, for
    ''' "17,5" and startchar 1, it counts the digits "1" and "7", meets the comma at position 3 and
    ''' returns 4. Called again at 4, it counts "5", reaches the end and returns 5.
    ''' </summary>
    Public Function SYS_SETTINGS_Check_Parameter(ByRef setting_str As String, ByVal startchar As Integer) As Integer
        '
        'Searches if a setting str parameter is in place. Returns 0 if the parameter  is not set correctly or the next start character.
        '
        Dim numdigits As Integer
        Dim setting_str_len As Integer

        ' A start of 0 or less would index before the string. Callers chain the result back in as
        ' the next start, so a 0 from an earlier failure must stop here and must not be treated as
        ' position 1.
        If startchar < 1 Then
            Return 0
        End If
        ' Returns 0 when startchar is past the end. This covers an empty string as well as a chain
        ' of fields that has run out of text.
        setting_str_len = Len(setting_str)
        If (setting_str_len < startchar) Then
            Return 0
        End If
        numdigits = 0
        While (startchar <= setting_str_len)
            ' Char.IsDigit takes a 0-based index, while startchar and Mid are 1-based, hence the
            ' -1.
            If Char.IsDigit(setting_str, startchar - 1) Then
                numdigits = numdigits + 1
                ' An eleventh digit fails the field, so a field has at most 10 digits. This limits
                ' the length of the text, not its numeric range, so "9999999999" still passes.
                If (numdigits >= 11) Then
                    Return 0
                End If
            Else
                ' Any character other than a digit or a comma fails the field, including spaces,
                ' signs, decimal points and the opening quote of the value.
                If Mid(setting_str, startchar, 1) = "," Then
                    'Number of digits must be > 0
                    If numdigits > 0 Then
                        ' A comma right at startchar ("17,,5" read from position 4) leaves
                        ' numdigits at 0, so an empty field is rejected.
                        Return startchar + 1
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            End If
            startchar += 1
        End While
        ' The end of the string was reached without a comma. At this point startchar is Len + 1,
        ' so the caller gets a position past the end. The quote test in
        ' SYS_SETTINGS_Check_Setting_Validity then fails, because Mid returns "" there.
        If (numdigits > 0) Then
            Return startchar
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Accepts a line of the form N,f1,...,fk,"value" only when N is a known setting number, the
    ''' number of numeric fields k matches column 0 of Setting_Info_Table, and the value between the
    ''' first pair of quotes after them fits the setting's data type. On success it writes N to
    ''' SettingNumberIdentified; on failure that argument is left unchanged. For example,
    ''' "17,1,5,"1"" passes as setting 17: two fields, then the signed integer 1.
    ''' </summary>
    Public Function SYS_SETTINGS_Check_Setting_Validity(ByRef setting_str As String, ByRef SettingNumberIdentified As Integer) As Boolean
        Dim startchar As Integer
        Dim endchar As Integer
        Dim x As Integer
        Dim datatype As Integer
        Dim total_datatypes As Integer
        Dim temp_unicode As Integer
        Dim coma_separated_string() As String
        Dim SettingNumber As Integer
        Dim startcharinparameter As Integer
        Dim numchars As Integer

        ' Lines longer than 256 characters are rejected before any parsing.
        If Len(setting_str) > SYS_SETTINGS_SETTING_MAXIMUM_STRING_SIZE Then
            Return False
        End If

        'Find the symbol after the ",", if no error is generated
        startchar = SYS_SETTINGS_Check_Parameter(setting_str, 1)

        ' A first field with no digits, or with more than 10, gives 0 here, and the line is
        ' rejected.
        If startchar > 0 Then
            'Parameter #1 exists means that the Setting number is present, so check for the number
            coma_separated_string = Split(setting_str, ",", 2)
            ' A line with no comma after the number, such as a truncated one, has no fields.
            If UBound(coma_separated_string) = 1 AndAlso IsNumeric(coma_separated_string(0)) Then
                ' The conversion here can't fail, because IsNumeric just accepted the text and
                ' Check_Parameter only lets 1 to 10 digits through. A ten-digit number larger than
                ' the Integer range would still overflow here.
                SettingNumber = coma_separated_string(0)
            Else
                Return False
            End If
            ' Settings 1 to 168 are accepted. A 0 or an unknown higher number is rejected before
            ' it is used to index Setting_Info_Table.
            If (SettingNumber > 0) And (SettingNumber <= SYS_SETTINGS_LAST_SETTING_NUMBER) Then
                'Setting# in range and Setting number and parameter not skipped
                'Check settings data types and that the proper amount of datatypes exists
                total_datatypes = Setting_Info_Table(SettingNumber - 1, 0)
                ' From here on, positions are 1-based within coma_separated_string(1), the text
                ' after the setting number. Each loop pass turns x into the position just after
                ' the next numeric field.
                x = 1
                ' A setting whose count is 0 would skip this loop, and its quoted value would
                ' start at position 1. Every row filled in Sub New has a count of 1 or more.
                Do Until total_datatypes <= 0
                    'Before checking each datatype, check if datatype parameter is valid
                    x = SYS_SETTINGS_Check_Parameter(coma_separated_string(1), x)
                    ' A missing, empty or non-digit field gives 0, and the whole line is rejected.
                    ' With "1,5,"1"" and a count of 2, x goes from 1 to 3 to 5, where the quote is
                    ' found.
                    If x > 0 Then
                        total_datatypes -= 1
                    Else
                        Return False
                    End If
                Loop
                'Check start of parameter
                If Mid(coma_separated_string(1), x, 1) <> """" Then
                    Return False
                Else
                    ' x now points at the first character inside the quotes. endchar is the
                    ' position of the closing quote, so the value is x to endchar - 1, and its
                    ' length is endchar - x, which is 0 for "".
                    x += 1
                    endchar = InStr(x, coma_separated_string(1), """")
                    'Check if the parameter is properly terminated
                    If (endchar = 0) Then
                        Return False
                    Else
                        'OK the parameter is in blocks and is terminated
                        'Now check the parameter validity acoording to its type 
                        datatype = Setting_Info_Table(SettingNumber - 1, 1)
                        ' Only the text between the first two quotes after the numeric fields is
                        ' examined. Anything after the closing quote is not checked here.
                        Select Case datatype
                            Case Setting_Data_Type_Boolean
                                ' The value must read exactly no or yes in lower case. The check
                                ' takes the closing quote into the comparison, so longer text such
                                ' as yesno fails.
                                If (Mid(coma_separated_string(1), x, 3) <> "no" & Chr(34)) And (Mid(coma_separated_string(1), x, 4) <> "yes" & Chr(34)) Then
                                    Return (False)
                                End If
                            Case Setting_Data_Type_Signed_Integer
                                ' IsNumeric on an empty value is False, so "" fails here. Signs
                                ' and a decimal point are allowed at this stage.
                                If Not (IsNumeric(Mid(coma_separated_string(1), x, endchar - x))) Then
                                    Return False
                                End If
                            Case Setting_Data_Type_Unsigned_Integer
                                'Type is unsigned integer, check if it is numeric
                                For startcharinparameter = x To endchar - 1
                                    ' Any minus sign anywhere in the value rejects it, before
                                    ' IsNumeric accepts a form such as "-1".
                                    If Mid(coma_separated_string(1), startcharinparameter, 1) = "-" Then
                                        Return False
                                    End If
                                Next
                                If Not (IsNumeric(Mid(coma_separated_string(1), x, endchar - x))) Then
                                    Return False
                                End If
                            Case Setting_Data_Type_Unicode_String
                                ' An empty Unicode value ("") passes without checks.
                                ' UpdateDB_from_SystemSettings decodes it to an empty string and
                                ' stores NULL.
                                If (endchar > x) Then
                                    numchars = endchar - x
                                    ' At least "0x" plus one four-digit character code is
                                    ' required. For example, "0x0041" has 6 characters and encodes
                                    ' one character.
                                    If numchars < 6 Then
                                        Return (False)
                                    End If
                                    ' After the two-character prefix, the length must be a
                                    ' multiple of 4. For example, 10 characters pass, since (10 -
                                    ' 2) / 4 = 2 codes, but 9 characters fail.
                                    If ((numchars - 2) Mod 4) > 0 Then
                                        Return (False)
                                    End If
                                    ' More than 32 encoded characters fail. The division is exact
                                    ' here because the Mod test above passed.
                                    If ((numchars - 2) / 4) > Max_Unicode_String_Length Then
                                        Return (False)
                                    End If
                                    ' The prefix must be 0 followed by x or X, and every later
                                    ' character must be a hex digit of either case. Uppercase hex
                                    ' is what
                                    ' SYS_SETTINGS_Convert_string_2_settingsUstring_datatype
                                    ' produces.
                                    If Mid(coma_separated_string(1), x, 1) <> "0" Then
                                        Return (False)
                                    End If
                                    x += 1
                                    If Mid(coma_separated_string(1), x, 1) <> "x" And Mid(coma_separated_string(1), x, 1) <> "X" Then
                                        Return (False)
                                    End If
                                    x += 1
                                    ' x has been moved past the prefix, so only the code digits
                                    ' are tested.
                                    For startcharinparameter = x To endchar - 1
                                        If Not (isxdigit(Mid(coma_separated_string(1), startcharinparameter, 1))) Then
                                            Return (False)
                                        End If
                                    Next
                                End If
                            Case Setting_Data_Type_Ascii_String
                                ' Empty ASCII values pass. Otherwise the value is limited to 32
                                ' characters.
                                If (endchar > x) Then
                                    numchars = endchar - x
                                    If numchars > Max_Ascii_String_Length Then
                                        Return (False)
                                    End If
                                    For startcharinparameter = x To endchar - 1
                                        temp_unicode = AscW(Mid(coma_separated_string(1), startcharinparameter, 1))
                                        ' Rejects control codes below 32, DEL (127) and anything
                                        ' beyond the 8-bit range. Codes 128 to 255 are accepted.
                                        If (temp_unicode < 32) Or (temp_unicode = 127) Or (temp_unicode > 255) Then
                                            Return (False)
                                        End If
                                    Next
                                End If
                            Case Setting_Data_Type_Real
                                ' IsNumeric uses the current culture, while the stored value is
                                ' later parsed with "." as the decimal separator by
                                ' SYS_SETTINGS_Parse_settingsreal_datatype_2_Double.
                                If Not (IsNumeric(Mid(coma_separated_string(1), x, endchar - x))) Then
                                    Return False
                                End If
                            Case Else
                                ' Only the Time type reaches this Case Else among the types the
                                ' table uses. The value must match HH:mm:ss exactly, in 24-hour
                                ' form, so "7:05:00" fails and "07:05:00" passes.
                                If Date.TryParseExact(Mid(coma_separated_string(1), x, endchar - x), "HH:mm:ss", Nothing, System.Globalization.DateTimeStyles.None, Nothing) = False Then
                                    Return (False)
                                End If
                        End Select
                    End If
                End If
                ' SettingNumberIdentified is only set on success. A caller that reuses the
                ' variable sees the previous number after a rejected line.
                SettingNumberIdentified = SettingNumber
                Return True
            Else
                Return False
            End If
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' Decodes the "0x"-prefixed form into text by reading four hex digits per character from
    ''' position 3 onward. For example, "0x00410042" gives "AB". An empty source, or one that holds
    ''' only "0x", gives "". The source is expected to have passed the Unicode check, because a
    ''' non-hex group makes CUShort throw.
    ''' </summary>
    Public Sub SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(ByRef Destination_str As String, ByRef Source_str As String)
        'Converts string obtained from SETTINGS table to real string (from settingsUstring datatype)
        Dim startcharpos As Integer
        Dim str_len As Integer

        Destination_str = ""
        'Check if string is empty
        If Source_str = "" Then
            Exit Sub
        End If
        ' Position 3 skips the "0x" prefix. The loop condition startcharpos < str_len stops once
        ' fewer than one full group remains.
        startcharpos = 3
        str_len = Len(Source_str)
        While startcharpos < str_len
            Destination_str = Destination_str + CStr(ChrW(CUShort("&H" + Mid(Source_str, startcharpos, 4))))
            startcharpos += 4
        End While
    End Sub

    ''' <summary>
    ''' Encodes each UTF-16 code unit as four uppercase hex digits after "0x". For example, "AB"
    ''' gives "0x00410042". An empty string gives "" and not "0x", which matches what the decoder
    ''' and the validity check accept for an empty value.
    ''' </summary>
    Public Function SYS_SETTINGS_Convert_string_2_settingsUstring_datatype(ByRef Source_str As String) As String
        'Converts a real string to the settingsUstring datatype of the SETTINGS table
        'Each char is translated to 4 chars (its code in hex form)
        Dim startcharpos As Integer
        Dim str_len As Integer
        Dim temp_ushort As UShort
        Dim ret_str As String

        'Check if string is empty
        If Source_str = "" Then
            Return ""
        End If

        ret_str = "0x"
        startcharpos = 1
        str_len = Len(Source_str)
        While startcharpos <= str_len
            ' AscW returns the UTF-16 code unit, 0 to 65535, so it always fits a UShort. A
            ' character outside the Basic Multilingual Plane takes two groups, one per surrogate.
            temp_ushort = AscW(Mid(Source_str, startcharpos, 1))
            ret_str = ret_str + temp_ushort.ToString("X4")
            startcharpos += 1
        End While
        Return ret_str
    End Function

    ''' <summary>
    ''' Parses a real setting value the same way on every PC. For example, "-12.5" gives -12.5 even
    ''' where the local decimal separator is a comma. Text that can't be parsed makes Double.Parse
    ''' throw, so callers pass values that have passed the validity check.
    ''' </summary>
    Public Function SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(ByRef value_str As String) As Double
        'Settings values between the machine and settings db file must remain culture independent,
        'so the settings real datatype value is parsed using "." as decimal separator and "+" / "-" as signs.
        Dim local_Format As System.Globalization.NumberFormatInfo = CType(System.Globalization.CultureInfo.InstalledUICulture.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        ' Sets NumberDecimalSeparator property of local_Format.
        local_Format.NumberDecimalSeparator = "."
        local_Format.NegativeSign = "-"
        local_Format.PositiveSign = "+"
        Return Double.Parse(value_str, local_Format)
    End Function

    ''' <summary>
    ''' Writes a Double with the "." separator and "G" formatting, which is the inverse of the
    ''' parser above. For example, -12.5 gives "-12.5", and 1E20 gives "1E+20".
    ''' </summary>
    Public Function SYS_SETTINGS_Convert_Double_2_settingsreal_datatype(ByRef value As Double) As String
        Dim local_Format As System.Globalization.NumberFormatInfo = CType(System.Globalization.CultureInfo.InstalledUICulture.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        local_Format.NumberDecimalSeparator = "."
        local_Format.NegativeSign = "-"
        local_Format.PositiveSign = "+"
        Return value.ToString("G", local_Format)
    End Function

    ''' <summary>
    ''' Writes a logger's identity and the storable parts of a list of setting lines to the
    ''' database. The logger row is found by UnitSN. If it exists, it is updated and all its channel
    ''' data is reset first. If it doesn't exist and Add_If_Not_Exists is True, it is inserted
    ''' together with 100 channel rows. If it doesn't exist and adding isn't allowed, nothing is
    ''' written. Lines that fail the validity check are skipped without notice.
    ''' </summary>
    Public Sub UpdateDB_from_SystemSettings(ByRef DL_Info As DB_DL_info, ByRef DL_Settings() As String, ByVal Add_If_Not_Exists As Boolean)
        Dim DL_cmd As New SqlCeCommand
        Dim CH_cmd As New SqlCeCommand
        Dim CH_cmd2 As New SqlCeCommand
        Dim SqlCeDR_DL As SqlCeDataReader
        Dim SqlCeDR_VT As SqlCeDataReader
        Dim Perform_Single As Integer
        Dim x As Integer
        Dim settingNumber As Integer
        Dim settingvaluestr As String
        Dim coma_separated_string() As String
        Dim value_field_index As Integer
        Dim value As String
        Dim channelnumber As Integer

        ' 0 means do nothing, 1 means update the existing logger, 2 means insert a new one. It
        ' stays 0 when the logger is missing and adding isn't allowed.
        Perform_Single = 0

        'Check if there is any change in DL info
        CH_cmd.CommandText = "SELECT id, UnitSN FROM DataLoggerInfo WHERE UnitSN = @unitsn"
        ' A Nothing serial number is looked up as "", so it matches a row stored with an empty
        ' UnitSN.
        CH_cmd.Parameters.AddWithValue("@unitsn", If(DL_Info.UnitSN, ""))
        SqlCeDR_DL = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd)

        'Proceed only if DL Unit is selected
        If SqlCeDR_DL.Read Then
            ' SqlCeDR_DL stays open and positioned on this row for the rest of the method, because
            ' every later query takes the logger id from its column 0.
            Perform_Single = 1
            'DL exists - Update it
        Else
            'DL doesn't exist - Create it
            If Add_If_Not_Exists Then
                Perform_Single = 2
            End If
        End If

        'Execute
        If Perform_Single > 0 Then
            ' The update path resets the stored channel configuration before the settings are
            ' applied. A channel whose setting is absent from DL_Settings therefore ends up
            ' disabled, with ValueType 0 and no name.
            If Perform_Single = 1 Then
                'EXECUTE UPDATE

                'Update Dataloggerinfo activity first
                DL_cmd.Parameters.Clear()
                ' Enabled is part of the UPDATE only when adding is allowed. Otherwise the two
                ' statements are the same.
                If Add_If_Not_Exists Then
                    'If adding is allowed also update the Enabled flag
                    DL_cmd.CommandText = "UPDATE DataLoggerInfo SET BootLoaderName=@blname, BootLoaderFV=@blfv, AppName=@appname, AppFV=@appfv, PCBModel=@pcbmodel, PCBHV=@pcbhv, ConnectionMethod=" & DL_Info.ConnectionMethod.ToString & ", ConnectionInfo=@conninfo, Enabled=" & DL_Info.Enabled.ToString & " WHERE id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                Else
                    DL_cmd.CommandText = "UPDATE DataLoggerInfo SET BootLoaderName=@blname, BootLoaderFV=@blfv, AppName=@appname, AppFV=@appfv, PCBModel=@pcbmodel, PCBHV=@pcbhv, ConnectionMethod=" & DL_Info.ConnectionMethod.ToString & ", ConnectionInfo=@conninfo WHERE id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                End If
                ' Nothing strings are passed as "", so the updated columns never receive NULL from
                ' this method.
                DL_cmd.Parameters.AddWithValue("@blname", If(DL_Info.BootLoaderName, ""))
                DL_cmd.Parameters.AddWithValue("@blfv", If(DL_Info.BootLoaderFV, ""))
                DL_cmd.Parameters.AddWithValue("@appname", If(DL_Info.AppName, ""))
                DL_cmd.Parameters.AddWithValue("@appfv", If(DL_Info.AppFV, ""))
                DL_cmd.Parameters.AddWithValue("@pcbmodel", If(DL_Info.PCBModel, ""))
                DL_cmd.Parameters.AddWithValue("@pcbhv", If(DL_Info.PCBHV, ""))
                DL_cmd.Parameters.AddWithValue("@conninfo", If(DL_Info.ConnectionInfo, ""))

                dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                'Reseting current channels cfg for this DL id
                DL_cmd.Parameters.Clear()
                ' Clears the enabled flag, value type and name of every channel of this logger, so
                ' that only the settings in DL_Settings decide them afterwards.
                DL_cmd.CommandText = "UPDATE ChannelInfo SET Enabled=0, ValueType=0, ChannelName=NULL WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                ' Each channel's analog and digital child rows are reset one by one using the ids
                ' read here. The reset analog precision is 1, and all descriptions and limits
                ' become NULL.
                CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                While SqlCeDR_VT.Read

                    DL_cmd.Parameters.Clear()
                    DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UnitsDescription=NULL, FractionalPartPrecision=1, MaxAlarmValue=NULL, MinAlarmValue=NULL, UseMaxAlarm=0, UseMinAlarm=0 WHERE ChannelInfo_id=" & SqlCeDR_VT.GetSqlInt32(0).ToString
                    dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                    DL_cmd.Parameters.Clear()
                    DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET LowStateDescription=NULL, HighStateDescription=NULL, AlarmState=NULL WHERE ChannelInfo_id=" & SqlCeDR_VT.GetSqlInt32(0).ToString
                    dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                End While

                ' SqlCeDR_VT is reopened for each setting that needs a channel id, so it is closed
                ' here before the settings loop runs.
                SqlCeDR_VT.Close()
                SqlCeDR_VT.Dispose()

            Else
                'ADD lines 
                'Add entry in DataLogger settings table with NULL configuration info for name, sn etc...
                DL_cmd.Parameters.Clear()
                ' The new row's id isn't known after the INSERT, so it is read back below by
                ' UnitSN into a fresh reader, which replaces the one that found nothing.
                DL_cmd.CommandText = "INSERT INTO DataLoggerInfo (BootLoaderName, BootLoaderFV, AppName, AppFV, PCBModel, PCBHV, UnitSN, ConnectionMethod, ConnectionInfo, Enabled) VALUES (@blname, @blfv, @appname, @appfv, @pcbmodel, @pcbhv, @unitsn, " & DL_Info.ConnectionMethod.ToString & ", @conninfo, " & DL_Info.Enabled.ToString & ")"
                DL_cmd.Parameters.AddWithValue("@blname", If(DL_Info.BootLoaderName, ""))
                DL_cmd.Parameters.AddWithValue("@blfv", If(DL_Info.BootLoaderFV, ""))
                DL_cmd.Parameters.AddWithValue("@appname", If(DL_Info.AppName, ""))
                DL_cmd.Parameters.AddWithValue("@appfv", If(DL_Info.AppFV, ""))
                DL_cmd.Parameters.AddWithValue("@pcbmodel", If(DL_Info.PCBModel, ""))
                DL_cmd.Parameters.AddWithValue("@pcbhv", If(DL_Info.PCBHV, ""))
                DL_cmd.Parameters.AddWithValue("@unitsn", If(DL_Info.UnitSN, ""))
                DL_cmd.Parameters.AddWithValue("@conninfo", If(DL_Info.ConnectionInfo, ""))
                dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                ' CH_cmd still holds the @unitsn parameter from the first lookup, so only the SQL
                ' text is set again before the query runs.
                SqlCeDR_DL.Close()
                CH_cmd.CommandText = "SELECT id, UnitSN FROM DataLoggerInfo WHERE UnitSN = @unitsn"
                SqlCeDR_DL = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd)

                ' The result of Read isn't checked. The row was just inserted with this serial
                ' number, so the reader is expected to stand on it.
                SqlCeDR_DL.Read()

                'Make all channels not enabled
                'Make sure that there are DI_MAX entries for disabled DI channels
                channelnumber = 1
                ' Channels 1 to Channels_max_count are created in order, each with its analog and
                ' digital child rows. Later settings can then always find a ChannelInfo id for
                ' channel numbers in that range.
                Do Until channelnumber > Channels_max_count
                    DL_cmd.Parameters.Clear()

                    DL_cmd.CommandText = "INSERT INTO ChannelInfo (DataLoggerInfo_id, ChannelNumber) VALUES (" & SqlCeDR_DL.GetSqlInt32(0).ToString & ", " & channelnumber.ToString & ")"
                    dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                    DL_cmd.Parameters.Clear()
                    ' INSERT ... SELECT copies the new ChannelInfo id into the child table without
                    ' a separate read. It relies on DataLoggerInfo_id and ChannelNumber selecting
                    ' just that one row.
                    DL_cmd.CommandText = "INSERT INTO ChannelInfoValueTypeAnalog (ChannelInfo_id) SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & channelnumber.ToString
                    dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                    DL_cmd.Parameters.Clear()
                    DL_cmd.CommandText = "INSERT INTO ChannelInfoValueTypeDigital (ChannelInfo_id)SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & channelnumber.ToString
                    dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                    channelnumber += 1
                Loop

            End If

            'loop for each setting
            For x = 0 To UBound(DL_Settings)

                ' On success, settingNumber is set by the validity check and indexes the same
                ' table row the check used.
                If SYS_SETTINGS_Check_Setting_Validity(DL_Settings(x), settingNumber) Then

                    ' Limiting the split to the field count plus 2 keeps the quoted value whole
                    ' even if it contains commas. For example, "48,1,5,"0x0041"" splits into 4
                    ' parts, with the value as the last part.
                    coma_separated_string = Split(DL_Settings(x), ",", Setting_Info_Table(settingNumber - 1, 0) + 2)
                    ' Index 0 is the setting number and indexes 1 to count are the numeric fields,
                    ' so the value sits right after them. In the channel settings handled below,
                    ' index 2 is the channel number.
                    value_field_index = Setting_Info_Table(settingNumber - 1, 0) + 1
                    ' channelnumber is reused here to hold the length of the quoted field. For "1"
                    ' with quotes it is 3, so Mid(field, 2, 1) gives the bare value 1.
                    channelnumber = Len(coma_separated_string(value_field_index))
                    value = Mid(coma_separated_string(value_field_index), 2, channelnumber - 2)

                    'Find the table to modify:
                    Select Case settingNumber

                        ' Settings whose Case is empty pass validation but leave the database
                        ' unchanged. Only the setting numbers with code below are stored.
                        Case SETTINGS_RTC_FOLLOW_DAYLIGHT_SAVING_CHANGES

                        Case SETTINGS_AI_SENSOR_TYPE

                        Case SETTINGS_AI_SENSOR_TYPE_TEMPERATURE_UNITS

                        Case SETTINGS_AI_VALUE_AT_LOWER_INPUT

                        Case SETTINGS_AI_VALUE_AT_HIGHER_INPUT

                        Case SETTINGS_AI_CALIBRATION_POINTS_CONFIG

                        Case SETTINGS_AI_AI_CALIBRATION_POINT_SYS_VAL

                        Case SETTINGS_AI_CALIBRATION_POINT_CORRECTED_VAL

                        Case SETTINGS_DI_WORKING_MODE_CONFIG

                        Case SETTINGS_DI_MODE_STATE_INVERT_INPUT_STATE

                        Case SETTINGS_DI_MODE_COUNTER_PULSE_EDGE

                        Case SETTINGS_DI_MODE_COUNTER_PULSES_PER_VALUE_STEP

                        Case SETTINGS_DI_MODE_COUNTER_VALUE_STEP

                        Case SETTINGS_DI_MODE_FREQUENCY_RAMPS_CONFIG

                        Case SETTINGS_DI_MODE_FREQUENCY_POINT_HZ

                        Case SETTINGS_DI_MODE_FREQUENCY_POINT_VALUE

                        Case SETTINGS_CH_ENABLED

                            ' Any nonzero value enables the channel. The channel number from field
                            ' 2 is inserted into the SQL text as written in the line, which the
                            ' validity check limited to 1 to 10 digits.
                            If CInt(value) <> No Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfo SET Enabled=1 WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfo SET Enabled=0 WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                        Case SETTINGS_CH_VALUE_SOURCE_CONFIG
                            ' Digital sources give ValueType 2, analog sources and the onboard sensor 1.
                            DL_cmd.Parameters.Clear()
                            DL_cmd.CommandText = "UPDATE ChannelInfo SET ValueType=@vt WHERE DataLoggerInfo_id=@dl AND ChannelNumber=@ch"
                            DL_cmd.Parameters.AddWithValue("@dl", SqlCeDR_DL.GetSqlInt32(0).Value)
                            DL_cmd.Parameters.AddWithValue("@ch", CInt(coma_separated_string(2)))
                            ' The parameters are added in the order @dl, @ch, @vt, while the SQL
                            ' names @vt first. The parameters are matched by name.
                            Select Case CInt(value)
                                Case Output_of_single_discrete_di, Output_of_digital_MODBUS_remote_input : DL_cmd.Parameters.AddWithValue("@vt", 2)
                                Case Output_of_single_discrete_ai, Output_of_onboard_ts, Output_of_analog_MODBUS_remote_input : DL_cmd.Parameters.AddWithValue("@vt", 1)
                                Case Else : DL_cmd.Parameters.AddWithValue("@vt", 0)
                            End Select
                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                        Case SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_BOARD

                        Case SETTINGS_CH_VALUE_SOURCE_SINGLE_INPUT_NUMBER

                        Case SETTINGS_CH_MODE_DIGITAL_RECORDING_MODE_CONFIG

                        Case SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_CONFIG

                            ' The ChannelInfo id is read first because the child tables are keyed
                            ' by ChannelInfo_id. The result of Read isn't checked, so the channel
                            ' is expected to exist, as it does for channels 1 to 100 created when
                            ' the logger is added.
                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            ' Only 1 and 2 set a definite AlarmState, 1 and 0. Everything else
                            ' clears it to NULL.
                            Select Case CInt(value)
                                Case Alarm_state_high
                                    DL_cmd.Parameters.Clear()
                                    DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET AlarmState=1 WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString

                                Case Alarm_state_low
                                    DL_cmd.Parameters.Clear()
                                    DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET AlarmState=0 WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString

                                Case Else
                                    'UNUSED (no alarms)
                                    DL_cmd.Parameters.Clear()
                                    DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET AlarmState=NULL WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            End Select
                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)
                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_DIGITAL_ALARM_STATE_DELAY

                        Case SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_ALARM_STATE

                        Case SETTINGS_CH_MODE_DIGITAL_GENERATE_EVENT_ON_NORMAL_STATE

                        Case SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            ' The value is decoded from its hex form. An empty result is stored as
                            ' NULL and not as an empty string, and the same rule holds for the
                            ' high state text, the units text, the channel name and the system
                            ' name below.
                            SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(settingvaluestr, value)
                            If settingvaluestr = "" Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET LowStateDescription = NULL WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET LowStateDescription = @desc WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                                DL_cmd.Parameters.AddWithValue("@desc", settingvaluestr)
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)
                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(settingvaluestr, value)
                            If settingvaluestr = "" Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET HighStateDescription = NULL WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeDigital SET HighStateDescription = @desc WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                                DL_cmd.Parameters.AddWithValue("@desc", settingvaluestr)
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(settingvaluestr, value)
                            If settingvaluestr = "" Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UnitsDescription = NULL WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UnitsDescription = @desc WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                                DL_cmd.Parameters.AddWithValue("@desc", settingvaluestr)
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)
                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_MODE_CONFIG

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_PERIOD

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_VALUE_CHANGE_STEP

                        Case SETTINGS_CH_MODE_ANALOG_FRACTIONAL_PART_PRECISION
                            ' CUInt can't fail here because the unsigned check rejected signs and
                            ' non-numeric text. A value of 7 or more is skipped, so the column
                            ' keeps its current value.
                            If CUInt(value) <= Channel_analog_mode_value_max_decimal_digits Then
                                CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)

                                SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                                SqlCeDR_VT.Read()

                                SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(settingvaluestr, value)
                                DL_cmd.Parameters.Clear()
                                ' The bare value is inserted into the SQL text. It has already
                                ' passed the unsigned check and the bound of 6.
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET FractionalPartPrecision = " & value & " WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                                dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                                SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()
                            End If

                        Case SETTINGS_CH_MODE_ANALOG_USE_MAX_ALARM

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            ' Any value other than 0 turns the upper alarm on. The minimum alarm
                            ' flag below follows the same rule.
                            If CInt(value) <> No Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UseMaxAlarm = 1 WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UseMaxAlarm = 0 WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)
                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_ANALOG_USE_MIN_ALARM

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            If CInt(value) <> No Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UseMinAlarm = 1 WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET UseMinAlarm = 0 WHERE ChannelInfo_id = " & SqlCeDR_VT.GetSqlInt32(0).ToString
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)
                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_ANALOG_MAX_ALARM_VALUE

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            'Set value
                            DL_cmd.Parameters.Clear()
                            ' The value is parsed with "." as the decimal separator, whatever the
                            ' PC's culture, and sent as a Float parameter. A value that IsNumeric
                            ' accepted under the local culture but that this parser can't read
                            ' makes the call throw.
                            DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET MaxAlarmValue=@maxalval WHERE ChannelInfo_id=" & SqlCeDR_VT.GetSqlInt32(0).ToString
                            ' Create and set the parameters values
                            DL_cmd.Parameters.Add("@maxalval", SqlDbType.Float).Value = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_ANALOG_MIN_ALARM_VALUE

                            CH_cmd2.CommandText = "SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            SqlCeDR_VT = dbSQLCEWRAPPER.SqlCeDataReader(CH_cmd2)
                            SqlCeDR_VT.Read()

                            'Set value
                            DL_cmd.Parameters.Clear()
                            DL_cmd.CommandText = "UPDATE ChannelInfoValueTypeAnalog SET MinAlarmValue=@minalval WHERE ChannelInfo_id=" & SqlCeDR_VT.GetSqlInt32(0).ToString
                            ' Create and set the parameters values
                            DL_cmd.Parameters.Add("@minalval", SqlDbType.Float).Value = SYS_SETTINGS_Parse_settingsreal_datatype_2_Double(value)
                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                            SqlCeDR_VT.Close() : SqlCeDR_VT.Dispose()

                        Case SETTINGS_CH_MODE_ANALOG_MAX_ALARM_HYSTERISIS

                        Case SETTINGS_CH_MODE_ANALOG_MIN_ALARM_HYSTERISIS

                        Case SETTINGS_CH_MODE_ANALOG_MAX_ALARM_DELAY

                        Case SETTINGS_CH_MODE_ANALOG_MIN_ALARM_DELAY

                        Case SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MAX_ALARM_STATE

                        Case SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_MIN_ALARM_STATE

                        Case SETTINGS_CH_MODE_ANALOG_GENERATE_EVENT_ON_NORMAL_STATE

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MAX

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_LIMITS_USE_MIN

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_MAX_LIMIT_VALUE

                        Case SETTINGS_CH_MODE_ANALOG_RECORDING_MIN_LIMIT_VALUE

                        Case SETTINGS_CH_NAME
                            ' The channel name lives on ChannelInfo itself, so no child row id is
                            ' needed. The row is addressed directly by logger id and channel
                            ' number.
                            SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(settingvaluestr, value)
                            If settingvaluestr = "" Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfo SET ChannelName = NULL WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE ChannelInfo SET ChannelName = @chname WHERE DataLoggerInfo_id=" & SqlCeDR_DL.GetSqlInt32(0).ToString & " AND ChannelNumber=" & coma_separated_string(2)
                                DL_cmd.Parameters.AddWithValue("@chname", settingvaluestr)
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                        Case SETTINGS_RECORDING_SCHEDULE

                        Case SETTINGS_EVENT_GENERATION_SCHEDULE

                        Case SETTINGS_CP_USER_PASSWORD

                            DL_cmd.Parameters.Clear()
                            ' The value is stored as it appears between the quotes, without
                            ' decoding, since this setting is of the ASCII type.
                            DL_cmd.CommandText = "UPDATE DataLoggerInfo SET CommandParserUserPassword=@pw WHERE id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                            DL_cmd.Parameters.AddWithValue("@pw", value)

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                        Case SETTINGS_CP_ADMIN_PASSWORD

                        Case SETTINGS_CONTACT_TEL_NUMBER

                        Case SETTINGS_CONTACT_EMAIL_ADDRESS

                        Case SETTINGS_CH_ALARM_VOICE_CALL

                        Case SETTINGS_CH_ALARM_SMS

                        Case SETTINGS_CH_ALARM_EMAIL

                        Case SETTINGS_VOICE_CALL_RINGS_TO_ANSWER

                        Case SETTINGS_TEMPERATURE_SENSOR_UNITS

                        Case SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINTS_CONFIG

                        Case SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_SYS_VAL

                        Case SETTINGS_TEMPERATURE_SENSOR_CALIBRATION_POINT_CORRECTED_VAL

                        Case SETTINGS_CH_NORMAL_STATE_DELAY

                        Case SETTINGS_SYSTEM_EVENTS_MEMORY_USAGE

                        Case SETTINGS_CHANNEL_MEMORY_USAGE

                        Case SETTINGS_SYSTEM_ALARM_VOICE_CALL

                        Case SETTINGS_SYSTEM_ALARM_SMS

                        Case SETTINGS_SYSTEM_ALARM_EMAIL

                        Case SETTINGS_MODULE_INSTALLED

                        Case SETTINGS_CONTACT_UN

                        Case SETTINGS_CONTACT_PW

                        Case SETTINGS_CONTACT_VOICE_CALL_UN

                        Case SETTINGS_CONTACT_VOICE_CALL_PW

                        Case SETTINGS_CONTACT_FLG_VOICE_CALL_CANCEL_OTHER_RECIPIENTS

                        Case SETTINGS_CH_MODE_DIGITAL_LOW_STATE_DESCRIPTION_VOICE_FILENAME

                        Case SETTINGS_CH_MODE_DIGITAL_HIGH_STATE_DESCRIPTION_VOICE_FILENAME

                        Case SETTINGS_CH_MODE_ANALOG_UNITS_DESCRIPTION_VOICE_FILENAME

                        Case SETTINGS_MISC_SYSTEM_NAME
                            ' The decoded system name goes to DataLoggerInfo.Name of this logger,
                            ' and an empty name gives NULL.
                            SYS_SETTINGS_Convert_settingsUstring_datatype_2_string(settingvaluestr, value)
                            If settingvaluestr = "" Then
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE DataLoggerInfo SET Name=NULL WHERE id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                            Else
                                DL_cmd.Parameters.Clear()
                                DL_cmd.CommandText = "UPDATE DataLoggerInfo SET Name=@name WHERE id=" & SqlCeDR_DL.GetSqlInt32(0).ToString
                                DL_cmd.Parameters.AddWithValue("@name", settingvaluestr)
                            End If

                            dbSQLCEWRAPPER.ExecuteNonQuery(DL_cmd)

                        Case SETTINGS_CH_MODE_DIGITAL_NORMAL_STATE_DELAY

                        Case SETTINGS_CH_MODE_ANALOG_NORMAL_STATE_DELAY

                    End Select
                End If
            Next
        End If

        ' SqlCeDR_DL is still open on every path, including the one where nothing was written. It
        ' is closed here once. The other objects are only released by setting them to Nothing.
        SqlCeDR_DL.Close() : SqlCeDR_DL.Dispose()
        SqlCeDR_DL = Nothing : SqlCeDR_VT = Nothing
        CH_cmd = Nothing : CH_cmd2 = Nothing : DL_cmd = Nothing
    End Sub

    ''' <summary>
    ''' Builds a display text from a method code and the ConnectionInfo text. With method 1,
    ''' "COM1:9600:0" gives "RS232 / COM1, 9600bps, Flow Control:0". With any method above 1,
    ''' "host:502" gives "TCP / IP:host, Port:502". RS232 needs at least three colon-separated parts
    ''' and TCP at least two, or indexing strArr throws.
    ''' </summary>
    Public Sub Make_Connection_Parameters_string(ByRef str As String, ByVal ConnectionMethod As Short, ByVal ConnectionInfo As String)
        '
        'Parameters separeted by ":"
        '
        Dim strArr() As String

        ' The codes match ConnectionMethod_USB_ACTIVE (0) and ConnectionMethod_RS232_ACTIVE (1).
        ' Any other value, including negative ones, falls to the TCP branch.
        If ConnectionMethod = 0 Then
            str = "USB / " & ConnectionInfo
        ElseIf ConnectionMethod = 1 Then
            strArr = Split(ConnectionInfo, ":")
            str = "RS232 / " & strArr(0) & ", " & strArr(1) & "bps, Flow Control:" & strArr(2)
        Else
            strArr = Split(ConnectionInfo, ":")
            str = "TCP / IP:" & strArr(0) & ", Port:" & strArr(1)
        End If
    End Sub

    ''' <summary>
    ''' Parameters is a comma list whose first field is the fault code, "0" to "28". Texts come from
    ''' the Messages table, so code "0" shows message 37. An unknown code leaves ResultStr unchanged.
    ''' </summary>
    Public Sub Convert_System_Fault_to_Description(ByVal Parameters As String, ByRef ResultStr As String, ByVal DataLoggerInfoTable_id As Integer)
        '
        'Convert system fault to string
        '
        Dim strArr() As String

        ' strArr2 carries the @1 and @2 replacements for Multilang_Message. It is sized separately
        ' in each Case that needs parameters.
        Dim strArr2() As String
        Dim cmd As New SqlCeCommand
        Dim SqlCeDR_CH As SqlCeDataReader

        ' Field 0 is matched as text, so "07" or " 7" doesn't select code 7 and leaves ResultStr
        ' unchanged. Codes that read field 1 or 2 throw if the list is shorter.
        strArr = Split(Parameters, ",")
        Select Case strArr(0)
            Case "0"
                ' Codes 0 to 17 take no parameters, and each maps to message 37 plus the code.
                ResultStr = Multilang_Message(37)
            Case "1"
                ResultStr = Multilang_Message(38)
            Case "2"
                ResultStr = Multilang_Message(39)
            Case "3"
                ResultStr = Multilang_Message(40)
            Case "4"
                ResultStr = Multilang_Message(41)
            Case "5"
                ResultStr = Multilang_Message(42)
            Case "6"
                ResultStr = Multilang_Message(43)
            Case "7"
                ResultStr = Multilang_Message(44)
            Case "8"
                ResultStr = Multilang_Message(45)
            Case "9"
                ResultStr = Multilang_Message(46)
            Case "10"
                ResultStr = Multilang_Message(47)
            Case "11"
                ResultStr = Multilang_Message(48)
            Case "12"
                ResultStr = Multilang_Message(49)
            Case "13"
                ResultStr = Multilang_Message(50)
            Case "14"
                ResultStr = Multilang_Message(51)
            Case "15"
                ResultStr = Multilang_Message(52)
            Case "16"
                ResultStr = Multilang_Message(53)
            Case "17"
                ResultStr = Multilang_Message(54)
            Case "18"
                ' Codes 18, 23, 24, 26 and 27 pass field 1 as @1 into their message, so the
                ' message text decides where that value appears.
                ReDim strArr2(0)
                strArr2(0) = strArr(1)
                ResultStr = Multilang_Message(55, strArr2)
            Case "19"
                ' Codes 19 to 22 build "message, location / input". If field 1 is "0", message 57
                ' is used; otherwise message 58 is followed by field 1. Field 2 is then appended
                ' after AIN (codes 19 and 21) or DIN (codes 20 and 22). For example, "19,0,2"
                ' gives message 56, a space, message 57, then " / AIN2".
                ResultStr = Multilang_Message(56) & " "
                If strArr(1) = "0" Then
                    ResultStr = ResultStr & Multilang_Message(57) & " /"
                Else
                    ResultStr = ResultStr & Multilang_Message(58) & " " & strArr(1) & " /"
                End If
                ResultStr = ResultStr & " AIN" & strArr(2)
            Case "20"
                ResultStr = Multilang_Message(59) & " "
                If strArr(1) = "0" Then
                    ResultStr = ResultStr & Multilang_Message(57) & " /"
                Else
                    ResultStr = ResultStr & Multilang_Message(58) & " " & strArr(1) & " /"
                End If
                ResultStr = ResultStr & " DIN" & strArr(2)
            Case "21"
                ResultStr = Multilang_Message(60) & " "
                If strArr(1) = "0" Then
                    ResultStr = ResultStr & Multilang_Message(57) & " /"
                Else
                    ResultStr = ResultStr & Multilang_Message(58) & " " & strArr(1) & " /"
                End If
                ResultStr = ResultStr & " AIN" & strArr(2)
            Case "22"
                ResultStr = Multilang_Message(61) & " "
                If strArr(1) = "0" Then
                    ResultStr = ResultStr & Multilang_Message(57) & " /"
                Else
                    ResultStr = ResultStr & Multilang_Message(58) & " " & strArr(1) & " /"
                End If
                ResultStr = ResultStr & " DIN" & strArr(2)
            Case "23"
                ReDim strArr2(0)
                strArr2(0) = strArr(1)
                ResultStr = Multilang_Message(62, strArr2)
            Case "24"
                ReDim strArr2(0)
                strArr2(0) = strArr(1)
                ResultStr = Multilang_Message(63, strArr2)
            Case "25"
                ResultStr = Multilang_Message(64)
            Case "26"
                ReDim strArr2(0)
                strArr2(0) = strArr(1)
                ResultStr = Multilang_Message(233, strArr2)
            Case "27"
                ReDim strArr2(0)
                strArr2(0) = strArr(1)
                ResultStr = Multilang_Message(234, strArr2)
            Case "28"
                ' Two replacements: @1 is the channel number from field 1 and @2 is that channel's
                ' name for the given logger.
                ReDim strArr2(1)
                strArr2(0) = strArr(1)
                ' CInt throws on a non-numeric field 1. The value is sent as a SmallInt, so
                ' channel numbers must fit that range.
                cmd.CommandText = "SELECT ChannelName FROM ChannelInfo WHERE DataLoggerInfo_id=@diid AND ChannelNumber=@cn"
                cmd.Parameters.Add("@diid", SqlDbType.Int).Value = DataLoggerInfoTable_id
                cmd.Parameters.Add("@cn", SqlDbType.SmallInt).Value = CInt(strArr(1))
                SqlCeDR_CH = dbSQLCEWRAPPER.SqlCeDataReader(cmd)

                ' Both a missing channel row and a NULL name fall back to message 4, so the text
                ' always has something in place of @2.
                If SqlCeDR_CH.Read Then

                    If SqlCeDR_CH.IsDBNull(0) Then
                        strArr2(1) = Multilang_Message(4)
                    Else
                        strArr2(1) = SqlCeDR_CH.GetSqlString(0)
                    End If
                Else
                    strArr2(1) = Multilang_Message(4)
                End If
                SqlCeDR_CH.Close()

                ' The reader was closed above before Multilang_Message opens its own reader
                ' through the same wrapper.
                ResultStr = Multilang_Message(235, strArr2)
        End Select
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' Turns a stored event into display text. Type 1 is a system fault and uses the fault
    ''' formatter. Types 2 and 3 are decoded below from their comma list, and every other type gives
    ''' message 36. Within types 2 and 3, a field 0 not handled below leaves ResultStr unchanged.
    ''' </summary>
    Public Sub Convert_System_Event_to_Description(ByVal EventType As Byte, ByVal Parameters As String, ByRef ResultStr As String, ByVal DataLoggerInfoTable_id As Integer)
        '
        'Convert a system event to a string
        '
        Dim strArr() As String
        Dim strArr2() As String
        Dim tempDate As Date
        Dim temp_str As String
        Dim temp_str2 As String

        If EventType = 1 Then
            Convert_System_Fault_to_Description(Parameters, ResultStr, DataLoggerInfoTable_id)
        ElseIf EventType = 2 Then
            ' For type 2, field 0 "1" gives message 31 alone. For field 0 "2", fields 1 to 6 are
            ' day, month, year, hour, minute and second.
            strArr = Split(Parameters, ",")
            temp_str = strArr(0)
            If temp_str = "1" Then
                ResultStr = Multilang_Message(31)
            ElseIf temp_str = "2" Then
                'Build date from its parameters
                Date.TryParseExact(strArr(3), "yyyy", Nothing, System.Globalization.DateTimeStyles.None, tempDate)
                ' The date is built by parsing the year alone, which gives the first day of that
                ' year at midnight, and then adding month - 1, day - 1 and the time parts. A day
                ' past the month's end rolls into the next month instead of failing.
                tempDate = DateAdd(DateInterval.Month, CDbl(strArr(2)) - 1, tempDate)
                tempDate = DateAdd(DateInterval.Day, CDbl(strArr(1)) - 1, tempDate)
                tempDate = DateAdd(DateInterval.Hour, CDbl(strArr(4)), tempDate)
                tempDate = DateAdd(DateInterval.Minute, CDbl(strArr(5)), tempDate)
                tempDate = DateAdd(DateInterval.Second, CDbl(strArr(6)), tempDate)
                ' Date.ToString uses the current culture's short date and long time format, so the
                ' text differs between PCs.
                ResultStr = Multilang_Message(32) & " " & tempDate.ToString
            End If
        ElseIf EventType = 3 Then
            strArr = Split(Parameters, ",")
            temp_str2 = strArr(0)
            ' For type 3 with field 0 "1": if field 1 is "0", message 33 gets field 2 as @1;
            ' otherwise message 35 gets fields 2 and 3. In both cases, a field 4 of "1" appends
            ' message 34, so the list needs at least five fields.
            If temp_str2 = "1" Then
                If strArr(1) = "0" Then
                    ReDim strArr2(0)
                    strArr2(0) = strArr(2)
                    ResultStr = Multilang_Message(33, strArr2)
                    If strArr(4) = "1" Then
                        ResultStr = ResultStr & " " & Multilang_Message(34)
                    End If
                Else
                    ReDim strArr2(1)
                    strArr2(0) = strArr(2)
                    strArr2(1) = strArr(3)
                    ResultStr = Multilang_Message(35, strArr2)
                    If strArr(4) = "1" Then
                        ResultStr = ResultStr & " " & Multilang_Message(34)
                    End If
                End If
            ElseIf temp_str2 = "2" Then
                ' For type 3 with field 0 "2", fields 1 to 3 become @1 to @3 of message 236.
                ReDim strArr2(2)
                strArr2(0) = strArr(1)
                strArr2(1) = strArr(2)
                strArr2(2) = strArr(3)
                ResultStr = Multilang_Message(236, strArr2)
            End If
        Else
            ResultStr = Multilang_Message(36)
        End If

    End Sub

    Public Function Multilang_Message(ByVal MsgNo As Integer, Optional ByRef MsgParameters() As String = Nothing) As String
        Dim str_message As String
        Dim cmd As New SqlCeCommand
        Dim SqlCeDR As SqlCeDataReader
        Dim i As Integer
        Dim pos As Integer
        Dim str_param As String = ""

        ' MsgNo and UI_Language are numbers, so building the SQL from their text can't change the
        ' query's shape.
        cmd.CommandText = "SELECT MsgText FROM Messages WHERE MsgNo=" & MsgNo.ToString & " AND Languages_id=" & UI_Language.ToString

        SqlCeDR = dbSQLCEWRAPPER.SqlCeDataReader(cmd)
        If SqlCeDR.Read Then
            ' Without parameters, any @n marker in the stored text is returned as is.
            If MsgParameters Is Nothing Then
                str_message = SqlCeDR.GetSqlString(0).ToString
            Else
                str_message = SqlCeDR.GetSqlString(0).ToString
                ' Each parameter replaces only the first occurrence of its marker. A marker
                ' written twice in the text keeps its second copy.
                For i = 0 To UBound(MsgParameters)
                    'Replace parameter in string if parameter i exists
                    str_param = "@" & (i + 1).ToString
                    ' InStr returns the 1-based position of the marker, or 0 if it is absent. A
                    ' parameter with no matching marker is simply skipped.
                    pos = InStr(str_message, str_param)
                    If pos > 0 Then
                        ' The text is rebuilt from the part before the marker, the parameter and
                        ' the part after the marker. For example, with "@1" at position 7, the
                        ' first 6 characters are kept and the rest resumes at position 9.
                        str_message = Mid(str_message, 1, pos - 1) & MsgParameters(i) & Mid(str_message, pos + Len(str_param))
                    End If
                Next
            End If
        Else
            ' A MsgNo or language with no row gives an empty string, so callers show nothing
            ' rather than fail.
            str_message = ""
        End If

        SqlCeDR.Close() : SqlCeDR.Dispose()
        Return str_message
    End Function

    ''' <summary>
    ''' Renders a comma-separated voice message setting as readable text. An item starting with c
    ''' becomes a wave file label, an item starting with n becomes a number, and any other item is
    ''' looked up in VoiceFiles by number, type and language. For example, "c007,n12,5" gives
    ''' "[c-7.wav] 12 " followed by the text of voice message 5 and a space. Each piece ends with a
    ''' space, so the result has a trailing space.
    ''' </summary>
    Public Function Convert_VoiceMsg_Setting_to_String(ByVal VoiceMsgType As Integer, ByVal Language As Integer, ByRef SettingStr As String) As String
        Dim ret_str As String
        Dim cmd As New SqlCeCommand
        Dim SqlCeDR As SqlCeDataReader
        Dim i As Integer
        Dim str_array() As String
        Dim createdreader As Boolean = False

        ret_str = ""

        ' An empty setting gives "" at once, without touching the database.
        If (SettingStr = "") Then
            Convert_VoiceMsg_Setting_to_String = ret_str
            Return ret_str
        End If

        'Get voice msg as array of strings
        str_array = Split(SettingStr, ",")

        ' Items are not trimmed, and any item that isn't numeric after its prefix makes CInt
        ' throw. Only the lowercase prefixes c and n are recognised.
        For i = 0 To UBound(str_array)
            If InStr(str_array(i), "c") = 1 Then
                'General predefined public callcenter channel messages 
                ret_str = ret_str & "[c-" & CInt(Mid(str_array(i), 2)).ToString & ".wav] "
            ElseIf InStr(str_array(i), "n") = 1 Then
                'Numeric digits
                ret_str = ret_str & CInt(Mid(str_array(i), 2)).ToString & " "
            Else
                createdreader = True
                ' CInt normalises the item, so "005" and "5" look up the same message. The query
                ' is built from numbers only.
                cmd.CommandText = "SELECT MsgText FROM VoiceFiles WHERE MsgNo=" & CInt(str_array(i)).ToString & " AND MsgType=" & VoiceMsgType.ToString & " AND Languages_id=" & Language.ToString
                SqlCeDR = dbSQLCEWRAPPER.SqlCeDataReader(cmd)
                ' An item with no matching row adds nothing, not even the separating space.
                If SqlCeDR.Read Then
                    ret_str = ret_str & SqlCeDR.GetSqlString(0).ToString & " "
                End If
                SqlCeDR.Close()
            End If
        Next

        ' SqlCeDR is assigned only when at least one item needed a lookup, so Dispose is called
        ' only in that case.
        If createdreader Then
            SqlCeDR.Dispose()
        End If

        Convert_VoiceMsg_Setting_to_String = ret_str
    End Function

    '---Added 20110825
    Public Function Check_IP_address(ByRef IP_address_string As String) As Boolean
        ' Accepts a dotted IPv4 text with exactly four fields, each numeric and from 0 to 255.
        ' "1.2.3" and "1.2.3.4.5" fail on the field count, and a field of 256 fails on range.
        Dim IP_address() As String
        Dim i As Integer
        Dim err As Integer

        IP_address = Split(IP_address_string, ".")
        If (UBound(IP_address) = 3) Then
            i = 0
            Do
                ' IsNumeric uses the current culture and accepts forms beyond plain digits, which
                ' CInt then rounds. The range test applies to that converted value.
                If IsNumeric(IP_address(i)) = False Then
                    err = 1
                Else
                    If (CInt(IP_address(i)) < 0) OrElse (CInt(IP_address(i)) > 255) Then
                        err = 1
                    Else
                        err = 0
                    End If
                End If
                ' err is tested as a Boolean (nonzero means True), and the first bad field ends
                ' the check.
                If (err) Then
                    Return False
                End If
                i = i + 1
            Loop Until i > 3
        Else
            Return False
        End If
        Return True
    End Function

    'HEX files check
    Public Function HexLineCheck(ByRef line_str As String) As Boolean
        ' Verifies an Intel HEX record by adding every byte after the colon, checksum included,
        ' modulo 256; a valid record sums to 0. For example, ":00000001FF" adds 00+00+00+01+FF =
        ' 0x100, which is 0 modulo 256, so the record passes.
        Dim SumRecord As UInt16
        Dim len_string As UInt16
        Dim i As UInt16

        ' A line that doesn't start with a colon is rejected before any byte is read.
        If Mid(line_str, 1, 1) <> ":" Then
            Return False
        End If
        SumRecord = 0
        ' Pairs are read from position 2 onward. Every character after the colon must be a hex
        ' digit; spaces or line ends left on the line make Convert.ToUInt16 throw.
        len_string = Len(Mid(line_str, 2))
        i = 0
        Do Until i >= len_string
            ' Taking the sum modulo 256 at each step keeps the running total within one byte,
            ' which gives the same result as the checksum byte arithmetic.
            SumRecord = (SumRecord + Convert.ToUInt16(Mid(line_str, i + 2, 2), 16)) Mod 256
            i = i + 2
        Loop
        ' Any nonzero remainder means that the checksum doesn't match the record's bytes.
        If SumRecord > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Splits a record's fixed header into length (characters 2 to 3), 16-bit address (4 to 7) and
    ''' type (8 to 9). For the two extended address types, it also computes the new base address.
    ''' For every other type, ExtendedAddress is left as passed in, so a caller can keep the last
    ''' base across lines and add rec_address to it.
    ''' </summary>
    Public Sub HexLineInfo(ByRef rec_length As Byte, ByRef rec_type As Byte, ByRef rec_address As UInt16, ByRef ExtendedAddress As UInt32, ByRef line_str As String)
        rec_length = Convert.ToByte(Mid(line_str, 2, 2), 16)
        rec_address = Convert.ToUInt16(Mid(line_str, 4, 4), 16)
        rec_type = Convert.ToByte(Mid(line_str, 8, 2), 16)
        Select Case rec_type
            ' Type 02 (extended segment address) gives a base that is the data word times 16. For
            ' example, data 1000 gives 0x10000.
            Case &H2
                ExtendedAddress = Convert.ToUInt32(Mid(line_str, 10, 4), 16)
                'Value must be shifted left (<<) by 4 bits
                ExtendedAddress = (ExtendedAddress << 4)
            ' Type 04 (extended linear address) gives a base that is the data word times 65536,
            ' the upper 16 bits of the address. For example, data 0001 gives 0x10000.
            Case &H4
                ExtendedAddress = Convert.ToUInt32(Mid(line_str, 10, 4), 16)
                'Value must be shifted left(<<) by 16 bits
                ExtendedAddress = (ExtendedAddress << 16)
        End Select
    End Sub

    ''' <summary>
    ''' Converts 8 hex characters that hold a 32-bit value with its lowest byte first into that
    ''' value. For example, "78563412" is reordered to "12345678" and gives 0x12345678. Fewer than 8
    ''' characters leave out the missing bytes, and non-hex text makes Convert.ToUInt32 throw.
    ''' </summary>
    Public Function AsciiHexLittleEndian8Chars_2_ULong(ByVal ascii_str As String) As UInt32
        Dim temp_str As String
        Dim x As Integer

        temp_str = ""
        ' x runs from 3 down to 0 and picks the pair that starts at position 2x+1: positions 7, 5,
        ' 3 and 1. This appends the four bytes in reverse order.
        x = 3
        Do
            temp_str = temp_str & Mid(ascii_str, (x * 2) + 1, 2)
            x = x - 1
        Loop Until x < 0
        Return Convert.ToUInt32(temp_str, 16)
    End Function

    '---Added 20121019
    Public Function Establish_tcp_connection(ByVal timeout_sec As Integer, ByVal server As String, ByVal port As Integer, ByRef tcpclient As TcpClient) As Boolean
        ' Connects tcpclient to server and port, retrying only while the connection is actively
        ' refused (socket error 10061). The timeout is counted from the moment after the initial
        ' one-second pause and is checked before each retry pause. With timeout_sec 10, attempts
        ' stop on the first refusal seen after 10000 ms, so the whole call can run somewhat
        ' longer. Any other socket error closes the client and returns False at once. Exceptions
        ' that aren't socket errors are not caught.
        Dim ran As Random = New Random()
        Dim sleeptime_ms As Integer 'Sleep in between connect() trials from 1000ms to 2000ms
        Dim timeoutexpired_ms As Double
        Dim exectimemeasurestart As DateTime
        Dim execeventdurationms As Double
        Dim tcpcliseterr As Boolean

        ' The initial pause always adds one second, even when the first attempt would succeed.
        System.Threading.Thread.Sleep(1000)
        timeoutexpired_ms = timeout_sec * 1000
        'Start timer now
        exectimemeasurestart = DateTime.Now

        ' tcpcliseterr is True only after a refused attempt that is still within the timeout, so a
        ' successful Connect ends the loop.
        Do
            'connect on the TCP/IP interface, if refused by errorcode 10061 connection lost means that the server is not 
            'online anymore and handshake is not possible (THIS SHOULD BE DONE IN ANOTHER EASYCONTROL THREAD THAT MANAGES 
            'TCP connections) so at this point refusal just disable tcp connection.
            Try
                tcpclient.Connect(server, port)
                tcpcliseterr = False
            Catch e As SocketException
                'Connection to the server could not be achieved - target machine actively refusing the connection (error returned 10061)
                If e.NativeErrorCode = 10061 Then
                    'The app should sleep and let some time for the tcp srv to raise
                    'Before sleeping check the elapsed time
                    execeventdurationms = (DateTime.Now - exectimemeasurestart).TotalMilliseconds

                    ' The elapsed time is measured before sleeping, so the last pause can push the
                    ' total past the timeout by up to about two seconds plus the next connect
                    ' attempt.
                    If execeventdurationms >= timeoutexpired_ms Then
                        tcpclient.Close()
                        Return (False)
                    Else
                        ' Random.Next excludes its upper bound, so each pause is 1000 to 1999 ms.
                        ' The varying delay spreads out repeated attempts.
                        sleeptime_ms = ran.Next(1000, 2000)
                        ' Processes pending window messages before blocking, so the caller's form
                        ' stays responsive between attempts on the UI thread.
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(sleeptime_ms)
                    End If
                    tcpcliseterr = True
                Else
                    'Connection lost with the UNIT. (THIS SHOULD BE DONE IN ANOTHER EASYCONTROL THREAD THAT MANAGES TCP connections)
                    tcpclient.Close()
                    ' The client is closed before returning False. A TcpClient that has been
                    ' closed can't be used for Connect again, so the caller needs a new instance
                    ' for a later try.
                    Return (False)
                End If
            End Try
        Loop While tcpcliseterr
        'TCP connection established.
        Establish_tcp_connection = True
    End Function
End Module
