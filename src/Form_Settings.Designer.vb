Partial Class Form_Settings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox_System_Config = New System.Windows.Forms.GroupBox()
        Me.TabControl_SystemConfig = New System.Windows.Forms.TabControl()
        Me.TabPage_Exp_Modules = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Internal_Modules = New System.Windows.Forms.ComboBox()
        Me.Button_Internal_Module_Config = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.TabPage_AI = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Onboard_Analog_Input_Number = New System.Windows.Forms.ComboBox()
        Me.CheckBox_AI_Enabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Onboard_Analog_Input_Type = New System.Windows.Forms.ComboBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_AI_transducer_min = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_AI_transducer_max = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label_Cal_Points = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage_DI = New System.Windows.Forms.TabPage()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Onboard_Digital_Input_Number = New System.Windows.Forms.ComboBox()
        Me.CheckBox_DI_Enabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Onboard_Digital_Input_Type = New System.Windows.Forms.ComboBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_DI_ApplyInversion = New System.Windows.Forms.CheckBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.TextBox_DI_Value_Per_Counter_Unit = New System.Windows.Forms.TextBox()
        Me.TabPage_OTS = New System.Windows.Forms.TabPage()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_OTS_offset = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage_Channels = New System.Windows.Forms.TabPage()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Channel_Number = New System.Windows.Forms.ComboBox()
        Me.CheckBox_CH_Enabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.TextBox_CH_Name = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox98 = New System.Windows.Forms.GroupBox()
        Me.Button_Ch_Voice_Call_Label = New System.Windows.Forms.Button()
        Me.Label_Ch_Voice_Call_Label = New System.Windows.Forms.Label()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_CH_Source = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_CH_Input = New System.Windows.Forms.ComboBox()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox_CH_AnalogModeConfig = New System.Windows.Forms.GroupBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_unit = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox_CH_analogmode_decimal_digits = New System.Windows.Forms.ComboBox()
        Me.GroupBox99 = New System.Windows.Forms.GroupBox()
        Me.Button_Ch_Analog_Voice_Call_Units = New System.Windows.Forms.Button()
        Me.Label_Ch_Analog_Voice_Call_Units = New System.Windows.Forms.Label()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_recording_interval = New System.Windows.Forms.TextBox()
        Me.RadioButton_CH_analogmode_recording_interval_minutes = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CH_analogmode_recording_interval_seconds = New System.Windows.Forms.RadioButton()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_recording_value_threshold = New System.Windows.Forms.TextBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_max_recording_val = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_min_recording_val = New System.Windows.Forms.TextBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_max_limit_val = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_max_limit_hys = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_max_limit_delay = New System.Windows.Forms.TextBox()
        Me.RadioButton_CH_analogmode_max_limit_delay_minutes = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CH_analogmode_max_limit_delay_seconds = New System.Windows.Forms.RadioButton()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_min_limit_val = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_min_limit_hys = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_min_limit_delay = New System.Windows.Forms.TextBox()
        Me.RadioButton_CH_analogmode_min_limit_delay_minutes = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CH_analogmode_min_limit_delay_seconds = New System.Windows.Forms.RadioButton()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox_CH_analogmode_normal_state_delay = New System.Windows.Forms.TextBox()
        Me.RadioButton_CH_analogmode_normal_state_delay_minutes = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CH_analogmode_normal_state_delay_seconds = New System.Windows.Forms.RadioButton()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_analogmode_use_max_event = New System.Windows.Forms.CheckBox()
        Me.CheckBox_analogmode_use_min_event = New System.Windows.Forms.CheckBox()
        Me.CheckBox_analogmode_use_normal_event = New System.Windows.Forms.CheckBox()
        Me.GroupBox_CH_DigitalModeConfig = New System.Windows.Forms.GroupBox()
        Me.GroupBox52 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox_CH_digitalmode_lowstate = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox_CH_digitalmode_highstate = New System.Windows.Forms.TextBox()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.GroupBox100 = New System.Windows.Forms.GroupBox()
        Me.Button_Ch_Digital_Voice_Call_Low_State = New System.Windows.Forms.Button()
        Me.Label_Ch_Digital_Voice_Call_Low_State = New System.Windows.Forms.Label()
        Me.GroupBox101 = New System.Windows.Forms.GroupBox()
        Me.Button_Ch_Digital_Voice_Call_High_State = New System.Windows.Forms.Button()
        Me.Label_Ch_Digital_Voice_Call_High_State = New System.Windows.Forms.Label()
        Me.GroupBox51 = New System.Windows.Forms.GroupBox()
        Me.GroupBox48 = New System.Windows.Forms.GroupBox()
        Me.GroupBox49 = New System.Windows.Forms.GroupBox()
        Me.GroupBox47 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox_CH_digitalmode_alarm_state_delay = New System.Windows.Forms.TextBox()
        Me.RadioButton_CH_digitalmode_alarm_state_delay_minutes = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CH_digitalmode_alarm_state_delay_seconds = New System.Windows.Forms.RadioButton()
        Me.GroupBox45 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox_CH_digitalmode_normal_state_delay = New System.Windows.Forms.TextBox()
        Me.RadioButton_CH_digitalmode_normal_state_delay_minutes = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CH_digitalmode_normal_state_delay_seconds = New System.Windows.Forms.RadioButton()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_digitalmode_use_alarm_event = New System.Windows.Forms.CheckBox()
        Me.CheckBox_digitalmode_use_normal_event = New System.Windows.Forms.CheckBox()
        Me.TabPage_Alarming = New System.Windows.Forms.TabPage()
        Me.GroupBox46 = New System.Windows.Forms.GroupBox()
        Me.Alarm_Channels_Grid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_alarm_channel_voice = New System.Windows.Forms.Button()
        Me.Button_alarm_channel_sms = New System.Windows.Forms.Button()
        Me.Button_alarm_channel_email = New System.Windows.Forms.Button()
        Me.Button_alarm_channel_copy = New System.Windows.Forms.Button()
        Me.Button_alarm_channel_paste = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox50 = New System.Windows.Forms.GroupBox()
        Me.Alarm_System_Grid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_alarm_system_voice = New System.Windows.Forms.Button()
        Me.Button_alarm_system_sms = New System.Windows.Forms.Button()
        Me.Button_alarm_system_email = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage_Users = New System.Windows.Forms.TabPage()
        Me.GroupBox53 = New System.Windows.Forms.GroupBox()
        Me.Users_Grid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Edit_User = New System.Windows.Forms.Button()
        Me.TabPage_Security = New System.Windows.Forms.TabPage()
        Me.GroupBox54 = New System.Windows.Forms.GroupBox()
        Me.GroupBox55 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox_user_password = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox_user_passwordretype = New System.Windows.Forms.TextBox()
        Me.GroupBox56 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox_admin_password = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox_admin_passwordretype = New System.Windows.Forms.TextBox()
        Me.TabPage_Misc = New System.Windows.Forms.TabPage()
        Me.GroupBox57 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_RTC_enableDST = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RTC_setfrompc = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.MaskedTextBox_RTC_date = New System.Windows.Forms.MaskedTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.MaskedTextBox_RTC_time = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.TextBox_misc_system_name = New System.Windows.Forms.TextBox()
        Me.GroupBox102 = New System.Windows.Forms.GroupBox()
        Me.Button_System_Voice_Call_Label = New System.Windows.Forms.Button()
        Me.Label_System_Voice_Call_Label = New System.Windows.Forms.Label()
        Me.TabPage_Serial_Ports = New System.Windows.Forms.TabPage()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SP_Function = New System.Windows.Forms.ComboBox()
        Me.GroupBox58 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SP_BPS = New System.Windows.Forms.ComboBox()
        Me.GroupBox59 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SP_Stop_Bits = New System.Windows.Forms.ComboBox()
        Me.GroupBox60 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SP_Parity = New System.Windows.Forms.ComboBox()
        Me.GroupBox61 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SP_Flow_Control = New System.Windows.Forms.ComboBox()
        Me.TabPage_Modbus_Master = New System.Windows.Forms.TabPage()
        Me.GroupBox62 = New System.Windows.Forms.GroupBox()
        Me.GroupBox67 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_Master_Scan_Interval = New System.Windows.Forms.TextBox()
        Me.GroupBox63 = New System.Windows.Forms.GroupBox()
        Me.GroupBox64 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_Master_Serial_Attempts = New System.Windows.Forms.TextBox()
        Me.GroupBox65 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_Master_Serial_Max_Response_Time = New System.Windows.Forms.TextBox()
        Me.GroupBox66 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_Master_Serial_Delay_Between_Commands = New System.Windows.Forms.TextBox()
        Me.TabPage_Modbus_RI = New System.Windows.Forms.TabPage()
        Me.GroupBox68 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RI_Number = New System.Windows.Forms.ComboBox()
        Me.CheckBox_MODBUS_RI_Enabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox69 = New System.Windows.Forms.GroupBox()
        Me.GroupBox73 = New System.Windows.Forms.GroupBox()
        Me.GroupBox70 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RI_Protocol = New System.Windows.Forms.ComboBox()
        Me.GroupBox72 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RI_Serial_Slave_Address = New System.Windows.Forms.TextBox()
        Me.GroupBox74 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RI_Register_Address = New System.Windows.Forms.TextBox()
        Me.GroupBox96 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RI_Word_Order = New System.Windows.Forms.ComboBox()
        Me.GroupBox71 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RI_Value_Type = New System.Windows.Forms.ComboBox()
        Me.GroupBox76 = New System.Windows.Forms.GroupBox()
        Me.GroupBox78 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RAI_Command = New System.Windows.Forms.ComboBox()
        Me.GroupBox79 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RAI_Register_Data_Type = New System.Windows.Forms.ComboBox()
        Me.GroupBox77 = New System.Windows.Forms.GroupBox()
        Me.Label_MODBUS_RAI_Cal_Points = New System.Windows.Forms.Label()
        Me.Button_MODBUS_RAI_CalPoints_Config = New System.Windows.Forms.Button()
        Me.GroupBox82 = New System.Windows.Forms.GroupBox()
        Me.GroupBox83 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RDI_Command = New System.Windows.Forms.ComboBox()
        Me.GroupBox119 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RDI_CMD_COIL_Quantity = New System.Windows.Forms.TextBox()
        Me.GroupBox121 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RDI_Register_Mask = New System.Windows.Forms.TextBox()
        Me.GroupBox120 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RDI_Register_Value = New System.Windows.Forms.TextBox()
        Me.CheckBox_MODBUS_RDI_State_inversion = New System.Windows.Forms.CheckBox()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_MODBUS_RI_SFD_Enabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox104 = New System.Windows.Forms.GroupBox()
        Me.GroupBox103 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RI_SFD_Register_Address = New System.Windows.Forms.TextBox()
        Me.GroupBox105 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RI_SFD_Command = New System.Windows.Forms.ComboBox()
        Me.GroupBox75 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity = New System.Windows.Forms.TextBox()
        Me.GroupBox106 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RI_SFD_Register_Mask = New System.Windows.Forms.TextBox()
        Me.GroupBox107 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RI_SFD_Register_Value = New System.Windows.Forms.TextBox()
        Me.GroupBox86 = New System.Windows.Forms.GroupBox()
        Me.GroupBox80 = New System.Windows.Forms.GroupBox()
        Me.TextBox_MODBUS_RAI_Error_Value = New System.Windows.Forms.TextBox()
        Me.GroupBox81 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_MODBUS_RDI_Error_State = New System.Windows.Forms.ComboBox()
        Me.TabPage_Memory = New System.Windows.Forms.TabPage()
        Me.CheckBox_Memory_Change_Config = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox84 = New System.Windows.Forms.GroupBox()
        Me.DataGridView_Memory = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Button_Clear_Memory_Config = New System.Windows.Forms.Button()
        Me.TabPage_Ethernet = New System.Windows.Forms.TabPage()
        Me.GroupBox85 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_ETHERNET_DHCP_Enabled = New System.Windows.Forms.CheckBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.GroupBox87 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ETHERNET_local_ip = New System.Windows.Forms.TextBox()
        Me.GroupBox88 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ETHERNET_subnet_mask = New System.Windows.Forms.TextBox()
        Me.GroupBox89 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ETHERNET_default_gateway = New System.Windows.Forms.TextBox()
        Me.GroupBox90 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ETHERNET_p_dns = New System.Windows.Forms.TextBox()
        Me.GroupBox91 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ETHERNET_s_dns = New System.Windows.Forms.TextBox()
        Me.TabPage_Network_Services = New System.Windows.Forms.TabPage()
        Me.GroupBox92 = New System.Windows.Forms.GroupBox()
        Me.GroupBox93 = New System.Windows.Forms.GroupBox()
        Me.TextBox_Network_local_hostname = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox94 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_Network_cp_Enabled = New System.Windows.Forms.CheckBox()
        Me.GroupBox95 = New System.Windows.Forms.GroupBox()
        Me.TextBox_Network_cp_tcp_port = New System.Windows.Forms.TextBox()
        Me.GroupBox97 = New System.Windows.Forms.GroupBox()
        Me.TextBox_Network_ftp_server_tcp_port = New System.Windows.Forms.TextBox()
        Me.TabPage_RB = New System.Windows.Forms.TabPage()
        Me.GroupBox108 = New System.Windows.Forms.GroupBox()
        Me.GroupBox113 = New System.Windows.Forms.GroupBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.GroupBox112 = New System.Windows.Forms.GroupBox()
        Me.GroupBox109 = New System.Windows.Forms.GroupBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.GroupBox110 = New System.Windows.Forms.GroupBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.GroupBox115 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox111 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BR_Relay_Alarm_Grid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox114 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox116 = New System.Windows.Forms.GroupBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.GroupBox118 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.GroupBox117 = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Button_Config_savetofile = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ImageList_sz16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Alarm_Channels_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Alarm_System_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Users_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_Memory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BR_Relay_Alarm_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_System_Config
        '
        Me.GroupBox_System_Config.Controls.Add(Me.TabControl_SystemConfig)
        Me.GroupBox_System_Config.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox_System_Config.Size = New System.Drawing.Size(978, 655)
        '
        'TabControl_SystemConfig
        '
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Exp_Modules)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_AI)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_DI)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_OTS)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Channels)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Alarming)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Users)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Security)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Misc)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Serial_Ports)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Modbus_Master)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Modbus_RI)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Memory)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Ethernet)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_Network_Services)
        Me.TabControl_SystemConfig.Controls.Add(Me.TabPage_RB)
        Me.TabControl_SystemConfig.Location = New System.Drawing.Point(6, 16)
        Me.TabControl_SystemConfig.Size = New System.Drawing.Size(966, 633)
        '
        'TabPage_Exp_Modules
        '
        Me.TabPage_Exp_Modules.Controls.Add(Me.GroupBox12)
        Me.TabPage_Exp_Modules.Controls.Add(Me.GroupBox6)
        Me.TabPage_Exp_Modules.Text = "Modules"
        Me.GroupBox12.Controls.Add(Me.GroupBox14)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox12.Size = New System.Drawing.Size(460, 80)
        Me.GroupBox12.Text = "Internal module"
        Me.GroupBox14.Controls.Add(Me.ComboBox_Internal_Modules)
        Me.GroupBox14.Controls.Add(Me.Button_Internal_Module_Config)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox14.Size = New System.Drawing.Size(444, 56)
        Me.GroupBox14.Text = "Installed module"
        Me.ComboBox_Internal_Modules.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Internal_Modules.Location = New System.Drawing.Point(6, 20)
        Me.ComboBox_Internal_Modules.Size = New System.Drawing.Size(250, 21)
        Me.Button_Internal_Module_Config.Location = New System.Drawing.Point(270, 17)
        Me.Button_Internal_Module_Config.Size = New System.Drawing.Size(160, 25)
        Me.Button_Internal_Module_Config.Text = "Configure"
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Controls.Add(Me.GroupBox3)
        Me.GroupBox6.Controls.Add(Me.GroupBox4)
        Me.GroupBox6.Controls.Add(Me.GroupBox5)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 90)
        Me.GroupBox6.Size = New System.Drawing.Size(460, 240)
        Me.GroupBox6.Text = "Expansion modules"
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox2.Text = "Slot 1"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox1.Size = New System.Drawing.Size(250, 21)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 70)
        Me.GroupBox3.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox3.Text = "Slot 2"
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox2.Size = New System.Drawing.Size(250, 21)
        Me.GroupBox4.Controls.Add(Me.ComboBox3)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 124)
        Me.GroupBox4.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox4.Text = "Slot 3"
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox3.Size = New System.Drawing.Size(250, 21)
        Me.GroupBox5.Controls.Add(Me.ComboBox4)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 178)
        Me.GroupBox5.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox5.Text = "Slot 4"
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox4.Size = New System.Drawing.Size(250, 21)
        '
        'TabPage_AI
        '
        Me.TabPage_AI.Controls.Add(Me.GroupBox7)
        Me.TabPage_AI.Controls.Add(Me.CheckBox_AI_Enabled)
        Me.TabPage_AI.Controls.Add(Me.GroupBox8)
        Me.TabPage_AI.Text = "Analog inputs"
        Me.CheckBox_AI_Enabled.AutoSize = True
        Me.CheckBox_AI_Enabled.Location = New System.Drawing.Point(180, 22)
        Me.CheckBox_AI_Enabled.Text = "Enabled"
        Me.GroupBox7.Controls.Add(Me.ComboBox_Onboard_Analog_Input_Number)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox7.Size = New System.Drawing.Size(160, 48)
        Me.GroupBox7.Text = "Analog input"
        Me.ComboBox_Onboard_Analog_Input_Number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Onboard_Analog_Input_Number.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_Onboard_Analog_Input_Number.Size = New System.Drawing.Size(144, 21)
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Controls.Add(Me.GroupBox13)
        Me.GroupBox8.Enabled = False
        Me.GroupBox8.Location = New System.Drawing.Point(6, 54)
        Me.GroupBox8.Size = New System.Drawing.Size(620, 184)
        Me.GroupBox8.Text = "Settings"
        Me.GroupBox9.Controls.Add(Me.ComboBox_Onboard_Analog_Input_Type)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox9.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox9.Text = "Sensor type"
        Me.ComboBox_Onboard_Analog_Input_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Onboard_Analog_Input_Type.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_Onboard_Analog_Input_Type.Size = New System.Drawing.Size(284, 21)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox11.Size = New System.Drawing.Size(300, 108)
        Me.GroupBox11.Text = "Temperature units"
        Me.GroupBox10.Controls.Add(Me.Label1)
        Me.GroupBox10.Controls.Add(Me.TextBox_AI_transducer_min)
        Me.GroupBox10.Controls.Add(Me.Label2)
        Me.GroupBox10.Controls.Add(Me.TextBox_AI_transducer_max)
        Me.GroupBox10.Location = New System.Drawing.Point(316, 16)
        Me.GroupBox10.Size = New System.Drawing.Size(296, 76)
        Me.GroupBox10.Text = "Transducer range"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 21)
        Me.Label1.Text = "Minimum"
        Me.TextBox_AI_transducer_min.Location = New System.Drawing.Point(80, 18)
        Me.TextBox_AI_transducer_min.Size = New System.Drawing.Size(100, 20)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 45)
        Me.Label2.Text = "Maximum"
        Me.TextBox_AI_transducer_max.Location = New System.Drawing.Point(80, 42)
        Me.TextBox_AI_transducer_max.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox13.Controls.Add(Me.Label_Cal_Points)
        Me.GroupBox13.Controls.Add(Me.Button1)
        Me.GroupBox13.Location = New System.Drawing.Point(316, 96)
        Me.GroupBox13.Size = New System.Drawing.Size(296, 52)
        Me.GroupBox13.Text = "Calibration points"
        Me.Label_Cal_Points.AutoSize = True
        Me.Label_Cal_Points.Location = New System.Drawing.Point(6, 23)
        Me.Button1.Location = New System.Drawing.Point(186, 16)
        Me.Button1.Size = New System.Drawing.Size(100, 25)
        Me.Button1.Text = "Edit"
        '
        'TabPage_DI
        '
        Me.TabPage_DI.Controls.Add(Me.GroupBox21)
        Me.TabPage_DI.Controls.Add(Me.CheckBox_DI_Enabled)
        Me.TabPage_DI.Controls.Add(Me.GroupBox16)
        Me.TabPage_DI.Text = "Digital inputs"
        Me.CheckBox_DI_Enabled.AutoSize = True
        Me.CheckBox_DI_Enabled.Location = New System.Drawing.Point(180, 22)
        Me.CheckBox_DI_Enabled.Text = "Enabled"
        Me.GroupBox21.Controls.Add(Me.ComboBox_Onboard_Digital_Input_Number)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox21.Size = New System.Drawing.Size(160, 48)
        Me.GroupBox21.Text = "Digital input"
        Me.ComboBox_Onboard_Digital_Input_Number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Onboard_Digital_Input_Number.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_Onboard_Digital_Input_Number.Size = New System.Drawing.Size(144, 21)
        Me.GroupBox16.Controls.Add(Me.GroupBox20)
        Me.GroupBox16.Controls.Add(Me.GroupBox15)
        Me.GroupBox16.Controls.Add(Me.GroupBox17)
        Me.GroupBox16.Controls.Add(Me.GroupBox18)
        Me.GroupBox16.Enabled = False
        Me.GroupBox16.Location = New System.Drawing.Point(6, 54)
        Me.GroupBox16.Size = New System.Drawing.Size(620, 184)
        Me.GroupBox16.Text = "Settings"
        Me.GroupBox20.Controls.Add(Me.ComboBox_Onboard_Digital_Input_Type)
        Me.GroupBox20.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox20.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox20.Text = "Working mode"
        Me.ComboBox_Onboard_Digital_Input_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Onboard_Digital_Input_Type.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_Onboard_Digital_Input_Type.Size = New System.Drawing.Size(284, 21)
        Me.GroupBox15.Controls.Add(Me.CheckBox_DI_ApplyInversion)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox15.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox15.Text = "State mode"
        Me.CheckBox_DI_ApplyInversion.AutoSize = True
        Me.CheckBox_DI_ApplyInversion.Location = New System.Drawing.Point(8, 20)
        Me.CheckBox_DI_ApplyInversion.Text = "Invert the input state"
        Me.GroupBox17.Location = New System.Drawing.Point(316, 16)
        Me.GroupBox17.Size = New System.Drawing.Size(296, 108)
        Me.GroupBox17.Text = "Pulse edge"
        Me.GroupBox18.Controls.Add(Me.TextBox_DI_Value_Per_Counter_Unit)
        Me.GroupBox18.Location = New System.Drawing.Point(316, 128)
        Me.GroupBox18.Size = New System.Drawing.Size(296, 48)
        Me.GroupBox18.Text = "Value per pulse"
        Me.TextBox_DI_Value_Per_Counter_Unit.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_DI_Value_Per_Counter_Unit.Size = New System.Drawing.Size(100, 20)
        '
        'TabPage_OTS
        '
        Me.TabPage_OTS.Controls.Add(Me.GroupBox24)
        Me.TabPage_OTS.Text = "Onboard sensor"
        Me.GroupBox24.Controls.Add(Me.GroupBox23)
        Me.GroupBox24.Controls.Add(Me.Label4)
        Me.GroupBox24.Controls.Add(Me.TextBox_OTS_offset)
        Me.GroupBox24.Controls.Add(Me.PictureBox1)
        Me.GroupBox24.Controls.Add(Me.Label5)
        Me.GroupBox24.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox24.Size = New System.Drawing.Size(460, 200)
        Me.GroupBox24.Text = "Onboard temperature sensor"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 136)
        Me.Label4.Text = "Offset"
        Me.TextBox_OTS_offset.Location = New System.Drawing.Point(60, 133)
        Me.TextBox_OTS_offset.Size = New System.Drawing.Size(80, 20)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 164)
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 165)
        Me.Label5.Text = "The offset is added to the readings of the sensor."
        Me.GroupBox23.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox23.Size = New System.Drawing.Size(200, 108)
        Me.GroupBox23.Text = "Temperature units"
        '
        'TabPage_Channels
        '
        Me.TabPage_Channels.Controls.Add(Me.GroupBox19)
        Me.TabPage_Channels.Controls.Add(Me.CheckBox_CH_Enabled)
        Me.TabPage_Channels.Controls.Add(Me.GroupBox22)
        Me.TabPage_Channels.Name = "TabPage_Channels"
        Me.TabPage_Channels.Text = "Channels"
        Me.CheckBox_CH_Enabled.AutoSize = True
        Me.CheckBox_CH_Enabled.Location = New System.Drawing.Point(180, 22)
        Me.CheckBox_CH_Enabled.Text = "Enabled"
        Me.GroupBox19.Controls.Add(Me.ComboBox_Channel_Number)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox19.Size = New System.Drawing.Size(160, 48)
        Me.GroupBox19.Text = "Channel"
        Me.ComboBox_Channel_Number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Channel_Number.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_Channel_Number.Size = New System.Drawing.Size(144, 21)
        Me.GroupBox22.Controls.Add(Me.GroupBox38)
        Me.GroupBox22.Controls.Add(Me.GroupBox98)
        Me.GroupBox22.Controls.Add(Me.GroupBox39)
        Me.GroupBox22.Controls.Add(Me.GroupBox1)
        Me.GroupBox22.Controls.Add(Me.GroupBox41)
        Me.GroupBox22.Controls.Add(Me.GroupBox_CH_AnalogModeConfig)
        Me.GroupBox22.Controls.Add(Me.GroupBox_CH_DigitalModeConfig)
        Me.GroupBox22.Enabled = False
        Me.GroupBox22.Location = New System.Drawing.Point(6, 54)
        Me.GroupBox22.Size = New System.Drawing.Size(946, 526)
        Me.GroupBox22.Text = "Settings"
        Me.GroupBox38.Controls.Add(Me.TextBox_CH_Name)
        Me.GroupBox38.Controls.Add(Me.Label20)
        Me.GroupBox38.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox38.Size = New System.Drawing.Size(260, 48)
        Me.GroupBox38.Text = "Name"
        Me.TextBox_CH_Name.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_CH_Name.Size = New System.Drawing.Size(150, 20)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(160, 21)
        Me.Label20.Text = "(32 characters)"
        Me.GroupBox98.Controls.Add(Me.Button_Ch_Voice_Call_Label)
        Me.GroupBox98.Controls.Add(Me.Label_Ch_Voice_Call_Label)
        Me.GroupBox98.Location = New System.Drawing.Point(272, 16)
        Me.GroupBox98.Size = New System.Drawing.Size(230, 48)
        Me.GroupBox98.Text = "Name, phone message"
        Me.Button_Ch_Voice_Call_Label.Location = New System.Drawing.Point(6, 15)
        Me.Button_Ch_Voice_Call_Label.Size = New System.Drawing.Size(60, 25)
        Me.Button_Ch_Voice_Call_Label.Text = "Edit"
        Me.Label_Ch_Voice_Call_Label.AutoSize = True
        Me.Label_Ch_Voice_Call_Label.Location = New System.Drawing.Point(72, 21)
        Me.GroupBox39.Controls.Add(Me.ComboBox_CH_Source)
        Me.GroupBox39.Location = New System.Drawing.Point(508, 16)
        Me.GroupBox39.Size = New System.Drawing.Size(180, 48)
        Me.GroupBox39.Text = "Source"
        Me.ComboBox_CH_Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CH_Source.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_CH_Source.Size = New System.Drawing.Size(164, 21)
        Me.GroupBox1.Controls.Add(Me.ComboBox_CH_Input)
        Me.GroupBox1.Location = New System.Drawing.Point(694, 16)
        Me.GroupBox1.Size = New System.Drawing.Size(130, 48)
        Me.GroupBox1.Text = "Input"
        Me.ComboBox_CH_Input.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CH_Input.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_CH_Input.Size = New System.Drawing.Size(114, 21)
        Me.GroupBox41.Controls.Add(Me.Button3)
        Me.GroupBox41.Location = New System.Drawing.Point(830, 16)
        Me.GroupBox41.Size = New System.Drawing.Size(108, 48)
        Me.GroupBox41.Text = "Event schedule"
        Me.Button3.Location = New System.Drawing.Point(6, 15)
        Me.Button3.Size = New System.Drawing.Size(94, 25)
        Me.Button3.Text = "Edit"
        Me.GroupBox_CH_AnalogModeConfig.Controls.Add(Me.GroupBox25)
        Me.GroupBox_CH_AnalogModeConfig.Controls.Add(Me.GroupBox99)
        Me.GroupBox_CH_AnalogModeConfig.Controls.Add(Me.GroupBox28)
        Me.GroupBox_CH_AnalogModeConfig.Controls.Add(Me.GroupBox33)
        Me.GroupBox_CH_AnalogModeConfig.Location = New System.Drawing.Point(6, 68)
        Me.GroupBox_CH_AnalogModeConfig.Size = New System.Drawing.Size(934, 452)
        Me.GroupBox_CH_AnalogModeConfig.Text = "Analog channel"
        Me.GroupBox25.Controls.Add(Me.Label6)
        Me.GroupBox25.Controls.Add(Me.TextBox_CH_analogmode_unit)
        Me.GroupBox25.Controls.Add(Me.Label10)
        Me.GroupBox25.Controls.Add(Me.ComboBox_CH_analogmode_decimal_digits)
        Me.GroupBox25.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox25.Size = New System.Drawing.Size(300, 76)
        Me.GroupBox25.Text = "Units"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 22)
        Me.Label6.Text = "Units"
        Me.TextBox_CH_analogmode_unit.Location = New System.Drawing.Point(100, 19)
        Me.TextBox_CH_analogmode_unit.Size = New System.Drawing.Size(120, 20)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 49)
        Me.Label10.Text = "Decimal digits"
        Me.ComboBox_CH_analogmode_decimal_digits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CH_analogmode_decimal_digits.Location = New System.Drawing.Point(100, 46)
        Me.ComboBox_CH_analogmode_decimal_digits.Size = New System.Drawing.Size(60, 21)
        Me.GroupBox99.Controls.Add(Me.Button_Ch_Analog_Voice_Call_Units)
        Me.GroupBox99.Controls.Add(Me.Label_Ch_Analog_Voice_Call_Units)
        Me.GroupBox99.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox99.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox99.Text = "Units, phone message"
        Me.Button_Ch_Analog_Voice_Call_Units.Location = New System.Drawing.Point(6, 15)
        Me.Button_Ch_Analog_Voice_Call_Units.Size = New System.Drawing.Size(60, 25)
        Me.Button_Ch_Analog_Voice_Call_Units.Text = "Edit"
        Me.Label_Ch_Analog_Voice_Call_Units.AutoSize = True
        Me.Label_Ch_Analog_Voice_Call_Units.Location = New System.Drawing.Point(72, 21)
        Me.GroupBox28.Controls.Add(Me.GroupBox30)
        Me.GroupBox28.Controls.Add(Me.GroupBox31)
        Me.GroupBox28.Controls.Add(Me.GroupBox32)
        Me.GroupBox28.Controls.Add(Me.GroupBox29)
        Me.GroupBox28.Location = New System.Drawing.Point(8, 148)
        Me.GroupBox28.Size = New System.Drawing.Size(300, 296)
        Me.GroupBox28.Text = "Recording"
        Me.GroupBox30.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox30.Size = New System.Drawing.Size(284, 108)
        Me.GroupBox30.Text = "Method"
        Me.GroupBox31.Controls.Add(Me.Label8)
        Me.GroupBox31.Controls.Add(Me.TextBox_CH_analogmode_recording_interval)
        Me.GroupBox31.Controls.Add(Me.RadioButton_CH_analogmode_recording_interval_minutes)
        Me.GroupBox31.Controls.Add(Me.RadioButton_CH_analogmode_recording_interval_seconds)
        Me.GroupBox31.Location = New System.Drawing.Point(8, 126)
        Me.GroupBox31.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox31.Text = "Interval"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 21)
        Me.Label8.Text = "Every"
        Me.TextBox_CH_analogmode_recording_interval.Location = New System.Drawing.Point(50, 18)
        Me.TextBox_CH_analogmode_recording_interval.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton_CH_analogmode_recording_interval_minutes.Location = New System.Drawing.Point(118, 17)
        Me.RadioButton_CH_analogmode_recording_interval_minutes.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_recording_interval_minutes.Text = "minutes"
        Me.RadioButton_CH_analogmode_recording_interval_seconds.Location = New System.Drawing.Point(196, 17)
        Me.RadioButton_CH_analogmode_recording_interval_seconds.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_recording_interval_seconds.Text = "seconds"
        Me.GroupBox32.Controls.Add(Me.Label9)
        Me.GroupBox32.Controls.Add(Me.TextBox_CH_analogmode_recording_value_threshold)
        Me.GroupBox32.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox32.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox32.Text = "Value change"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 21)
        Me.Label9.Text = "Threshold"
        Me.TextBox_CH_analogmode_recording_value_threshold.Location = New System.Drawing.Point(80, 18)
        Me.TextBox_CH_analogmode_recording_value_threshold.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox29.Controls.Add(Me.Label12)
        Me.GroupBox29.Controls.Add(Me.TextBox_CH_analogmode_max_recording_val)
        Me.GroupBox29.Controls.Add(Me.Label11)
        Me.GroupBox29.Controls.Add(Me.TextBox_CH_analogmode_min_recording_val)
        Me.GroupBox29.Location = New System.Drawing.Point(8, 226)
        Me.GroupBox29.Size = New System.Drawing.Size(284, 64)
        Me.GroupBox29.Text = "Recording limits"
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 21)
        Me.Label12.Text = "Maximum"
        Me.TextBox_CH_analogmode_max_recording_val.Location = New System.Drawing.Point(80, 18)
        Me.TextBox_CH_analogmode_max_recording_val.Size = New System.Drawing.Size(80, 20)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 43)
        Me.Label11.Text = "Minimum"
        Me.TextBox_CH_analogmode_min_recording_val.Location = New System.Drawing.Point(80, 40)
        Me.TextBox_CH_analogmode_min_recording_val.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox33.Controls.Add(Me.GroupBox36)
        Me.GroupBox33.Controls.Add(Me.GroupBox34)
        Me.GroupBox33.Controls.Add(Me.GroupBox35)
        Me.GroupBox33.Controls.Add(Me.GroupBox37)
        Me.GroupBox33.Location = New System.Drawing.Point(318, 16)
        Me.GroupBox33.Size = New System.Drawing.Size(608, 272)
        Me.GroupBox33.Text = "Alarms"
        Me.GroupBox36.Controls.Add(Me.Label13)
        Me.GroupBox36.Controls.Add(Me.TextBox_CH_analogmode_max_limit_val)
        Me.GroupBox36.Controls.Add(Me.Label14)
        Me.GroupBox36.Controls.Add(Me.TextBox_CH_analogmode_max_limit_hys)
        Me.GroupBox36.Controls.Add(Me.Label15)
        Me.GroupBox36.Controls.Add(Me.TextBox_CH_analogmode_max_limit_delay)
        Me.GroupBox36.Controls.Add(Me.RadioButton_CH_analogmode_max_limit_delay_minutes)
        Me.GroupBox36.Controls.Add(Me.RadioButton_CH_analogmode_max_limit_delay_seconds)
        Me.GroupBox36.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox36.Size = New System.Drawing.Size(310, 96)
        Me.GroupBox36.Text = "Maximum"
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 21)
        Me.Label13.Text = "Value"
        Me.TextBox_CH_analogmode_max_limit_val.Location = New System.Drawing.Point(90, 18)
        Me.TextBox_CH_analogmode_max_limit_val.Size = New System.Drawing.Size(80, 20)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 45)
        Me.Label14.Text = "Hysteresis"
        Me.TextBox_CH_analogmode_max_limit_hys.Location = New System.Drawing.Point(90, 42)
        Me.TextBox_CH_analogmode_max_limit_hys.Size = New System.Drawing.Size(80, 20)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 69)
        Me.Label15.Text = "Delay"
        Me.TextBox_CH_analogmode_max_limit_delay.Location = New System.Drawing.Point(90, 66)
        Me.TextBox_CH_analogmode_max_limit_delay.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton_CH_analogmode_max_limit_delay_minutes.Location = New System.Drawing.Point(148, 65)
        Me.RadioButton_CH_analogmode_max_limit_delay_minutes.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_max_limit_delay_minutes.Text = "minutes"
        Me.RadioButton_CH_analogmode_max_limit_delay_seconds.Location = New System.Drawing.Point(224, 65)
        Me.RadioButton_CH_analogmode_max_limit_delay_seconds.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_max_limit_delay_seconds.Text = "seconds"
        Me.GroupBox34.Controls.Add(Me.Label18)
        Me.GroupBox34.Controls.Add(Me.TextBox_CH_analogmode_min_limit_val)
        Me.GroupBox34.Controls.Add(Me.Label17)
        Me.GroupBox34.Controls.Add(Me.TextBox_CH_analogmode_min_limit_hys)
        Me.GroupBox34.Controls.Add(Me.Label16)
        Me.GroupBox34.Controls.Add(Me.TextBox_CH_analogmode_min_limit_delay)
        Me.GroupBox34.Controls.Add(Me.RadioButton_CH_analogmode_min_limit_delay_minutes)
        Me.GroupBox34.Controls.Add(Me.RadioButton_CH_analogmode_min_limit_delay_seconds)
        Me.GroupBox34.Location = New System.Drawing.Point(8, 116)
        Me.GroupBox34.Size = New System.Drawing.Size(310, 96)
        Me.GroupBox34.Text = "Minimum"
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 21)
        Me.Label18.Text = "Value"
        Me.TextBox_CH_analogmode_min_limit_val.Location = New System.Drawing.Point(90, 18)
        Me.TextBox_CH_analogmode_min_limit_val.Size = New System.Drawing.Size(80, 20)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 45)
        Me.Label17.Text = "Hysteresis"
        Me.TextBox_CH_analogmode_min_limit_hys.Location = New System.Drawing.Point(90, 42)
        Me.TextBox_CH_analogmode_min_limit_hys.Size = New System.Drawing.Size(80, 20)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 69)
        Me.Label16.Text = "Delay"
        Me.TextBox_CH_analogmode_min_limit_delay.Location = New System.Drawing.Point(90, 66)
        Me.TextBox_CH_analogmode_min_limit_delay.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton_CH_analogmode_min_limit_delay_minutes.Location = New System.Drawing.Point(148, 65)
        Me.RadioButton_CH_analogmode_min_limit_delay_minutes.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_min_limit_delay_minutes.Text = "minutes"
        Me.RadioButton_CH_analogmode_min_limit_delay_seconds.Location = New System.Drawing.Point(224, 65)
        Me.RadioButton_CH_analogmode_min_limit_delay_seconds.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_min_limit_delay_seconds.Text = "seconds"
        Me.GroupBox35.Controls.Add(Me.Label19)
        Me.GroupBox35.Controls.Add(Me.TextBox_CH_analogmode_normal_state_delay)
        Me.GroupBox35.Controls.Add(Me.RadioButton_CH_analogmode_normal_state_delay_minutes)
        Me.GroupBox35.Controls.Add(Me.RadioButton_CH_analogmode_normal_state_delay_seconds)
        Me.GroupBox35.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox35.Size = New System.Drawing.Size(310, 48)
        Me.GroupBox35.Text = "Back to normal"
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 21)
        Me.Label19.Text = "Delay"
        Me.TextBox_CH_analogmode_normal_state_delay.Location = New System.Drawing.Point(90, 18)
        Me.TextBox_CH_analogmode_normal_state_delay.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton_CH_analogmode_normal_state_delay_minutes.Location = New System.Drawing.Point(148, 17)
        Me.RadioButton_CH_analogmode_normal_state_delay_minutes.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_normal_state_delay_minutes.Text = "minutes"
        Me.RadioButton_CH_analogmode_normal_state_delay_seconds.Location = New System.Drawing.Point(224, 17)
        Me.RadioButton_CH_analogmode_normal_state_delay_seconds.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_analogmode_normal_state_delay_seconds.Text = "seconds"
        Me.GroupBox37.Controls.Add(Me.CheckBox_analogmode_use_max_event)
        Me.GroupBox37.Controls.Add(Me.CheckBox_analogmode_use_min_event)
        Me.GroupBox37.Controls.Add(Me.CheckBox_analogmode_use_normal_event)
        Me.GroupBox37.Location = New System.Drawing.Point(326, 16)
        Me.GroupBox37.Size = New System.Drawing.Size(274, 96)
        Me.GroupBox37.Text = "Events"
        Me.CheckBox_analogmode_use_max_event.AutoSize = True
        Me.CheckBox_analogmode_use_max_event.Location = New System.Drawing.Point(8, 20)
        Me.CheckBox_analogmode_use_max_event.Text = "Maximum alarm"
        Me.CheckBox_analogmode_use_min_event.AutoSize = True
        Me.CheckBox_analogmode_use_min_event.Location = New System.Drawing.Point(8, 44)
        Me.CheckBox_analogmode_use_min_event.Text = "Minimum alarm"
        Me.CheckBox_analogmode_use_normal_event.AutoSize = True
        Me.CheckBox_analogmode_use_normal_event.Location = New System.Drawing.Point(8, 68)
        Me.CheckBox_analogmode_use_normal_event.Text = "Back to normal"
        Me.GroupBox_CH_DigitalModeConfig.Controls.Add(Me.GroupBox52)
        Me.GroupBox_CH_DigitalModeConfig.Controls.Add(Me.GroupBox43)
        Me.GroupBox_CH_DigitalModeConfig.Controls.Add(Me.GroupBox51)
        Me.GroupBox_CH_DigitalModeConfig.Controls.Add(Me.GroupBox48)
        Me.GroupBox_CH_DigitalModeConfig.Location = New System.Drawing.Point(6, 68)
        Me.GroupBox_CH_DigitalModeConfig.Size = New System.Drawing.Size(934, 452)
        Me.GroupBox_CH_DigitalModeConfig.Text = "Digital channel"
        Me.GroupBox52.Controls.Add(Me.Label33)
        Me.GroupBox52.Controls.Add(Me.TextBox_CH_digitalmode_lowstate)
        Me.GroupBox52.Controls.Add(Me.Label34)
        Me.GroupBox52.Controls.Add(Me.TextBox_CH_digitalmode_highstate)
        Me.GroupBox52.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox52.Size = New System.Drawing.Size(300, 72)
        Me.GroupBox52.Text = "State descriptions"
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 21)
        Me.Label33.Text = "Low"
        Me.TextBox_CH_digitalmode_lowstate.Location = New System.Drawing.Point(60, 18)
        Me.TextBox_CH_digitalmode_lowstate.Size = New System.Drawing.Size(230, 20)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 45)
        Me.Label34.Text = "High"
        Me.TextBox_CH_digitalmode_highstate.Location = New System.Drawing.Point(60, 42)
        Me.TextBox_CH_digitalmode_highstate.Size = New System.Drawing.Size(230, 20)
        Me.GroupBox43.Controls.Add(Me.GroupBox100)
        Me.GroupBox43.Controls.Add(Me.GroupBox101)
        Me.GroupBox43.Location = New System.Drawing.Point(8, 92)
        Me.GroupBox43.Size = New System.Drawing.Size(300, 112)
        Me.GroupBox43.Text = "Phone messages"
        Me.GroupBox100.Controls.Add(Me.Button_Ch_Digital_Voice_Call_Low_State)
        Me.GroupBox100.Controls.Add(Me.Label_Ch_Digital_Voice_Call_Low_State)
        Me.GroupBox100.Location = New System.Drawing.Point(6, 14)
        Me.GroupBox100.Size = New System.Drawing.Size(288, 48)
        Me.GroupBox100.Text = "Low state"
        Me.Button_Ch_Digital_Voice_Call_Low_State.Location = New System.Drawing.Point(6, 15)
        Me.Button_Ch_Digital_Voice_Call_Low_State.Size = New System.Drawing.Size(60, 25)
        Me.Button_Ch_Digital_Voice_Call_Low_State.Text = "Edit"
        Me.Label_Ch_Digital_Voice_Call_Low_State.AutoSize = True
        Me.Label_Ch_Digital_Voice_Call_Low_State.Location = New System.Drawing.Point(72, 21)
        Me.GroupBox101.Controls.Add(Me.Button_Ch_Digital_Voice_Call_High_State)
        Me.GroupBox101.Controls.Add(Me.Label_Ch_Digital_Voice_Call_High_State)
        Me.GroupBox101.Location = New System.Drawing.Point(6, 60)
        Me.GroupBox101.Size = New System.Drawing.Size(288, 48)
        Me.GroupBox101.Text = "High state"
        Me.Button_Ch_Digital_Voice_Call_High_State.Location = New System.Drawing.Point(6, 15)
        Me.Button_Ch_Digital_Voice_Call_High_State.Size = New System.Drawing.Size(60, 25)
        Me.Button_Ch_Digital_Voice_Call_High_State.Text = "Edit"
        Me.Label_Ch_Digital_Voice_Call_High_State.AutoSize = True
        Me.Label_Ch_Digital_Voice_Call_High_State.Location = New System.Drawing.Point(72, 21)
        Me.GroupBox51.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox51.Size = New System.Drawing.Size(300, 108)
        Me.GroupBox51.Text = "Recording"
        Me.GroupBox48.Controls.Add(Me.GroupBox49)
        Me.GroupBox48.Controls.Add(Me.GroupBox47)
        Me.GroupBox48.Controls.Add(Me.GroupBox45)
        Me.GroupBox48.Controls.Add(Me.GroupBox44)
        Me.GroupBox48.Location = New System.Drawing.Point(318, 16)
        Me.GroupBox48.Size = New System.Drawing.Size(360, 244)
        Me.GroupBox48.Text = "Alarm"
        Me.GroupBox49.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox49.Size = New System.Drawing.Size(344, 48)
        Me.GroupBox49.Text = "Alarm state"
        Me.GroupBox47.Controls.Add(Me.Label25)
        Me.GroupBox47.Controls.Add(Me.TextBox_CH_digitalmode_alarm_state_delay)
        Me.GroupBox47.Controls.Add(Me.RadioButton_CH_digitalmode_alarm_state_delay_minutes)
        Me.GroupBox47.Controls.Add(Me.RadioButton_CH_digitalmode_alarm_state_delay_seconds)
        Me.GroupBox47.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox47.Size = New System.Drawing.Size(344, 48)
        Me.GroupBox47.Text = "Alarm delay"
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 21)
        Me.Label25.Text = "Delay"
        Me.TextBox_CH_digitalmode_alarm_state_delay.Location = New System.Drawing.Point(60, 18)
        Me.TextBox_CH_digitalmode_alarm_state_delay.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton_CH_digitalmode_alarm_state_delay_minutes.Location = New System.Drawing.Point(118, 17)
        Me.RadioButton_CH_digitalmode_alarm_state_delay_minutes.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_digitalmode_alarm_state_delay_minutes.Text = "minutes"
        Me.RadioButton_CH_digitalmode_alarm_state_delay_seconds.Location = New System.Drawing.Point(194, 17)
        Me.RadioButton_CH_digitalmode_alarm_state_delay_seconds.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_digitalmode_alarm_state_delay_seconds.Text = "seconds"
        Me.GroupBox45.Controls.Add(Me.Label21)
        Me.GroupBox45.Controls.Add(Me.TextBox_CH_digitalmode_normal_state_delay)
        Me.GroupBox45.Controls.Add(Me.RadioButton_CH_digitalmode_normal_state_delay_minutes)
        Me.GroupBox45.Controls.Add(Me.RadioButton_CH_digitalmode_normal_state_delay_seconds)
        Me.GroupBox45.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox45.Size = New System.Drawing.Size(344, 48)
        Me.GroupBox45.Text = "Back to normal delay"
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 21)
        Me.Label21.Text = "Delay"
        Me.TextBox_CH_digitalmode_normal_state_delay.Location = New System.Drawing.Point(60, 18)
        Me.TextBox_CH_digitalmode_normal_state_delay.Size = New System.Drawing.Size(50, 20)
        Me.RadioButton_CH_digitalmode_normal_state_delay_minutes.Location = New System.Drawing.Point(118, 17)
        Me.RadioButton_CH_digitalmode_normal_state_delay_minutes.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_digitalmode_normal_state_delay_minutes.Text = "minutes"
        Me.RadioButton_CH_digitalmode_normal_state_delay_seconds.Location = New System.Drawing.Point(194, 17)
        Me.RadioButton_CH_digitalmode_normal_state_delay_seconds.Size = New System.Drawing.Size(76, 22)
        Me.RadioButton_CH_digitalmode_normal_state_delay_seconds.Text = "seconds"
        Me.GroupBox44.Controls.Add(Me.CheckBox_digitalmode_use_alarm_event)
        Me.GroupBox44.Controls.Add(Me.CheckBox_digitalmode_use_normal_event)
        Me.GroupBox44.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox44.Size = New System.Drawing.Size(344, 64)
        Me.GroupBox44.Text = "Events"
        Me.CheckBox_digitalmode_use_alarm_event.AutoSize = True
        Me.CheckBox_digitalmode_use_alarm_event.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_digitalmode_use_alarm_event.Text = "Alarm"
        Me.CheckBox_digitalmode_use_normal_event.AutoSize = True
        Me.CheckBox_digitalmode_use_normal_event.Location = New System.Drawing.Point(8, 40)
        Me.CheckBox_digitalmode_use_normal_event.Text = "Back to normal"
        '
        'TabPage_Alarming
        '
        Me.TabPage_Alarming.Controls.Add(Me.GroupBox46)
        Me.TabPage_Alarming.Controls.Add(Me.GroupBox50)
        Me.TabPage_Alarming.Text = "Alarming"
        Me.GroupBox46.Controls.Add(Me.Alarm_Channels_Grid)
        Me.GroupBox46.Controls.Add(Me.Button_alarm_channel_voice)
        Me.GroupBox46.Controls.Add(Me.Button_alarm_channel_sms)
        Me.GroupBox46.Controls.Add(Me.Button_alarm_channel_email)
        Me.GroupBox46.Controls.Add(Me.Button_alarm_channel_copy)
        Me.GroupBox46.Controls.Add(Me.Button_alarm_channel_paste)
        Me.GroupBox46.Controls.Add(Me.PictureBox3)
        Me.GroupBox46.Controls.Add(Me.Label31)
        Me.GroupBox46.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox46.Size = New System.Drawing.Size(946, 390)
        Me.GroupBox46.Text = "Channel alarm recipients"
        Me.Alarm_Channels_Grid.AllowUserToAddRows = False
        Me.Alarm_Channels_Grid.AllowUserToDeleteRows = False
        Me.Alarm_Channels_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column3, Me.Column5, Me.Column7})
        Me.Alarm_Channels_Grid.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Alarm_Channels_Grid.Location = New System.Drawing.Point(8, 16)
        Me.Alarm_Channels_Grid.MultiSelect = False
        Me.Alarm_Channels_Grid.ReadOnly = True
        Me.Alarm_Channels_Grid.RowTemplate.Height = 84
        Me.Alarm_Channels_Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Alarm_Channels_Grid.Size = New System.Drawing.Size(810, 346)
        Me.Column1.HeaderText = "Channel"
        Me.Column1.Width = 50
        Me.Column3.HeaderText = "Voice calls"
        Me.Column3.Width = 225
        Me.Column5.HeaderText = "SMS"
        Me.Column5.Width = 225
        Me.Column7.HeaderText = "E-mail"
        Me.Column7.Width = 225
        Me.Button_alarm_channel_voice.Location = New System.Drawing.Point(826, 16)
        Me.Button_alarm_channel_voice.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_channel_voice.Text = "Voice calls"
        Me.Button_alarm_channel_sms.Location = New System.Drawing.Point(826, 48)
        Me.Button_alarm_channel_sms.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_channel_sms.Text = "SMS"
        Me.Button_alarm_channel_email.Location = New System.Drawing.Point(826, 80)
        Me.Button_alarm_channel_email.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_channel_email.Text = "E-mail"
        Me.Button_alarm_channel_copy.Location = New System.Drawing.Point(826, 124)
        Me.Button_alarm_channel_copy.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_channel_copy.Text = "Copy"
        Me.Button_alarm_channel_paste.Enabled = False
        Me.Button_alarm_channel_paste.Location = New System.Drawing.Point(826, 156)
        Me.Button_alarm_channel_paste.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_channel_paste.Text = "Paste"
        Me.PictureBox3.Location = New System.Drawing.Point(8, 368)
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(28, 369)
        Me.Label31.Text = "Select a channel, then choose who receives its alarms."
        Me.GroupBox50.Controls.Add(Me.Alarm_System_Grid)
        Me.GroupBox50.Controls.Add(Me.Button_alarm_system_voice)
        Me.GroupBox50.Controls.Add(Me.Button_alarm_system_sms)
        Me.GroupBox50.Controls.Add(Me.Button_alarm_system_email)
        Me.GroupBox50.Controls.Add(Me.PictureBox2)
        Me.GroupBox50.Controls.Add(Me.Label3)
        Me.GroupBox50.Location = New System.Drawing.Point(6, 398)
        Me.GroupBox50.Size = New System.Drawing.Size(946, 182)
        Me.GroupBox50.Text = "System alarm recipients"
        Me.Alarm_System_Grid.AllowUserToAddRows = False
        Me.Alarm_System_Grid.AllowUserToDeleteRows = False
        Me.Alarm_System_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.Alarm_System_Grid.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Alarm_System_Grid.Location = New System.Drawing.Point(8, 16)
        Me.Alarm_System_Grid.ReadOnly = True
        Me.Alarm_System_Grid.RowTemplate.Height = 84
        Me.Alarm_System_Grid.Size = New System.Drawing.Size(810, 136)
        Me.DataGridViewTextBoxColumn3.HeaderText = "Voice calls"
        Me.DataGridViewTextBoxColumn3.Width = 240
        Me.DataGridViewTextBoxColumn4.HeaderText = "SMS"
        Me.DataGridViewTextBoxColumn4.Width = 240
        Me.DataGridViewTextBoxColumn5.HeaderText = "E-mail"
        Me.DataGridViewTextBoxColumn5.Width = 240
        Me.Button_alarm_system_voice.Location = New System.Drawing.Point(826, 16)
        Me.Button_alarm_system_voice.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_system_voice.Text = "Voice calls"
        Me.Button_alarm_system_sms.Location = New System.Drawing.Point(826, 48)
        Me.Button_alarm_system_sms.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_system_sms.Text = "SMS"
        Me.Button_alarm_system_email.Location = New System.Drawing.Point(826, 80)
        Me.Button_alarm_system_email.Size = New System.Drawing.Size(112, 28)
        Me.Button_alarm_system_email.Text = "E-mail"
        Me.PictureBox2.Location = New System.Drawing.Point(8, 158)
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 159)
        Me.Label3.Text = "Choose who receives the system alarms."
        '
        'TabPage_Users
        '
        Me.TabPage_Users.Controls.Add(Me.GroupBox53)
        Me.TabPage_Users.Text = "Users"
        Me.GroupBox53.Controls.Add(Me.Users_Grid)
        Me.GroupBox53.Controls.Add(Me.Button_Edit_User)
        Me.GroupBox53.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox53.Size = New System.Drawing.Size(946, 230)
        Me.GroupBox53.Text = "Users"
        Me.Users_Grid.AllowUserToAddRows = False
        Me.Users_Grid.AllowUserToDeleteRows = False
        Me.Users_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14, Me.Column15, Me.Column16, Me.Column17})
        Me.Users_Grid.Location = New System.Drawing.Point(8, 16)
        Me.Users_Grid.MultiSelect = False
        Me.Users_Grid.ReadOnly = True
        Me.Users_Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Users_Grid.Size = New System.Drawing.Size(930, 170)
        Me.DataGridViewTextBoxColumn1.HeaderText = "User"
        Me.DataGridViewTextBoxColumn1.Width = 40
        Me.Column8.HeaderText = "ID"
        Me.Column8.Width = 85
        Me.Column9.HeaderText = "Password"
        Me.Column9.Width = 75
        Me.Column10.HeaderText = "Voice ID"
        Me.Column10.Width = 65
        Me.Column11.HeaderText = "Voice PIN"
        Me.Column11.Width = 65
        Me.Column12.HeaderText = "Telephone 1"
        Me.Column12.Width = 85
        Me.Column13.HeaderText = "Telephone 2"
        Me.Column13.Width = 85
        Me.Column14.HeaderText = "E-mail 1"
        Me.Column14.Width = 110
        Me.Column15.HeaderText = "E-mail 2"
        Me.Column15.Width = 110
        Me.Column16.HeaderText = "Cancel recipients"
        Me.Column16.Width = 100
        Me.Column17.HeaderText = "Retries"
        Me.Column17.Width = 50
        Me.Button_Edit_User.Location = New System.Drawing.Point(8, 192)
        Me.Button_Edit_User.Size = New System.Drawing.Size(120, 28)
        Me.Button_Edit_User.Text = "Edit user"
        '
        'TabPage_Security
        '
        Me.TabPage_Security.Controls.Add(Me.GroupBox54)
        Me.TabPage_Security.Text = "Security"
        Me.GroupBox54.Controls.Add(Me.GroupBox55)
        Me.GroupBox54.Controls.Add(Me.GroupBox56)
        Me.GroupBox54.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox54.Size = New System.Drawing.Size(460, 184)
        Me.GroupBox54.Text = "Passwords"
        Me.GroupBox55.Controls.Add(Me.Label22)
        Me.GroupBox55.Controls.Add(Me.TextBox_user_password)
        Me.GroupBox55.Controls.Add(Me.Label23)
        Me.GroupBox55.Controls.Add(Me.TextBox_user_passwordretype)
        Me.GroupBox55.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox55.Size = New System.Drawing.Size(444, 76)
        Me.GroupBox55.Text = "User"
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 21)
        Me.Label22.Text = "Password"
        Me.TextBox_user_password.Location = New System.Drawing.Point(100, 18)
        Me.TextBox_user_password.PasswordChar = "*"c
        Me.TextBox_user_password.Size = New System.Drawing.Size(150, 20)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 45)
        Me.Label23.Text = "Retype"
        Me.TextBox_user_passwordretype.Location = New System.Drawing.Point(100, 42)
        Me.TextBox_user_passwordretype.PasswordChar = "*"c
        Me.TextBox_user_passwordretype.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox56.Controls.Add(Me.Label24)
        Me.GroupBox56.Controls.Add(Me.TextBox_admin_password)
        Me.GroupBox56.Controls.Add(Me.Label26)
        Me.GroupBox56.Controls.Add(Me.TextBox_admin_passwordretype)
        Me.GroupBox56.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox56.Size = New System.Drawing.Size(444, 76)
        Me.GroupBox56.Text = "Administrator"
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 21)
        Me.Label24.Text = "Password"
        Me.TextBox_admin_password.Location = New System.Drawing.Point(100, 18)
        Me.TextBox_admin_password.PasswordChar = "*"c
        Me.TextBox_admin_password.Size = New System.Drawing.Size(150, 20)
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 45)
        Me.Label26.Text = "Retype"
        Me.TextBox_admin_passwordretype.Location = New System.Drawing.Point(100, 42)
        Me.TextBox_admin_passwordretype.PasswordChar = "*"c
        Me.TextBox_admin_passwordretype.Size = New System.Drawing.Size(150, 20)
        '
        'TabPage_Misc
        '
        Me.TabPage_Misc.Controls.Add(Me.GroupBox57)
        Me.TabPage_Misc.Controls.Add(Me.GroupBox26)
        Me.TabPage_Misc.Controls.Add(Me.GroupBox102)
        Me.TabPage_Misc.Text = "Clock and name"
        Me.GroupBox57.Controls.Add(Me.CheckBox_RTC_enableDST)
        Me.GroupBox57.Controls.Add(Me.CheckBox_RTC_setfrompc)
        Me.GroupBox57.Controls.Add(Me.Label27)
        Me.GroupBox57.Controls.Add(Me.MaskedTextBox_RTC_date)
        Me.GroupBox57.Controls.Add(Me.Label30)
        Me.GroupBox57.Controls.Add(Me.MaskedTextBox_RTC_time)
        Me.GroupBox57.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox57.Size = New System.Drawing.Size(460, 104)
        Me.GroupBox57.Text = "Clock"
        Me.CheckBox_RTC_enableDST.AutoSize = True
        Me.CheckBox_RTC_enableDST.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_RTC_enableDST.Text = "Follow daylight saving time"
        Me.CheckBox_RTC_setfrompc.AutoSize = True
        Me.CheckBox_RTC_setfrompc.Location = New System.Drawing.Point(8, 42)
        Me.CheckBox_RTC_setfrompc.Text = "Set from the PC clock"
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 71)
        Me.Label27.Text = "Date"
        Me.MaskedTextBox_RTC_date.Location = New System.Drawing.Point(50, 68)
        Me.MaskedTextBox_RTC_date.Mask = "00/00/0000"
        Me.MaskedTextBox_RTC_date.Size = New System.Drawing.Size(80, 20)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(150, 71)
        Me.Label30.Text = "Time"
        Me.MaskedTextBox_RTC_time.Location = New System.Drawing.Point(190, 68)
        Me.MaskedTextBox_RTC_time.Mask = "00:00:00"
        Me.MaskedTextBox_RTC_time.Size = New System.Drawing.Size(64, 20)
        Me.GroupBox26.Controls.Add(Me.TextBox_misc_system_name)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 112)
        Me.GroupBox26.Size = New System.Drawing.Size(460, 48)
        Me.GroupBox26.Text = "System name"
        Me.TextBox_misc_system_name.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_misc_system_name.Size = New System.Drawing.Size(300, 20)
        Me.GroupBox102.Controls.Add(Me.Button_System_Voice_Call_Label)
        Me.GroupBox102.Controls.Add(Me.Label_System_Voice_Call_Label)
        Me.GroupBox102.Location = New System.Drawing.Point(6, 164)
        Me.GroupBox102.Size = New System.Drawing.Size(460, 48)
        Me.GroupBox102.Text = "System name, phone message"
        Me.Button_System_Voice_Call_Label.Location = New System.Drawing.Point(6, 15)
        Me.Button_System_Voice_Call_Label.Size = New System.Drawing.Size(60, 25)
        Me.Button_System_Voice_Call_Label.Text = "Edit"
        Me.Label_System_Voice_Call_Label.AutoSize = True
        Me.Label_System_Voice_Call_Label.Location = New System.Drawing.Point(72, 21)
        '
        'TabPage_Serial_Ports
        '
        Me.TabPage_Serial_Ports.Controls.Add(Me.GroupBox42)
        Me.TabPage_Serial_Ports.Text = "Serial port"
        Me.GroupBox42.Controls.Add(Me.GroupBox27)
        Me.GroupBox42.Controls.Add(Me.GroupBox58)
        Me.GroupBox42.Controls.Add(Me.GroupBox59)
        Me.GroupBox42.Controls.Add(Me.GroupBox60)
        Me.GroupBox42.Controls.Add(Me.GroupBox61)
        Me.GroupBox42.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox42.Size = New System.Drawing.Size(460, 176)
        Me.GroupBox42.Text = "Serial port"
        Me.GroupBox27.Controls.Add(Me.ComboBox_SP_Function)
        Me.GroupBox27.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox27.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox27.Text = "Function"
        Me.ComboBox_SP_Function.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SP_Function.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_SP_Function.Size = New System.Drawing.Size(200, 21)
        Me.GroupBox58.Controls.Add(Me.ComboBox_SP_BPS)
        Me.GroupBox58.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox58.Size = New System.Drawing.Size(218, 48)
        Me.GroupBox58.Text = "Bits per second"
        Me.ComboBox_SP_BPS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SP_BPS.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_SP_BPS.Size = New System.Drawing.Size(150, 21)
        Me.GroupBox59.Controls.Add(Me.ComboBox_SP_Stop_Bits)
        Me.GroupBox59.Location = New System.Drawing.Point(234, 68)
        Me.GroupBox59.Size = New System.Drawing.Size(218, 48)
        Me.GroupBox59.Text = "Stop bits"
        Me.ComboBox_SP_Stop_Bits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SP_Stop_Bits.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_SP_Stop_Bits.Size = New System.Drawing.Size(150, 21)
        Me.GroupBox60.Controls.Add(Me.ComboBox_SP_Parity)
        Me.GroupBox60.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox60.Size = New System.Drawing.Size(218, 48)
        Me.GroupBox60.Text = "Parity"
        Me.ComboBox_SP_Parity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SP_Parity.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_SP_Parity.Size = New System.Drawing.Size(150, 21)
        Me.GroupBox61.Controls.Add(Me.ComboBox_SP_Flow_Control)
        Me.GroupBox61.Location = New System.Drawing.Point(234, 120)
        Me.GroupBox61.Size = New System.Drawing.Size(218, 48)
        Me.GroupBox61.Text = "Flow control"
        Me.ComboBox_SP_Flow_Control.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SP_Flow_Control.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_SP_Flow_Control.Size = New System.Drawing.Size(150, 21)
        '
        'TabPage_Modbus_Master
        '
        Me.TabPage_Modbus_Master.Controls.Add(Me.GroupBox62)
        Me.TabPage_Modbus_Master.Text = "Modbus master"
        Me.GroupBox62.Controls.Add(Me.GroupBox67)
        Me.GroupBox62.Controls.Add(Me.GroupBox63)
        Me.GroupBox62.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox62.Size = New System.Drawing.Size(460, 246)
        Me.GroupBox62.Text = "Modbus master"
        Me.GroupBox67.Controls.Add(Me.TextBox_MODBUS_Master_Scan_Interval)
        Me.GroupBox67.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox67.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox67.Text = "Scan interval"
        Me.TextBox_MODBUS_Master_Scan_Interval.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_Master_Scan_Interval.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox63.Controls.Add(Me.GroupBox64)
        Me.GroupBox63.Controls.Add(Me.GroupBox65)
        Me.GroupBox63.Controls.Add(Me.GroupBox66)
        Me.GroupBox63.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox63.Size = New System.Drawing.Size(444, 170)
        Me.GroupBox63.Text = "Serial mode"
        Me.GroupBox64.Controls.Add(Me.TextBox_MODBUS_Master_Serial_Attempts)
        Me.GroupBox64.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox64.Size = New System.Drawing.Size(428, 48)
        Me.GroupBox64.Text = "Attempts"
        Me.TextBox_MODBUS_Master_Serial_Attempts.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_Master_Serial_Attempts.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox65.Controls.Add(Me.TextBox_MODBUS_Master_Serial_Max_Response_Time)
        Me.GroupBox65.Location = New System.Drawing.Point(8, 66)
        Me.GroupBox65.Size = New System.Drawing.Size(428, 48)
        Me.GroupBox65.Text = "Maximum response time"
        Me.TextBox_MODBUS_Master_Serial_Max_Response_Time.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_Master_Serial_Max_Response_Time.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox66.Controls.Add(Me.TextBox_MODBUS_Master_Serial_Delay_Between_Commands)
        Me.GroupBox66.Location = New System.Drawing.Point(8, 116)
        Me.GroupBox66.Size = New System.Drawing.Size(428, 48)
        Me.GroupBox66.Text = "Delay between commands"
        Me.TextBox_MODBUS_Master_Serial_Delay_Between_Commands.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_Master_Serial_Delay_Between_Commands.Size = New System.Drawing.Size(100, 20)
        '
        'TabPage_Modbus_RI
        '
        Me.TabPage_Modbus_RI.Controls.Add(Me.GroupBox68)
        Me.TabPage_Modbus_RI.Controls.Add(Me.CheckBox_MODBUS_RI_Enabled)
        Me.TabPage_Modbus_RI.Controls.Add(Me.GroupBox69)
        Me.TabPage_Modbus_RI.Controls.Add(Me.GroupBox86)
        Me.TabPage_Modbus_RI.Text = "Modbus inputs"
        Me.CheckBox_MODBUS_RI_Enabled.AutoSize = True
        Me.CheckBox_MODBUS_RI_Enabled.Location = New System.Drawing.Point(180, 22)
        Me.CheckBox_MODBUS_RI_Enabled.Text = "Enabled"
        Me.GroupBox68.Controls.Add(Me.ComboBox_MODBUS_RI_Number)
        Me.GroupBox68.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox68.Size = New System.Drawing.Size(160, 48)
        Me.GroupBox68.Text = "Remote input"
        Me.ComboBox_MODBUS_RI_Number.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RI_Number.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RI_Number.Size = New System.Drawing.Size(144, 21)
        Me.GroupBox69.Controls.Add(Me.GroupBox73)
        Me.GroupBox69.Controls.Add(Me.GroupBox71)
        Me.GroupBox69.Controls.Add(Me.GroupBox76)
        Me.GroupBox69.Controls.Add(Me.GroupBox82)
        Me.GroupBox69.Controls.Add(Me.GroupBox40)
        Me.GroupBox69.Enabled = False
        Me.GroupBox69.Location = New System.Drawing.Point(6, 54)
        Me.GroupBox69.Size = New System.Drawing.Size(946, 456)
        Me.GroupBox69.Text = "Settings"
        Me.GroupBox73.Controls.Add(Me.GroupBox70)
        Me.GroupBox73.Controls.Add(Me.GroupBox72)
        Me.GroupBox73.Controls.Add(Me.GroupBox74)
        Me.GroupBox73.Controls.Add(Me.GroupBox96)
        Me.GroupBox73.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox73.Size = New System.Drawing.Size(316, 228)
        Me.GroupBox73.Text = "Communication"
        Me.GroupBox70.Controls.Add(Me.ComboBox_MODBUS_RI_Protocol)
        Me.GroupBox70.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox70.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox70.Text = "Protocol"
        Me.ComboBox_MODBUS_RI_Protocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RI_Protocol.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RI_Protocol.Size = New System.Drawing.Size(200, 21)
        Me.GroupBox72.Controls.Add(Me.TextBox_MODBUS_RI_Serial_Slave_Address)
        Me.GroupBox72.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox72.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox72.Text = "Slave address"
        Me.TextBox_MODBUS_RI_Serial_Slave_Address.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RI_Serial_Slave_Address.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox74.Controls.Add(Me.TextBox_MODBUS_RI_Register_Address)
        Me.GroupBox74.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox74.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox74.Text = "Register address"
        Me.TextBox_MODBUS_RI_Register_Address.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RI_Register_Address.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox96.Controls.Add(Me.ComboBox_MODBUS_RI_Word_Order)
        Me.GroupBox96.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox96.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox96.Text = "Word order"
        Me.ComboBox_MODBUS_RI_Word_Order.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RI_Word_Order.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RI_Word_Order.Size = New System.Drawing.Size(200, 21)
        Me.GroupBox71.Controls.Add(Me.ComboBox_MODBUS_RI_Value_Type)
        Me.GroupBox71.Location = New System.Drawing.Point(8, 248)
        Me.GroupBox71.Size = New System.Drawing.Size(316, 48)
        Me.GroupBox71.Text = "Value type"
        Me.ComboBox_MODBUS_RI_Value_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RI_Value_Type.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RI_Value_Type.Size = New System.Drawing.Size(200, 21)
        Me.GroupBox76.Controls.Add(Me.GroupBox78)
        Me.GroupBox76.Controls.Add(Me.GroupBox79)
        Me.GroupBox76.Controls.Add(Me.GroupBox77)
        Me.GroupBox76.Location = New System.Drawing.Point(332, 16)
        Me.GroupBox76.Size = New System.Drawing.Size(300, 180)
        Me.GroupBox76.Text = "Analog value"
        Me.GroupBox78.Controls.Add(Me.ComboBox_MODBUS_RAI_Command)
        Me.GroupBox78.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox78.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox78.Text = "Command"
        Me.ComboBox_MODBUS_RAI_Command.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RAI_Command.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RAI_Command.Size = New System.Drawing.Size(268, 21)
        Me.GroupBox79.Controls.Add(Me.ComboBox_MODBUS_RAI_Register_Data_Type)
        Me.GroupBox79.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox79.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox79.Text = "Register data type"
        Me.ComboBox_MODBUS_RAI_Register_Data_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RAI_Register_Data_Type.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RAI_Register_Data_Type.Size = New System.Drawing.Size(268, 21)
        Me.GroupBox77.Controls.Add(Me.Label_MODBUS_RAI_Cal_Points)
        Me.GroupBox77.Controls.Add(Me.Button_MODBUS_RAI_CalPoints_Config)
        Me.GroupBox77.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox77.Size = New System.Drawing.Size(284, 52)
        Me.GroupBox77.Text = "Calibration points"
        Me.Label_MODBUS_RAI_Cal_Points.AutoSize = True
        Me.Label_MODBUS_RAI_Cal_Points.Location = New System.Drawing.Point(6, 23)
        Me.Button_MODBUS_RAI_CalPoints_Config.Location = New System.Drawing.Point(178, 16)
        Me.Button_MODBUS_RAI_CalPoints_Config.Size = New System.Drawing.Size(100, 25)
        Me.Button_MODBUS_RAI_CalPoints_Config.Text = "Edit"
        Me.GroupBox82.Controls.Add(Me.GroupBox83)
        Me.GroupBox82.Controls.Add(Me.GroupBox119)
        Me.GroupBox82.Controls.Add(Me.GroupBox121)
        Me.GroupBox82.Controls.Add(Me.GroupBox120)
        Me.GroupBox82.Controls.Add(Me.CheckBox_MODBUS_RDI_State_inversion)
        Me.GroupBox82.Location = New System.Drawing.Point(332, 16)
        Me.GroupBox82.Size = New System.Drawing.Size(300, 256)
        Me.GroupBox82.Text = "Digital value"
        Me.CheckBox_MODBUS_RDI_State_inversion.AutoSize = True
        Me.CheckBox_MODBUS_RDI_State_inversion.Location = New System.Drawing.Point(8, 228)
        Me.CheckBox_MODBUS_RDI_State_inversion.Text = "Invert the input state"
        Me.GroupBox83.Controls.Add(Me.ComboBox_MODBUS_RDI_Command)
        Me.GroupBox83.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox83.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox83.Text = "Command"
        Me.ComboBox_MODBUS_RDI_Command.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RDI_Command.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RDI_Command.Size = New System.Drawing.Size(268, 21)
        Me.GroupBox119.Controls.Add(Me.TextBox_MODBUS_RDI_CMD_COIL_Quantity)
        Me.GroupBox119.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox119.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox119.Text = "Coil quantity"
        Me.TextBox_MODBUS_RDI_CMD_COIL_Quantity.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RDI_CMD_COIL_Quantity.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox121.Controls.Add(Me.TextBox_MODBUS_RDI_Register_Mask)
        Me.GroupBox121.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox121.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox121.Text = "Register mask"
        Me.TextBox_MODBUS_RDI_Register_Mask.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RDI_Register_Mask.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox120.Controls.Add(Me.TextBox_MODBUS_RDI_Register_Value)
        Me.GroupBox120.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox120.Size = New System.Drawing.Size(284, 48)
        Me.GroupBox120.Text = "Register value"
        Me.TextBox_MODBUS_RDI_Register_Value.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RDI_Register_Value.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox40.Controls.Add(Me.CheckBox_MODBUS_RI_SFD_Enabled)
        Me.GroupBox40.Controls.Add(Me.GroupBox104)
        Me.GroupBox40.Location = New System.Drawing.Point(640, 16)
        Me.GroupBox40.Size = New System.Drawing.Size(298, 328)
        Me.GroupBox40.Text = "Sensor fault detection"
        Me.CheckBox_MODBUS_RI_SFD_Enabled.AutoSize = True
        Me.CheckBox_MODBUS_RI_SFD_Enabled.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_MODBUS_RI_SFD_Enabled.Text = "Enabled"
        Me.GroupBox104.Controls.Add(Me.GroupBox103)
        Me.GroupBox104.Controls.Add(Me.GroupBox105)
        Me.GroupBox104.Controls.Add(Me.GroupBox75)
        Me.GroupBox104.Controls.Add(Me.GroupBox106)
        Me.GroupBox104.Controls.Add(Me.GroupBox107)
        Me.GroupBox104.Enabled = False
        Me.GroupBox104.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox104.Size = New System.Drawing.Size(282, 280)
        Me.GroupBox104.Text = "Settings"
        Me.GroupBox103.Controls.Add(Me.TextBox_MODBUS_RI_SFD_Register_Address)
        Me.GroupBox103.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox103.Size = New System.Drawing.Size(270, 48)
        Me.GroupBox103.Text = "Register address"
        Me.TextBox_MODBUS_RI_SFD_Register_Address.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RI_SFD_Register_Address.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox105.Controls.Add(Me.ComboBox_MODBUS_RI_SFD_Command)
        Me.GroupBox105.Location = New System.Drawing.Point(6, 68)
        Me.GroupBox105.Size = New System.Drawing.Size(270, 48)
        Me.GroupBox105.Text = "Command"
        Me.ComboBox_MODBUS_RI_SFD_Command.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RI_SFD_Command.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RI_SFD_Command.Size = New System.Drawing.Size(254, 21)
        Me.GroupBox75.Controls.Add(Me.TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity)
        Me.GroupBox75.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox75.Size = New System.Drawing.Size(270, 48)
        Me.GroupBox75.Text = "Coil quantity"
        Me.TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox106.Controls.Add(Me.TextBox_MODBUS_RI_SFD_Register_Mask)
        Me.GroupBox106.Location = New System.Drawing.Point(6, 172)
        Me.GroupBox106.Size = New System.Drawing.Size(270, 48)
        Me.GroupBox106.Text = "Register mask"
        Me.TextBox_MODBUS_RI_SFD_Register_Mask.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RI_SFD_Register_Mask.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox107.Controls.Add(Me.TextBox_MODBUS_RI_SFD_Register_Value)
        Me.GroupBox107.Location = New System.Drawing.Point(6, 224)
        Me.GroupBox107.Size = New System.Drawing.Size(270, 48)
        Me.GroupBox107.Text = "Register value"
        Me.TextBox_MODBUS_RI_SFD_Register_Value.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RI_SFD_Register_Value.Size = New System.Drawing.Size(100, 20)
        Me.GroupBox86.Controls.Add(Me.GroupBox80)
        Me.GroupBox86.Controls.Add(Me.GroupBox81)
        Me.GroupBox86.Location = New System.Drawing.Point(6, 512)
        Me.GroupBox86.Size = New System.Drawing.Size(946, 70)
        Me.GroupBox86.Text = "All remote inputs"
        Me.GroupBox80.Controls.Add(Me.TextBox_MODBUS_RAI_Error_Value)
        Me.GroupBox80.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox80.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox80.Text = "Analog error value"
        Me.TextBox_MODBUS_RAI_Error_Value.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_MODBUS_RAI_Error_Value.Size = New System.Drawing.Size(120, 20)
        Me.GroupBox81.Controls.Add(Me.ComboBox_MODBUS_RDI_Error_State)
        Me.GroupBox81.Location = New System.Drawing.Point(316, 16)
        Me.GroupBox81.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox81.Text = "Digital error state"
        Me.ComboBox_MODBUS_RDI_Error_State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MODBUS_RDI_Error_State.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox_MODBUS_RDI_Error_State.Size = New System.Drawing.Size(150, 21)
        '
        'TabPage_Memory
        '
        Me.TabPage_Memory.Controls.Add(Me.CheckBox_Memory_Change_Config)
        Me.TabPage_Memory.Controls.Add(Me.PictureBox4)
        Me.TabPage_Memory.Controls.Add(Me.Label32)
        Me.TabPage_Memory.Controls.Add(Me.GroupBox84)
        Me.TabPage_Memory.Text = "Memory"
        Me.CheckBox_Memory_Change_Config.AutoSize = True
        Me.CheckBox_Memory_Change_Config.Location = New System.Drawing.Point(8, 8)
        Me.CheckBox_Memory_Change_Config.Text = "Change the memory layout"
        Me.PictureBox4.Location = New System.Drawing.Point(8, 32)
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(28, 33)
        Me.Label32.Text = "The memory layout below is sent with the configuration."
        Me.GroupBox84.Controls.Add(Me.DataGridView_Memory)
        Me.GroupBox84.Controls.Add(Me.Label35)
        Me.GroupBox84.Controls.Add(Me.Label36)
        Me.GroupBox84.Controls.Add(Me.Label37)
        Me.GroupBox84.Controls.Add(Me.Label38)
        Me.GroupBox84.Controls.Add(Me.Button_Clear_Memory_Config)
        Me.GroupBox84.Location = New System.Drawing.Point(6, 54)
        Me.GroupBox84.Size = New System.Drawing.Size(600, 526)
        Me.GroupBox84.Text = "Memory blocks"
        Me.DataGridView_Memory.AllowUserToAddRows = False
        Me.DataGridView_Memory.AllowUserToDeleteRows = False
        Me.DataGridView_Memory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7})
        Me.DataGridView_Memory.Location = New System.Drawing.Point(8, 16)
        Me.DataGridView_Memory.Size = New System.Drawing.Size(584, 430)
        Me.DataGridViewTextBoxColumn2.HeaderText = "Used by"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 200
        Me.DataGridViewTextBoxColumn6.HeaderText = "Record blocks"
        Me.DataGridViewTextBoxColumn6.Width = 150
        Me.DataGridViewTextBoxColumn7.HeaderText = "Event blocks"
        Me.DataGridViewTextBoxColumn7.Width = 150
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 454)
        Me.Label35.Text = "Total"
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(250, 454)
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(400, 454)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(8, 476)
        Me.Button_Clear_Memory_Config.Location = New System.Drawing.Point(470, 490)
        Me.Button_Clear_Memory_Config.Size = New System.Drawing.Size(120, 28)
        Me.Button_Clear_Memory_Config.Text = "Clear all"
        '
        'TabPage_Ethernet
        '
        Me.TabPage_Ethernet.Controls.Add(Me.GroupBox85)
        Me.TabPage_Ethernet.Text = "Ethernet"
        Me.GroupBox85.Controls.Add(Me.CheckBox_ETHERNET_DHCP_Enabled)
        Me.GroupBox85.Controls.Add(Me.PictureBox7)
        Me.GroupBox85.Controls.Add(Me.GroupBox87)
        Me.GroupBox85.Controls.Add(Me.GroupBox88)
        Me.GroupBox85.Controls.Add(Me.GroupBox89)
        Me.GroupBox85.Controls.Add(Me.GroupBox90)
        Me.GroupBox85.Controls.Add(Me.GroupBox91)
        Me.GroupBox85.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox85.Size = New System.Drawing.Size(460, 306)
        Me.GroupBox85.Text = "Ethernet"
        Me.CheckBox_ETHERNET_DHCP_Enabled.AutoSize = True
        Me.CheckBox_ETHERNET_DHCP_Enabled.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_ETHERNET_DHCP_Enabled.Text = "Use DHCP"
        Me.PictureBox7.Location = New System.Drawing.Point(436, 18)
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.GroupBox87.Controls.Add(Me.TextBox_ETHERNET_local_ip)
        Me.GroupBox87.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox87.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox87.Text = "IP address"
        Me.TextBox_ETHERNET_local_ip.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_ETHERNET_local_ip.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox88.Controls.Add(Me.TextBox_ETHERNET_subnet_mask)
        Me.GroupBox88.Location = New System.Drawing.Point(8, 94)
        Me.GroupBox88.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox88.Text = "Subnet mask"
        Me.TextBox_ETHERNET_subnet_mask.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_ETHERNET_subnet_mask.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox89.Controls.Add(Me.TextBox_ETHERNET_default_gateway)
        Me.GroupBox89.Location = New System.Drawing.Point(8, 146)
        Me.GroupBox89.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox89.Text = "Default gateway"
        Me.TextBox_ETHERNET_default_gateway.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_ETHERNET_default_gateway.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox90.Controls.Add(Me.TextBox_ETHERNET_p_dns)
        Me.GroupBox90.Location = New System.Drawing.Point(8, 198)
        Me.GroupBox90.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox90.Text = "Primary DNS server"
        Me.TextBox_ETHERNET_p_dns.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_ETHERNET_p_dns.Size = New System.Drawing.Size(150, 20)
        Me.GroupBox91.Controls.Add(Me.TextBox_ETHERNET_s_dns)
        Me.GroupBox91.Location = New System.Drawing.Point(8, 250)
        Me.GroupBox91.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox91.Text = "Secondary DNS server"
        Me.TextBox_ETHERNET_s_dns.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_ETHERNET_s_dns.Size = New System.Drawing.Size(150, 20)
        '
        'TabPage_Network_Services
        '
        Me.TabPage_Network_Services.Controls.Add(Me.GroupBox92)
        Me.TabPage_Network_Services.Text = "Network services"
        Me.GroupBox92.Controls.Add(Me.GroupBox93)
        Me.GroupBox92.Controls.Add(Me.GroupBox94)
        Me.GroupBox92.Controls.Add(Me.GroupBox97)
        Me.GroupBox92.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox92.Size = New System.Drawing.Size(460, 228)
        Me.GroupBox92.Text = "Network services"
        Me.GroupBox93.Controls.Add(Me.TextBox_Network_local_hostname)
        Me.GroupBox93.Controls.Add(Me.Label28)
        Me.GroupBox93.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox93.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox93.Text = "Host name"
        Me.TextBox_Network_local_hostname.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_Network_local_hostname.Size = New System.Drawing.Size(150, 20)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(164, 21)
        Me.Label28.Text = "(14 characters)"
        Me.GroupBox94.Controls.Add(Me.CheckBox_Network_cp_Enabled)
        Me.GroupBox94.Controls.Add(Me.GroupBox95)
        Me.GroupBox94.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox94.Size = New System.Drawing.Size(444, 100)
        Me.GroupBox94.Text = "Command port"
        Me.CheckBox_Network_cp_Enabled.AutoSize = True
        Me.CheckBox_Network_cp_Enabled.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_Network_cp_Enabled.Text = "Enabled"
        Me.GroupBox95.Controls.Add(Me.TextBox_Network_cp_tcp_port)
        Me.GroupBox95.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox95.Size = New System.Drawing.Size(428, 48)
        Me.GroupBox95.Text = "TCP port"
        Me.TextBox_Network_cp_tcp_port.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_Network_cp_tcp_port.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox97.Controls.Add(Me.TextBox_Network_ftp_server_tcp_port)
        Me.GroupBox97.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox97.Size = New System.Drawing.Size(444, 48)
        Me.GroupBox97.Text = "FTP server TCP port"
        Me.TextBox_Network_ftp_server_tcp_port.Location = New System.Drawing.Point(6, 18)
        Me.TextBox_Network_ftp_server_tcp_port.Size = New System.Drawing.Size(80, 20)
        '
        'TabPage_RB
        '
        Me.TabPage_RB.Controls.Add(Me.GroupBox108)
        Me.TabPage_RB.Controls.Add(Me.GroupBox114)
        Me.TabPage_RB.Text = "Relays and buzzer"
        Me.GroupBox108.Controls.Add(Me.GroupBox113)
        Me.GroupBox108.Controls.Add(Me.GroupBox112)
        Me.GroupBox108.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox108.Size = New System.Drawing.Size(470, 576)
        Me.GroupBox108.Text = "Relays"
        Me.GroupBox113.Controls.Add(Me.ComboBox6)
        Me.GroupBox113.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox113.Size = New System.Drawing.Size(454, 48)
        Me.GroupBox113.Text = "Relay"
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox6.Size = New System.Drawing.Size(150, 21)
        Me.GroupBox112.Controls.Add(Me.GroupBox109)
        Me.GroupBox112.Controls.Add(Me.GroupBox110)
        Me.GroupBox112.Controls.Add(Me.GroupBox115)
        Me.GroupBox112.Controls.Add(Me.GroupBox111)
        Me.GroupBox112.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox112.Size = New System.Drawing.Size(454, 500)
        Me.GroupBox112.Text = "Settings"
        Me.GroupBox109.Controls.Add(Me.ComboBox5)
        Me.GroupBox109.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox109.Size = New System.Drawing.Size(217, 48)
        Me.GroupBox109.Text = "Function"
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox5.Size = New System.Drawing.Size(201, 21)
        Me.GroupBox110.Controls.Add(Me.ComboBox7)
        Me.GroupBox110.Location = New System.Drawing.Point(229, 16)
        Me.GroupBox110.Size = New System.Drawing.Size(219, 48)
        Me.GroupBox110.Text = "Working mode"
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox7.Size = New System.Drawing.Size(203, 21)
        Me.GroupBox115.Controls.Add(Me.TextBox1)
        Me.GroupBox115.Location = New System.Drawing.Point(6, 68)
        Me.GroupBox115.Size = New System.Drawing.Size(217, 48)
        Me.GroupBox115.Text = "Timeout (seconds)"
        Me.TextBox1.Location = New System.Drawing.Point(6, 18)
        Me.TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox111.Controls.Add(Me.CheckBox1)
        Me.GroupBox111.Controls.Add(Me.Label7)
        Me.GroupBox111.Controls.Add(Me.BR_Relay_Alarm_Grid)
        Me.GroupBox111.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox111.Size = New System.Drawing.Size(442, 374)
        Me.GroupBox111.Text = "Alarms that switch the relay"
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox1.Text = "System alarms"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 44)
        Me.Label7.Text = "Channel alarms"
        Me.BR_Relay_Alarm_Grid.AllowUserToAddRows = False
        Me.BR_Relay_Alarm_Grid.AllowUserToDeleteRows = False
        Me.BR_Relay_Alarm_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewCheckBoxColumn1})
        Me.BR_Relay_Alarm_Grid.Location = New System.Drawing.Point(8, 62)
        Me.BR_Relay_Alarm_Grid.Size = New System.Drawing.Size(426, 304)
        Me.DataGridViewTextBoxColumn9.HeaderText = "Channel"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 80
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Alarm"
        Me.DataGridViewCheckBoxColumn1.Width = 80
        Me.GroupBox114.Controls.Add(Me.CheckBox3)
        Me.GroupBox114.Controls.Add(Me.GroupBox116)
        Me.GroupBox114.Controls.Add(Me.GroupBox118)
        Me.GroupBox114.Controls.Add(Me.GroupBox117)
        Me.GroupBox114.Location = New System.Drawing.Point(482, 4)
        Me.GroupBox114.Size = New System.Drawing.Size(470, 576)
        Me.GroupBox114.Text = "Buzzer"
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox3.Text = "Enabled"
        Me.GroupBox116.Controls.Add(Me.ComboBox8)
        Me.GroupBox116.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox116.Size = New System.Drawing.Size(222, 48)
        Me.GroupBox116.Text = "Working mode"
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Location = New System.Drawing.Point(6, 18)
        Me.ComboBox8.Size = New System.Drawing.Size(206, 21)
        Me.GroupBox118.Controls.Add(Me.TextBox2)
        Me.GroupBox118.Location = New System.Drawing.Point(238, 42)
        Me.GroupBox118.Size = New System.Drawing.Size(224, 48)
        Me.GroupBox118.Text = "Timeout (seconds)"
        Me.TextBox2.Location = New System.Drawing.Point(6, 18)
        Me.TextBox2.Size = New System.Drawing.Size(80, 20)
        Me.GroupBox117.Controls.Add(Me.CheckBox2)
        Me.GroupBox117.Controls.Add(Me.Label29)
        Me.GroupBox117.Controls.Add(Me.DataGridView1)
        Me.GroupBox117.Location = New System.Drawing.Point(8, 94)
        Me.GroupBox117.Size = New System.Drawing.Size(454, 474)
        Me.GroupBox117.Text = "Alarms that sound the buzzer"
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox2.Text = "System alarms"
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 44)
        Me.Label29.Text = "Channel alarms"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.Column2})
        Me.DataGridView1.Location = New System.Drawing.Point(8, 62)
        Me.DataGridView1.Size = New System.Drawing.Size(438, 404)
        Me.DataGridViewTextBoxColumn8.HeaderText = "Channel"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 80
        Me.Column2.HeaderText = "Alarm"
        Me.Column2.Width = 80
        '
        'Form_Settings
        '
        Me.Button_Config_savetofile.Location = New System.Drawing.Point(6, 664)
        Me.Button_Config_savetofile.Size = New System.Drawing.Size(166, 28)
        Me.Button_Config_savetofile.Text = "Save to file"
        Me.Button4.Location = New System.Drawing.Point(182, 664)
        Me.Button4.Size = New System.Drawing.Size(166, 28)
        Me.Button4.Text = "Send to the data logger"
        Me.Button5.Location = New System.Drawing.Point(818, 664)
        Me.Button5.Size = New System.Drawing.Size(166, 28)
        Me.Button5.Text = "Close"
        Me.ClientSize = New System.Drawing.Size(990, 700)
        Me.Controls.Add(Me.GroupBox_System_Config)
        Me.Controls.Add(Me.Button_Config_savetofile)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Name = "Form_Settings"
        Me.Text = "Configuration"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Alarm_Channels_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Alarm_System_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Users_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_Memory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BR_Relay_Alarm_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents GroupBox_System_Config As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl_SystemConfig As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Exp_Modules As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_AI As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_DI As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Channels As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Alarming As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Users As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Security As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Onboard_Analog_Input_Number As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Onboard_Analog_Input_Type As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_AI_transducer_max As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_AI_transducer_min As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Internal_Modules As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Cal_Points As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Onboard_Digital_Input_Type As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_DI_Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Onboard_Digital_Input_Number As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_DI_ApplyInversion As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_DI_Value_Per_Counter_Unit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_CH_Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Channel_Number As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage_OTS As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_OTS_offset As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ImageList_sz16 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox_CH_AnalogModeConfig As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
