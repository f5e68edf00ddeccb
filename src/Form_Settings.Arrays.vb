Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Internal_module_installed_comboarray As New ArrayList
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds one port at index 0; indexes start at 0 in
    ''' every array below.
    ''' </summary>
    Private Serial_Ports(Serial_Ports_max_count - 1) As Serial_Port
    Private Serial_Port_Function_comboarray As New ArrayList
    Private Serial_Port_Parity_comboarray As New ArrayList
    Private Serial_Port_Flow_Control_comboarray As New ArrayList

    ''' <summary>
    ''' 100 entries, indexes 0 to 99, the same count as Channels.
    ''' </summary>
    Private MODBUS_Remote_Inputs(MODBUS_Remote_Inputs_max_count - 1) As MODBUS_Remote_Input
    Private MODBUS_RI_Protocol_comboarray As New ArrayList
    Private MODBUS_RI_Word_Order_comboarray As New ArrayList
    Private MODBUS_RI_Value_Type_comboarray As New ArrayList
    Private MODBUS_RAI_Register_Data_Type_comboarray As New ArrayList
    Private MODBUS_RAI_Command_comboarray As New ArrayList
    Private MODBUS_RDI_Command_comboarray As New ArrayList
    Private MODBUS_RI_SFD_Command_comboarray As New ArrayList

    ''' <summary>
    ''' Two onboard digital inputs at indexes 0 and 1; the analog inputs and relays below also hold
    ''' two.
    ''' </summary>
    Private Onboard_Digital_Inputs(Onboard_Digital_Inputs_count - 1) As Digital_Input
    Private Onboard_DI_Workingmode_comboarray As New ArrayList
    Private Onboard_Analog_Inputs(Onboard_Analog_Inputs_count - 1) As Analog_Input
    Private Onboard_AI_SensorType_comboarray As New ArrayList
    'remote serial port inputs with analog and digital linked to local channels.

    'changed from a limit of 40 channels to a limit of 100!!
    Private Channels(Channels_max_count - 1) As Channel
    Private CH_Source_comboarray As New ArrayList
    Private CH_Input_comboarray As New ArrayList


    ''The system itself can have 5 remote alarming system. and a limit of 5 remote alarms per channel.
    ''The first index is the channel itself, and there are limit 5 remote alarms per channel
    Private Channel_Remote_Alarming(Channels_max_count - 1, System_Users_count - 1) As Remote_alarming_settings
    ''' <summary>
    ''' Five entries, indexes 0 to 4, one per system remote alarming slot.
    ''' </summary>
    Private System_Remote_Alarming(System_Users_count - 1) As Remote_alarming_settings
    Private System_Users(System_Users_count - 1) As System_user_settings
    Private Onboard_Relay_Config(Onboard_Relays_count - 1) As Relay_Settings
    Private Onboard_Relay_Function_comboarray As New ArrayList
    Private Onboard_Relay_WorkingMode_comboarray As New ArrayList
    Private Buzzer_WorkingMode_comboarray As New ArrayList

    ''' <summary>
    ''' Five entries, the same size as one channel's row of Channel_Remote_Alarming.
    ''' </summary>
    Private Remote_Alarming_settings_copypaste(System_Users_count - 1) As Remote_alarming_settings

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
