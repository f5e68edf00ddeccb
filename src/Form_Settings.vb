' Holds the state of a Windows Forms settings dialog: the controls it hosts, integer codes for
' where a system configuration comes from, and private fields that store configuration structures,
' passwords, names and radio-button groups. The controls are declared WithEvents, so any method of
' the class can handle their events with a Handles clause. The DesignerGenerated attribute marks
' the class as one the Windows Forms designer maintains, so control declarations like these are
' normally edited through the designer rather than by hand.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets code anywhere in the same assembly read or change these controls directly, not
    ''' only code inside this form.
    ''' </summary>
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox113 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents BR_Relay_Alarm_Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox114 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox117 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox116 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox115 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox118 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Grid columns are kept as fields so code can refer to a specific column object instead of
    ''' looking it up by index or name.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button_Clear_Memory_Config As System.Windows.Forms.Button
    Friend WithEvents GroupBox75 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A TextBox only holds text, so any quantity, value or mask typed here has to be converted
    ''' before it can be used as a number, and that conversion can fail on non-numeric input.
    ''' </summary>
    Friend WithEvents TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox119 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_MODBUS_RDI_CMD_COIL_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox120 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_MODBUS_RDI_Register_Value As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox121 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_MODBUS_RDI_Register_Mask As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' The three codes are distinct, so one Integer can record exactly one source for the
    ''' configuration.
    ''' </summary>
    Public Const SysConfiguration_Create_New As Integer = 0                         'Indicates that this form is used to create a new system configuration
    Public Const SysConfiguration_Read_From_DL As Integer = 1                       'Indicates that the system configuration is saved inside the memory of the DL
    Public Const SysConfiguration_Load_From_File As Integer = 2                     'Indicates that the system configuration is saved inside a file

#Region " Global Variables "
    ''' <summary>
    ''' This field is Public and starts at 0 in Visual Basic, which equals
    ''' SysConfiguration_Create_New, so a form whose caller never sets it carries the create-new
    ''' code.
    ''' </summary>
    Public Frm_Settings_Configuration_Action As Integer

    ''' <summary>
    ''' Status codes are private to this class: 0 marks success and -1 a timeout, so a caller can
    ''' tell the two apart by sign.
    ''' </summary>
    Private Const Settings_read_OK As Integer = 0
    Private Const Settings_read_Timeout As Integer = -1

    ''' <summary>
    ''' A Byte can only hold 0 to 255, so assigning a larger value raises an OverflowException.
    ''' </summary>
    Private Internal_module_installed As Byte                               'Variable to store the type of internal module
    Private Internal_module_configuration As Internal_Module_Settings
    Private MODBUS_Master_settings As Modbus_Master
    Private Ethernet_settings As Ethernet_Interface
    Private Network_Services_settings As Network_Services

    Private MODBUS_Remote_Analog_Input_Error_Value As Double
    Private MODBUS_Remote_Digital_Input_Error_State As Byte         'Used to indicate the Error state of a digital remote input

    ''' <summary>
    ''' These radio-button arrays are declared without a size and stay Nothing until an array is
    ''' assigned, so indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private Onboard_DI_Pulseedgedetection_radiobarray() As RadioButton

    Private Onboard_AI_TemperatureUnits_radiobarray() As RadioButton

    Private Onboard_Temperature_Sensor As Internal_temperature_sensor_settings
    Private Onboard_TS_TemperatureUnits_radiobarray() As RadioButton

    Private CH_AnalogMode_Recording_Method_radiobarray() As RadioButton
    Private CH_DigitalMode_Recording_Method_radiobarray() As RadioButton
    Private CH_DigitalMode_Alarm_State_radiobarray() As RadioButton

    ''' <summary>
    ''' Both passwords start as Nothing rather than an empty string until something assigns them.
    ''' </summary>
    Private CP_User_Password As String                                  'Variables to hold the passwords of user and admin (administrator)
    Private CP_Admin_Password As String

    Private RTC_config As RTC_settings                                  'Variable to store the configuration of the onboard RTC
    Private MISC_System_Name As String
    Private MISC_System_Name_voice As String

    Private Recording_Memory_Config As Recording_Memory                         'Variable to hold the recording memory configuration

    Private Buzzer_Config As Buzzer_Settings                            'Variable to hold Onboard buzzer's configuration

#End Region

End Class
