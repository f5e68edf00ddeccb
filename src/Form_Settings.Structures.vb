' Declares the value types Form_Settings uses to group settings for the clock, recording memory
' blocks, relays, remote alarming, serial ports and system users. The array fields are declared
' without a size, so they stay Nothing until code dimensions them.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

#Region "DECLARATIONS"

#Region "STRUCTURES"
    Public Structure RTC_settings
        Public Flag_Follow_DST As SByte
    End Structure

    Public Structure Recording_Memory
        Public System_Events_Blocks As Integer
        ''' <summary>
        ''' This array is declared without bounds, so it must be dimensioned before indexing, for
        ''' example with ReDim, or it throws.
        ''' </summary>
        Public Channel_Records_Blocks() As Integer
        Public Channel_Events_Blocks() As Integer
    End Structure

    ''' <summary>
    ''' Being Private, this structure and the other Private ones below can only be used inside
    ''' Form_Settings.
    ''' </summary>
    Private Structure Relay_Settings
        Public Funct As Integer
        Public Function_alarm_channel_trigger() As SByte
        Public Function_alarm_system_trigger As SByte
        Public Function_alarm_working_mode As Integer
        Public Function_alarm_mode_timeout_seconds As UInteger
    End Structure

    Private Structure Remote_alarming_settings
        Public Voice_call_to_tel_number() As SByte
        Public SMS_to_tel_number() As SByte
        Public Email_to_address() As SByte
    End Structure

    Private Structure Serial_Port
        Public Working_Mode As Integer
        Public Baud_Rate As Long
        Public Stop_Bits As Integer
        Public Parity As Integer
        Public Flow_Control As Integer
    End Structure

    Public Structure System_user_settings
        Public ID As String
        Public Password As String
        Public Voice_call_ID As String
        Public Voice_call_PIN As String
        ''' <summary>
        ''' These per-user lists also start as Nothing and need dimensioning before use.
        ''' </summary>
        Public Tel_number() As String
        Public Email_address() As String
        Public Flag_voice_call_cancel_recipients As SByte
        Public Voice_call_retries As Integer
    End Structure
#End Region

#End Region

End Class
