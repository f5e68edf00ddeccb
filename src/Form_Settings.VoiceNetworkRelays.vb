' Copies each edit made in the settings form into in-memory configuration records as soon as the
' user types, ticks or picks a value. The records covered are channel voice texts, Ethernet
' addresses, network service ports, analog and Modbus remote inputs, onboard relays and the
' buzzer. Most text handlers store a value only when it parses or passes a check, and many clamp
' numbers into a fixed range first. Several selector combo boxes (channel, analog input, Modbus
' input, relay) choose which array element the other handlers write to, so that selection decides
' where every later edit lands. The nested structures define the layout of those records, and
' Combobox_selection pairs a displayed text with the setting value it stands for.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edits the low-state voice message of the selected channel. The type and language 1 must stay
    ''' equal to the arguments passed to Convert_VoiceMsg_Setting_to_String below, so the label is
    ''' built the same way the dialog was set up.
    ''' </summary>
    Private Sub Button_Ch_Digital_Voice_Call_Low_State_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ch_Digital_Voice_Call_Low_State.Click
        ' The digital-state description type lets the dialog offer state wording instead of the
        ' general vocabulary that the system-name button uses.
        frm_voice_description.Voice_Message_Type = VoiceMsgType_DIGITAL_STATE_DESCRIPTION
        frm_voice_description.Voice_Message_Language = 1
        ' The dialog starts from the stored string of the selected channel, so opening and
        ' confirming without changes writes the same text back.
        frm_voice_description.Voice_Message_Setting_String = Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Low_state_voice

        frm_voice_description.Text = Multilang_Message(213)
        ' The caption shows the channel number counted from 1. For example, SelectedIndex 2 with
        ' the name "Pump" gives message 71, then " 3    /    ", then message 72, then ": Pump".
        ' With an empty name box, only the first part up to the number is shown.
        Dim group_text As String = Multilang_Message(71) & " " & (ComboBox_Channel_Number.SelectedIndex + 1)
        If TextBox_CH_Name.Text <> "" Then
            group_text = group_text + "    /    " + Multilang_Message(72) + ": " + TextBox_CH_Name.Text
        End If

        frm_voice_description.GroupBox5.Text = group_text

        ' frm_voice_description is one shared dialog, so type, language, setting string, title and
        ' group caption are all set before every ShowDialog. Otherwise values left by another
        ' button would carry over.
        ' Only OK stores the edited string. Cancel or closing the dialog leaves the stored voice
        ' setting and the label untouched.
        If frm_voice_description.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The same SelectedIndex read before ShowDialog is used again here, so the result is
            ' written to the channel the dialog was opened for.
            Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Low_state_voice = frm_voice_description.Voice_Message_Setting_String
            Label_Ch_Digital_Voice_Call_Low_State.Text = Convert_VoiceMsg_Setting_to_String(VoiceMsgType_DIGITAL_STATE_DESCRIPTION, 1, frm_voice_description.Voice_Message_Setting_String)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the low-state button, but it reads and writes High_state_voice and uses title
    ''' message 214.
    ''' </summary>
    Private Sub Button_Ch_Digital_Voice_Call_High_State_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ch_Digital_Voice_Call_High_State.Click
        ' This must match the type passed to Convert_VoiceMsg_Setting_to_String below, so the
        ' label is built the way the dialog was set up.
        frm_voice_description.Voice_Message_Type = VoiceMsgType_DIGITAL_STATE_DESCRIPTION
        frm_voice_description.Voice_Message_Language = 1
        frm_voice_description.Voice_Message_Setting_String = Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.High_state_voice

        frm_voice_description.Text = Multilang_Message(214)
        ' Built exactly like the low-state caption: channel number from 1, plus the name part only
        ' when the name box is not empty.
        Dim group_text As String = Multilang_Message(71) & " " & (ComboBox_Channel_Number.SelectedIndex + 1)
        If TextBox_CH_Name.Text <> "" Then
            group_text = group_text + "    /    " + Multilang_Message(72) + ": " + TextBox_CH_Name.Text
        End If

        frm_voice_description.GroupBox5.Text = group_text

        If frm_voice_description.ShowDialog = Windows.Forms.DialogResult.OK Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.High_state_voice = frm_voice_description.Voice_Message_Setting_String
            Label_Ch_Digital_Voice_Call_High_State.Text = Convert_VoiceMsg_Setting_to_String(VoiceMsgType_DIGITAL_STATE_DESCRIPTION, 1, frm_voice_description.Voice_Message_Setting_String)
        End If

    End Sub

    Private Sub Button_System_Voice_Call_Label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_System_Voice_Call_Label.Click
        ' The same type is passed to Convert_VoiceMsg_Setting_to_String below.
        frm_voice_description.Voice_Message_Type = VoiceMsgType_VOCABULARY
        frm_voice_description.Voice_Message_Language = 1
        ' The system name voice is a single form-level string, not part of any channel, so no
        ' channel selection is involved.
        frm_voice_description.Voice_Message_Setting_String = MISC_System_Name_voice
        frm_voice_description.Text = Multilang_Message(215)
        ' The caption is the raw system-name text box content, with no channel number prefix.
        frm_voice_description.GroupBox5.Text = TextBox_misc_system_name.Text

        If frm_voice_description.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only OK replaces MISC_System_Name_voice and refreshes the label; any other dialog
            ' result keeps both as they were.
            MISC_System_Name_voice = frm_voice_description.Voice_Message_Setting_String
            Label_System_Voice_Call_Label.Text = Convert_VoiceMsg_Setting_to_String(VoiceMsgType_VOCABULARY, 1, frm_voice_description.Voice_Message_Setting_String)
        End If

    End Sub

    Private Sub CheckBox_ETHERNET_DHCP_Enabled_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ETHERNET_DHCP_Enabled.CheckStateChanged
        ' Use_DHCP is an SByte flag kept as 1 or 0, the same convention as the other enable flags
        ' in these records.
        If CheckBox_ETHERNET_DHCP_Enabled.Checked = True Then
            Ethernet_settings.Use_DHCP = 1
        Else
            Ethernet_settings.Use_DHCP = 0
        End If

    End Sub

    Private Sub TextBox_ETHERNET_local_ip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ETHERNET_local_ip.TextChanged
        ' Each keystroke raises this handler, so partial addresses such as "192.168." fail the
        ' check and are not stored. The field keeps its last valid value until the text forms a
        ' full address again.
        If Check_IP_address(TextBox_ETHERNET_local_ip.Text) = True Then
            Ethernet_settings.Local_IP_address = TextBox_ETHERNET_local_ip.Text
        End If
    End Sub

    Private Sub TextBox_ETHERNET_subnet_mask_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ETHERNET_subnet_mask.TextChanged
        ' Same rule as the local IP: only text accepted by Check_IP_address replaces the stored
        ' mask.
        If Check_IP_address(TextBox_ETHERNET_subnet_mask.Text) = True Then
            Ethernet_settings.Subnet_mask = TextBox_ETHERNET_subnet_mask.Text
        End If
    End Sub

    Private Sub TextBox_ETHERNET_default_gateway_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ETHERNET_default_gateway.TextChanged
        ' Invalid or partial text leaves the previously stored gateway in place.
        If Check_IP_address(TextBox_ETHERNET_default_gateway.Text) = True Then
            Ethernet_settings.Default_gateway = TextBox_ETHERNET_default_gateway.Text
        End If
    End Sub

    Private Sub TextBox_ETHERNET_p_dns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ETHERNET_p_dns.TextChanged
        ' Invalid or partial text leaves the previously stored primary DNS in place.
        If Check_IP_address(TextBox_ETHERNET_p_dns.Text) = True Then
            Ethernet_settings.Primary_DNS = TextBox_ETHERNET_p_dns.Text
        End If
    End Sub

    Private Sub TextBox_ETHERNET_s_dns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_ETHERNET_s_dns.TextChanged
        ' Invalid or partial text leaves the previously stored secondary DNS in place.
        If Check_IP_address(TextBox_ETHERNET_s_dns.Text) = True Then
            Ethernet_settings.Secondary_DNS = TextBox_ETHERNET_s_dns.Text
        End If
    End Sub

    Private Sub CheckBox_Network_cp_Enabled_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Network_cp_Enabled.CheckStateChanged
        ' CP_enabled stores the check state as 1 or 0.
        If CheckBox_Network_cp_Enabled.Checked = True Then
            Network_Services_settings.CP_enabled = 1
        Else
            Network_Services_settings.CP_enabled = 0
        End If

    End Sub

    Private Sub TextBox_Network_local_hostname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Network_local_hostname.TextChanged
        ' Only names of at most 14 characters are stored. Typing a 15th character leaves the
        ' 14-character name as the stored value while the box shows the longer text.
        If Len(TextBox_Network_local_hostname.Text) < 15 Then
            Network_Services_settings.Local_hostname = TextBox_Network_local_hostname.Text
        End If

    End Sub

    Private Sub TextBox_Network_ftp_server_tcp_port_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Network_ftp_server_tcp_port.TextChanged
        ' Non-numeric text, including an empty box, is ignored and the old port stays.
        If IsNumeric(TextBox_Network_ftp_server_tcp_port.Text) Then
            ' IsNumeric also accepts decimals, and CInt rounds half to even, so "80.5" becomes 80
            ' and "81.5" becomes 82.
            Dim input_value As Integer = CInt(TextBox_Network_ftp_server_tcp_port.Text)

            ' The port is clamped to 1..65535. For example, "0" and "-5" store 1, and "70000"
            ' stores 65535.
            If input_value < 1 Then
                input_value = 1
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            Network_Services_settings.FTP_server_tcp_port = input_value
        End If
    End Sub

    Private Sub TextBox_Network_cp_tcp_port_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Network_cp_tcp_port.TextChanged
        ' Same parsing and 1..65535 clamp as the FTP port. For example, "99999" stores 65535.
        If IsNumeric(TextBox_Network_cp_tcp_port.Text) Then
            Dim input_value As Integer = CInt(TextBox_Network_cp_tcp_port.Text)

            If input_value < 1 Then
                input_value = 1
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            Network_Services_settings.CP_tcp_port = input_value
        End If
    End Sub

    Private Sub CheckBox_AI_Enabled_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_AI_Enabled.CheckedChanged
        If CheckBox_AI_Enabled.Checked = True Then
            ' The flag goes into the analog input picked in ComboBox_Onboard_Analog_Input_Number,
            ' and GroupBox8 is enabled or disabled in step with it.
            Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Enabled = 1
            GroupBox8.Enabled = True
        Else
            Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Enabled = 0
            GroupBox8.Enabled = False
        End If

    End Sub

    Private Sub CheckBox_MODBUS_RI_SFD_Enabled_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_MODBUS_RI_SFD_Enabled.CheckedChanged
        If CheckBox_MODBUS_RI_SFD_Enabled.Checked = True Then
            ' The fault-detection flag and the enabled state of GroupBox104 always change
            ' together, so the detail fields can be edited only while detection is on.
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sensor_fault_detection_flag = 1
            GroupBox104.Enabled = True
        Else
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sensor_fault_detection_flag = 0
            GroupBox104.Enabled = False
        End If
    End Sub

    Private Sub TextBox_MODBUS_RI_SFD_Register_Address_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RI_SFD_Register_Address.TextChanged
        If IsNumeric(TextBox_MODBUS_RI_SFD_Register_Address.Text) Then
            ' The value is clamped to 0..65535 before the UShort conversion, so the conversion
            ' stays in range. For example, "-1" stores 0 and "65536" stores 65535.
            Dim input_value As Integer = CInt(TextBox_MODBUS_RI_SFD_Register_Address.Text)

            If input_value < 0 Then
                input_value = 0
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_address = CType(input_value, UShort)
        End If
    End Sub

    Private Sub ComboBox_MODBUS_RI_SFD_Command_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_MODBUS_RI_SFD_Command.SelectedIndexChanged
        ' The guard skips the write while no Modbus input is selected, for example while the list
        ' is still being filled.
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            ' The stored command is the SelectedValue of the command combo converted to Byte, not
            ' its position in the list.
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_command = CType(ComboBox_MODBUS_RI_SFD_Command.SelectedValue, Byte)
        End If

    End Sub

    Private Sub TextBox_MODBUS_RI_SFD_Register_Mask_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RI_SFD_Register_Mask.TextChanged
        If IsNumeric(TextBox_MODBUS_RI_SFD_Register_Mask.Text) Then
            ' Same 0..65535 clamp as the register address, so any parsed mask fits a UShort.
            Dim input_value As Integer = CInt(TextBox_MODBUS_RI_SFD_Register_Mask.Text)

            If input_value < 0 Then
                input_value = 0
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_register_mask = CType(input_value, UShort)
        End If
    End Sub

    Private Sub TextBox_MODBUS_RI_SFD_Register_Value_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RI_SFD_Register_Value.TextChanged
        If IsNumeric(TextBox_MODBUS_RI_SFD_Register_Value.Text) Then
            ' Same 0..65535 clamp, giving the UShort compare value used together with the mask
            ' above.
            Dim input_value As Integer = CInt(TextBox_MODBUS_RI_SFD_Register_Value.Text)

            If input_value < 0 Then
                input_value = 0
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_register_value = CType(input_value, UShort)
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected relay's stored settings into the relay controls. Setting ComboBox5,
    ''' ComboBox7, CheckBox1 and TextBox1 here raises their change handlers, and they write the
    ''' same values back into Onboard_Relay_Config, so loading leaves the record unchanged. If no
    ''' ComboBox5 or ComboBox7 item matches the stored value, the previous selection stays.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged


        ' Searches the function list for the item whose SettingValue equals the stored Funct and
        ' selects it. That selection raises ComboBox5_SelectedIndexChanged, which also sets which
        ' group boxes are enabled.
        For i As Integer = 0 To ComboBox5.Items.Count - 1
            If CType(ComboBox5.Items(i), Combobox_selection).SettingValue = Onboard_Relay_Config(ComboBox6.SelectedIndex).Funct Then
                ComboBox5.SelectedIndex = i
                Exit For
            End If
        Next
        ' Selects the working-mode item that matches the stored mode, in the same way as the
        ' function list above.
        For i As Integer = 0 To ComboBox7.Items.Count - 1
            If CType(ComboBox7.Items(i), Combobox_selection).SettingValue = Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_working_mode Then
                ComboBox7.SelectedIndex = i
                Exit For
            End If
        Next
        If Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_system_trigger = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        ' The grid is rebuilt from scratch each time, so rows from the previously selected relay
        ' never remain.
        BR_Relay_Alarm_Grid.Rows.Clear()
        Dim blnRowAdd As Boolean
        ' UBound is inclusive, so there is one row per element of the trigger array. Element i
        ' appears as row label i + 1, for example element 0 as "1".
        For i As Integer = 0 To UBound(Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_channel_trigger)
            If Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_channel_trigger(i) = 1 Then
                blnRowAdd = True
            Else
                blnRowAdd = False
            End If
            BR_Relay_Alarm_Grid.Rows.Add(CStr(i + 1), blnRowAdd)
        Next
        ' Assigning the timeout text raises TextBox1_TextChanged, which stores it back only when
        ' it is 1 or more.
        TextBox1.Text = Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_mode_timeout_seconds


    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' While no relay is selected, the function is not stored, but the group boxes below are
        ' still enabled or disabled.
        If ComboBox6.SelectedIndex >= 0 Then
            Onboard_Relay_Config(ComboBox6.SelectedIndex).Funct = CInt(ComboBox5.SelectedValue)
        End If
        ' Only function values 1 and 2 enable the three alarm-related group boxes. Any other
        ' value, including an empty selection, disables them.
        Select Case ComboBox5.SelectedValue
            Case 1, 2
                GroupBox110.Enabled = True
                GroupBox111.Enabled = True
                GroupBox115.Enabled = True
            Case Else
                GroupBox110.Enabled = False
                GroupBox111.Enabled = False
                GroupBox115.Enabled = False
        End Select


    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        ' The working mode is stored only while a relay is selected.
        If ComboBox6.SelectedIndex >= 0 Then
            Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_working_mode = CInt(ComboBox7.SelectedValue)
        End If


    End Sub

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        If CheckBox1.Checked Then
            ' Writes to the relay chosen in ComboBox6, in the same 1 or 0 form that
            ' ComboBox6_SelectedIndexChanged reads back.
            Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_system_trigger = 1
        Else
            Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_system_trigger = 0
        End If
    End Sub

    ''' <summary>
    ''' Only values of 1 or more are stored; "0" or a negative number leaves the previous timeout in
    ''' place. The buzzer timeout below follows the same rule.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' The CDbl check keeps negative numbers out of CUInt, which cannot hold them. CUInt rounds
        ' half to even, so "0.4" becomes 0 and is not stored, while "2.5" becomes 2.
        If IsNumeric(TextBox1.Text) AndAlso CDbl(TextBox1.Text) >= 0 Then
            If CUInt(TextBox1.Text) >= 1 Then
                Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_mode_timeout_seconds = CUInt(TextBox1.Text)
            End If
        End If
    End Sub

    Private Sub CheckBox3_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' Unlike a relay, whose function comes from a combo box, the buzzer function is a 1 or 0
        ' from this check box, and it drives three group boxes together.
        If CheckBox3.Checked Then
            Buzzer_Config.Funct = 1
            GroupBox116.Enabled = True
            GroupBox117.Enabled = True
            GroupBox118.Enabled = True
        Else
            Buzzer_Config.Funct = 0
            GroupBox116.Enabled = False
            GroupBox117.Enabled = False
            GroupBox118.Enabled = False
        End If
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        ' Buzzer_Config is a single record, so no selection index is involved, unlike the relay
        ' working mode.
        Buzzer_Config.Function_alarm_working_mode = CInt(ComboBox8.SelectedValue)
    End Sub

    Private Sub CheckBox2_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        If CheckBox2.Checked Then
            ' Stores the buzzer system trigger as 1 or 0.
            Buzzer_Config.Function_alarm_system_trigger = 1
        Else
            Buzzer_Config.Function_alarm_system_trigger = 0
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Same rule as the relay timeout: only values that convert to 1 or more replace the stored
        ' timeout.
        If IsNumeric(TextBox2.Text) AndAlso CDbl(TextBox2.Text) >= 0 Then
            If CUInt(TextBox2.Text) >= 1 Then
                Buzzer_Config.Function_alarm_mode_timeout_seconds = CUInt(TextBox2.Text)
            End If
        End If
    End Sub

    Private Sub BR_Relay_Alarm_Grid_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BR_Relay_Alarm_Grid.CellEndEdit
        ' Each edit re-reads every row's check column, not only the edited cell, and writes all
        ' Channels_max_count trigger flags. The grid is therefore expected to hold at least that
        ' many rows, in channel order.
        For i As Integer = 0 To Channels_max_count - 1
            ' CBool turns the check cell into True or False; a True cell stores 1 and a False cell
            ' stores 0.
            If CBool(BR_Relay_Alarm_Grid.Rows(i).Cells(1).Value) Then
                Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_channel_trigger(i) = 1
            Else
                Onboard_Relay_Config(ComboBox6.SelectedIndex).Function_alarm_channel_trigger(i) = 0
            End If
        Next
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Same full rewrite as the relay grid, but into the buzzer's single trigger array.
        For i As Integer = 0 To Channels_max_count - 1
            If CBool(DataGridView1.Rows(i).Cells(1).Value) Then
                Buzzer_Config.Function_alarm_channel_trigger(i) = 1
            Else
                Buzzer_Config.Function_alarm_channel_trigger(i) = 0
            End If
        Next
    End Sub

    Private Sub Button_Clear_Memory_Config_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Clear_Memory_Config.Click
        ' In the header row (row 0), only column 2 is cleared. Each cell is made current before
        ' its value is written.
        DataGridView_Memory.CurrentCell = DataGridView_Memory.Item(2, 0)
        DataGridView_Memory.CurrentCell.Value = 0
        ' Rows 1 to Channels_max_count have columns 1 and 2 set to 0, so the grid needs
        ' Channels_max_count + 1 rows and at least three columns.
        For i As Integer = 1 To Channels_max_count
            For ii As Integer = 1 To 2
                DataGridView_Memory.CurrentCell = DataGridView_Memory.Item(ii, i)
                DataGridView_Memory.CurrentCell.Value = 0
            Next
        Next
        ' Leaves the current cell back on the first cleared cell after the loop.
        DataGridView_Memory.CurrentCell = DataGridView_Memory.Item(2, 0)
    End Sub

    Private Sub TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity.TextChanged
        If IsNumeric(TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity.Text) Then
            Dim input_value As Integer = CInt(TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity.Text)

            ' The coil quantity is clamped to 1..120, so the Byte conversion stays in range. For
            ' example, "0" stores 1 and "500" stores 120.
            If input_value < 1 Then
                input_value = 1
            ElseIf input_value > 120 Then
                input_value = 120
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_cmd_coil_quantity = CType(input_value, Byte)
        End If
    End Sub

    Private Sub TextBox_MODBUS_RDI_CMD_COIL_Quantity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RDI_CMD_COIL_Quantity.TextChanged
        If IsNumeric(TextBox_MODBUS_RDI_CMD_COIL_Quantity.Text) Then
            ' Same 1..120 clamp as the fault-detection coil quantity, but stored in the digital
            ' settings of the selected Modbus input.
            Dim input_value As Integer = CInt(TextBox_MODBUS_RDI_CMD_COIL_Quantity.Text)

            If input_value < 1 Then
                input_value = 1
            ElseIf input_value > 120 Then
                input_value = 120
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Cmd_coil_quantity = CType(input_value, Byte)
        End If
    End Sub

    Private Sub TextBox_MODBUS_RDI_Register_Mask_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RDI_Register_Mask.TextChanged
        If IsNumeric(TextBox_MODBUS_RDI_Register_Mask.Text) Then
            ' Clamped to 0..65535 so the UShort conversion fits.
            Dim input_value As Integer = CInt(TextBox_MODBUS_RDI_Register_Mask.Text)

            If input_value < 0 Then
                input_value = 0
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Register_mask = CType(input_value, UShort)
        End If
    End Sub

    Private Sub TextBox_MODBUS_RDI_Register_Value_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_MODBUS_RDI_Register_Value.TextChanged
        If IsNumeric(TextBox_MODBUS_RDI_Register_Value.Text) Then
            ' Clamped to 0..65535 so the UShort conversion fits.
            Dim input_value As Integer = CInt(TextBox_MODBUS_RDI_Register_Value.Text)

            If input_value < 0 Then
                input_value = 0
            ElseIf input_value > 65535 Then
                input_value = 65535
            End If

            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Register_value = CType(input_value, UShort)
        End If
    End Sub


    ''' <summary>
    ''' A combo box item that shows one string and carries a separate setting value. The relay
    ''' handler above compares SettingValue with stored numeric settings to find which item to
    ''' select.
    ''' </summary>
    Private Class Combobox_selection
        Private myDisplay_string As String
        ''' <summary>
        ''' Held as a string even when it stands for a number, so comparisons with numeric fields
        ''' rely on the language converting between the two.
        ''' </summary>
        Private mySetting_value As String

        Public Sub New(ByVal strDisplayString As String, ByVal strSettingValue As String)
            myDisplay_string = strDisplayString
            mySetting_value = strSettingValue
        End Sub

        Public ReadOnly Property DisplayString() As String
            Get
                Return myDisplay_string
            End Get
        End Property

        Public ReadOnly Property SettingValue() As String
            Get
                Return mySetting_value
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One calibration pair that links a raw system value to its corrected value.
    ''' </summary>
    Public Structure AI_cal_point
        Dim System_val As Double
        Dim Corrected_val As Double
    End Structure

    Private Structure AI_sensor_type_temperature
        Dim Temperature_units As Integer
    End Structure
    Private Structure AI_sensor_type_transducer
        Dim Range_min As Double
        Dim Range_max As Double
    End Structure
    ''' <summary>
    ''' Holds the settings of one onboard analog input. Enabled is the 1 or 0 flag driven by
    ''' CheckBox_AI_Enabled.
    ''' </summary>
    Private Structure Analog_Input
        Dim Enabled As SByte
        Dim Sensor_type As Integer
        Dim Temperature_settings As AI_sensor_type_temperature
        Dim Transducer_settings As AI_sensor_type_transducer
        Dim Calibration_points() As AI_cal_point
        ''' <summary>
        ''' Kept next to the array as a separate count, so it can differ from the array's allocated
        ''' length.
        ''' </summary>
        Dim Calibration_points_count As Byte
    End Structure

    ''' <summary>
    ''' Same fields as the relay alarm settings, but held in one record (Buzzer_Config). Flags are 1
    ''' or 0 and a timeout is stored only when it is 1 or more.
    ''' </summary>
    Private Structure Buzzer_Settings
        Dim Funct As Integer
        ''' <summary>
        ''' One SByte flag per channel, filled from DataGridView1 column 1 for indexes 0 to
        ''' Channels_max_count - 1.
        ''' </summary>
        Dim Function_alarm_channel_trigger() As SByte
        Dim Function_alarm_system_trigger As SByte
        Dim Function_alarm_working_mode As Integer
        Dim Function_alarm_mode_timeout_seconds As UInteger

    End Structure
    ''' <summary>
    ''' Analog channel settings. Several alarm and limit options come as a 1 or 0 flag paired with a
    ''' value.
    ''' </summary>
    Private Structure CH_mode_analog
        Dim Units As String
        Dim Units_voice As String
        Dim Recording_mode As Integer
        Dim Recording_period As UInteger
        Dim Recording_val_threshold As Double
        Dim Decimal_places_count As Byte
        Dim Use_max_alarm As SByte
        Dim Use_min_alarm As SByte
        Dim Max_alarm_value As Double
        Dim Min_alarm_value As Double
        Dim Max_alarm_hysteresis As Double
        Dim Min_alarm_hysteresis As Double
        Dim Max_alarm_delay As UInteger
        Dim Min_alarm_delay As UInteger
        Dim Normal_state_delay As UInteger
        Dim Generate_max_alarm_event As SByte
        Dim Generate_min_alarm_event As SByte
        Dim Generate_normal_state_event As SByte
        Dim Use_max_recording_limit As SByte
        Dim Use_min_recording_limit As SByte
        Dim Max_recording_limit As Double
        Dim Min_recording_limit As Double
    End Structure
    ''' <summary>
    ''' Digital channel settings, including the low and high state voice strings that the two state
    ''' voice buttons edit.
    ''' </summary>
    Private Structure CH_mode_digital
        Dim Recording_mode As Integer
        Dim Alarm_state_config As SByte
        Dim Alarm_state_delay As UInteger
        Dim Normal_state_delay As UInteger
        Dim Generate_alarm_event As SByte
        Dim Generate_normal_state_event As SByte
        Dim Low_state As String
        Dim High_state As String
        Dim Low_state_voice As String
        Dim High_state_voice As String
    End Structure
    ''' <summary>
    ''' One channel record. The state voice strings are reached through Digital_mode_settings,
    ''' indexed by the channel combo's SelectedIndex.
    ''' </summary>
    Private Structure Channel
        Dim Enabled As SByte
        Dim Label As String
        Dim Label_voice As String
        Dim Value_source_config As Integer
        Dim Value_source_board As Integer
        Dim Value_source_input_number As Integer
        Dim Value_source_MODBRI_number As Integer
        Dim Analog_mode_settings As CH_mode_analog
        Dim Digital_mode_settings As CH_mode_digital
        Dim Event_schedule_enabled(,) As Boolean
        Dim Event_schedule(,,) As Date
    End Structure
    Private Structure DI_mode_counter
        Dim Pulse_Edge As Integer
        Dim Value_per_count As Double
    End Structure
    Private Structure DI_mode_state
        Dim StateInversion As SByte
    End Structure
    Private Structure Digital_Input
        Dim Enabled As SByte
        Dim Working_mode As Integer
        Dim State_mode_settings As DI_mode_state
        Dim Counter_mode_settings As DI_mode_counter
    End Structure

    ''' <summary>
    ''' Address fields are strings, and the text handlers write them only after Check_IP_address
    ''' accepts the text.
    ''' </summary>
    Private Structure Ethernet_Interface
        Dim Use_DHCP As SByte
        Dim Local_IP_address As String
        Dim Subnet_mask As String
        Dim Default_gateway As String
        Dim Primary_DNS As String
        Dim Secondary_DNS As String
    End Structure
    ''' <summary>
    ''' Most VC fields are SByte flags in the same 1 or 0 style used elsewhere in this file.
    ''' </summary>
    Private Structure Internal_Module_Settings
        Dim Rings_to_answer As Byte
        Dim VC_DTMF_RX_sensitivity As Integer
        Dim VC_TONE_RX_sensitivity As Integer

        Dim VC_today_flg As SByte
        Dim VC_duration_seconds_flg As SByte
        Dim VC_event_analog_alarm_value_flg As SByte
        Dim VC_event_analog_alarm_limit_flg As SByte
        Dim VC_event_analog_alarm_duration_flg As SByte
        Dim VC_event_analog_normal_value_flg As SByte
        Dim VC_event_analog_normal_limit_flg As SByte
        Dim VC_event_analog_normal_duration_flg As SByte
        Dim VC_event_digital_alarm_duration_flg As SByte
        Dim VC_event_digital_normal_duration_flg As SByte
        Dim VC_realtime_analog_alarm_limit_flg As SByte
        Dim VC_realtime_analog_alarm_duration_flg As SByte
        Dim VC_realtime_digital_alarm_duration_flg As SByte
        Dim VC_channel_number As SByte

    End Structure

    Private Structure Internal_temperature_sensor_settings
        Dim Temperature_units As Integer
        Dim Calibration_points() As AI_cal_point
        Dim Calibration_points_count As Byte
    End Structure

    Private Structure MODBRI_Value_Type_Analog
        Dim Register_Data_Type As Integer
        Dim Command As Byte
        Dim Calibration_points() As AI_cal_point
        Dim Calibration_points_count As Byte
    End Structure
    Private Structure MODBRI_Value_Type_Digital
        Dim Invert_Input_State_flag As Byte
        Dim Command As Byte
        Dim Cmd_coil_quantity As Byte
        Dim Register_mask As UInt16
        Dim Register_value As UInt16
    End Structure
    ''' <summary>
    ''' One Modbus remote input. The sfd fields are edited only while sensor_fault_detection_flag is
    ''' set, because GroupBox104 follows that flag.
    ''' </summary>
    Private Structure MODBUS_Remote_Input
        Dim Enabled As SByte
        Dim Value_Type As Integer

        Dim Protocol As Integer
        Dim Serial_Slave_Address As Byte
        Dim Register_Address As UInt16
        Dim Word_Order As Integer

        Dim sensor_fault_detection_flag As SByte
        ''' <summary>
        ''' The register address, mask and value fields are UInt16 and receive input clamped to
        ''' 0..65535. The coil quantity is a Byte clamped to 1..120.
        ''' </summary>
        Dim sfd_address As UInt16
        Dim sfd_command As Byte
        Dim sfd_cmd_coil_quantity As Byte
        Dim sfd_register_mask As UInt16
        Dim sfd_register_value As UInt16

        Dim Analog_Settings As MODBRI_Value_Type_Analog
        Dim Digital_Settings As MODBRI_Value_Type_Digital
    End Structure
    Private Structure Modbus_Master
        Dim Scan_Interval As Long
        Dim Serial_Mode_Attempts As Integer
        Dim Serial_Mode_Max_Response_Time As Long
        Dim Serial_Mode_Delay_Between_Commands As Long
    End Structure
    ''' <summary>
    ''' Hostname text is limited to 14 characters by its handler, and both ports hold values clamped
    ''' to 1..65535.
    ''' </summary>
    Private Structure Network_Services
        Dim Local_hostname As String
        Dim FTP_server_tcp_port As Integer

        Dim CP_enabled As SByte
        Dim CP_tcp_port As Integer
    End Structure

End Class
