' Channel and user settings handlers for the settings form. Almost every handler reads or writes
' the entry of the shared Channels array chosen by ComboBox_Channel_Number.SelectedIndex, so a
' channel must be selected before it runs. Schedule and user editing copy data into the shared
' Form_Schedule and Form_UserConfig instances, show them modally, and copy the data back only when
' the dialog's response field is 1. The source combo handlers rebuild the input list and switch
' between the analog and digital mode group boxes, while the SelectionChangeCommitted handlers
' store the user's choice in the channel. A summary builder turns a channel's voice, SMS and email
' alarm flags into display strings.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

#Region "System Structs Definition"

    'Global arrays


    'Arrays containing channel alarming settings for remote users

    'Array containing users


#End Region

#Region "System Settings Tab Channels"

    ''' <summary>
    ''' Copies the selected channel's seven-day schedule into Form_Schedule, shows it modally and
    ''' copies it back only on OK. The ReDim above drops any earlier contents; with
    ''' Schedule_Periods_Per_Day_max_count = 4 the schedule array holds 7 * 4 * 2 = 56 values.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'User request to edit schedule

        Dim weekday As Integer, period As Integer, event_type As Integer

        'Initialize schedule
        ReDim Form_Schedule.Frm_Schedule_schedule(6, Schedule_Periods_Per_Day_max_count - 1, 1)
        ' The enabled array has the same day and period bounds but no event dimension; both arrays
        ' must be sized before the copy loop, or the loop indexes past their bounds.
        ReDim Form_Schedule.Frm_Schedule_schedule_enabled(6, Schedule_Periods_Per_Day_max_count - 1)

        'Put schedule from sel channel into temp form
        For weekday = 0 To 6
            For period = 0 To Schedule_Periods_Per_Day_max_count - 1
                ' SelectedIndex is read on every pass; with no channel selected it is -1 and
                ' indexing Channels fails.
                Form_Schedule.Frm_Schedule_schedule_enabled(weekday, period) = Channels(ComboBox_Channel_Number.SelectedIndex).Event_schedule_enabled(weekday, period)
                For event_type = 0 To 1
                    ' Event types 0 and 1 match the upper bound of 1 given to the last dimension
                    ' in the ReDim.
                    Form_Schedule.Frm_Schedule_schedule(weekday, period, event_type) = Channels(ComboBox_Channel_Number.SelectedIndex).Event_schedule(weekday, period, event_type)
                Next event_type
            Next period
        Next weekday


        'Show the window 
        Form_Schedule.Text = Multilang_Message(110)
        ' Zero-based index plus one gives the label shown; for index 2 and name "Pump" the caption
        ' is message 71, " 3", the separator, message 72 and ": Pump".
        Dim tmp_string As String = Multilang_Message(71) & " " & CStr(ComboBox_Channel_Number.SelectedIndex + 1)
        If TextBox_CH_Name.Text <> "" Then
            tmp_string = tmp_string & "    /    " & Multilang_Message(72) & ": " & TextBox_CH_Name.Text
        End If

        Form_Schedule.GroupBox1.Text = tmp_string

        ' ShowDialog blocks until the schedule form closes, and the copy-back below relies on
        ' Frm_Schedule_User_Response being set by that form; any value other than 1 leaves the
        ' channel unchanged.
        Form_Schedule.ShowDialog()

        'Check user response code
        If Form_Schedule.Frm_Schedule_User_Response = 1 Then
            'User clicked OK button. We can now dovnload schedule from temp form to channel
            For weekday = 0 To 6
                For period = 0 To Schedule_Periods_Per_Day_max_count - 1
                    ' Same loop bounds as the copy-in, so every day, period and event slot of the
                    ' channel is overwritten with the dialog's values.
                    Channels(ComboBox_Channel_Number.SelectedIndex).Event_schedule_enabled(weekday, period) = Form_Schedule.Frm_Schedule_schedule_enabled(weekday, period)
                    For event_type = 0 To 1
                        Channels(ComboBox_Channel_Number.SelectedIndex).Event_schedule(weekday, period, event_type) = Form_Schedule.Frm_Schedule_schedule(weekday, period, event_type)
                    Next event_type
                Next period
            Next weekday
        End If

        'Free the schedule form
        Form_Schedule.Close()

    End Sub

    ''' <summary>
    ''' Stores the check state as an integer flag, 1 or 0, in the selected channel.
    ''' CheckStateChanged also fires when code sets Checked, so loading a value into the box writes
    ''' it straight back to the current channel.
    ''' </summary>
    Private Sub CheckBox_digitalmode_use_alarm_event_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_digitalmode_use_alarm_event.CheckStateChanged
        If CheckBox_digitalmode_use_alarm_event.Checked = True Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Generate_alarm_event = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Generate_alarm_event = 0
        End If
    End Sub

    ''' <summary>
    ''' Same 1/0 pattern for the digital-mode normal-state event flag.
    ''' </summary>
    Private Sub CheckBox_digitalmode_use_normal_event_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_digitalmode_use_normal_event.CheckStateChanged
        If CheckBox_digitalmode_use_normal_event.Checked = True Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Generate_normal_state_event = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Digital_mode_settings.Generate_normal_state_event = 0
        End If
    End Sub

    ''' <summary>
    ''' Same 1/0 pattern for the analog-mode maximum alarm flag; the next two handlers cover the
    ''' minimum and normal-state flags.
    ''' </summary>
    Private Sub CheckBox_analogmode_use_max_event_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_analogmode_use_max_event.CheckStateChanged
        If CheckBox_analogmode_use_max_event.Checked = True Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_max_alarm_event = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_max_alarm_event = 0
        End If
    End Sub

    Private Sub CheckBox_analogmode_use_min_event_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_analogmode_use_min_event.CheckStateChanged
        If CheckBox_analogmode_use_min_event.Checked = True Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_min_alarm_event = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_min_alarm_event = 0
        End If
    End Sub

    Private Sub CheckBox_analogmode_use_normal_event_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_analogmode_use_normal_event.CheckStateChanged
        If CheckBox_analogmode_use_normal_event.Checked = True Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_normal_state_event = 1
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Generate_normal_state_event = 0
        End If
    End Sub

    ''' <summary>
    ''' Hooked to CheckedChanged. Besides storing 1/0, it enables or disables GroupBox22 with the
    ''' flag, so that group can only be edited while the channel is enabled.
    ''' </summary>
    Private Sub CheckBox_CH_Enabled_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_CH_Enabled.CheckedChanged
        If CheckBox_CH_Enabled.Checked = True Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Enabled = 1
            GroupBox22.Enabled = True
        Else
            Channels(ComboBox_Channel_Number.SelectedIndex).Enabled = 0
            GroupBox22.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the input list for the chosen source code (1 to 5) and shows the analog or digital
    ''' mode box. Onboard inputs get values of the form "board,input", and MODBUS inputs get a plain
    ''' number. Any source value not listed leaves is_analog False, which shows the digital box.
    ''' </summary>
    Private Sub ComboBox_CH_Source_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CH_Source.SelectedIndexChanged

        ' Defaults to False, so only the cases that set it True show the analog settings.
        Dim is_analog As Boolean

        Select Case ComboBox_CH_Source.SelectedValue

            Case 2
                'Onboard analog input selected
                GroupBox1.Enabled = True

                ' The list is cleared and DataSource detached before refilling, then reassigned,
                ' so the combo re-reads the new items instead of staying bound to the old ones.
                CH_Input_comboarray.Clear()
                ComboBox_CH_Input.DataSource = Nothing

                ' Board is always 0 here; with four inputs (UBound 3) the entries are message 65
                ' plus " 1" to " 4", with values "0,1" to "0,4".
                For indx = 0 To UBound(Onboard_Analog_Inputs)
                    CH_Input_comboarray.Add(New Combobox_selection(Multilang_Message(65) & " " & (indx + 1).ToString, "0," & CStr(indx + 1)))
                Next indx

                ComboBox_CH_Input.DisplayMember = "DisplayString"
                ComboBox_CH_Input.DataSource = CH_Input_comboarray

                'Set input selection to first input
                ComboBox_CH_Input.SelectedIndex = 0
                ' Setting SelectedIndex to 0 also raises the input combo's SelectedIndexChanged,
                ' which sets the mode boxes on its own; the block at the end sets them again from
                ' is_analog.
                is_analog = True

            Case 1
                'Onboard digital input selected
                GroupBox1.Enabled = True

                CH_Input_comboarray.Clear()
                ComboBox_CH_Input.DataSource = Nothing

                For indx = 0 To UBound(Onboard_Digital_Inputs)
                    ' Same "0,n" value format as analog, labelled with message 111.
                    CH_Input_comboarray.Add(New Combobox_selection(Multilang_Message(111) & " " & (indx + 1).ToString, "0," & CStr(indx + 1)))
                Next indx

                ComboBox_CH_Input.DisplayMember = "DisplayString"
                ComboBox_CH_Input.DataSource = CH_Input_comboarray

                'Set input selection to first input
                ComboBox_CH_Input.SelectedIndex = 0
                'Check if we need to change mode
                If Onboard_Digital_Inputs(0).Working_mode = Pulse_Counter Then
                    ' Input 1 is preselected, so the mode follows entry 0: a digital input in
                    ' Pulse_Counter mode is configured with the analog settings box.
                    is_analog = True
                Else
                    is_analog = False
                End If

            ' Internal state has no input to pick; GroupBox1 is disabled and the input list keeps
            ' whatever it held before.
            Case 3 'Internal_State
                GroupBox1.Enabled = False
                is_analog = True
            Case 4 'MODBUS_Remote_Input
                GroupBox1.Enabled = True

                CH_Input_comboarray.Clear()
                ComboBox_CH_Input.DataSource = Nothing

                For indx = 0 To UBound(MODBUS_Remote_Inputs)
                    ' Display text and value are the same one-based number, e.g. "2" and "2".
                    CH_Input_comboarray.Add(New Combobox_selection(CStr(indx + 1), CStr(indx + 1)))
                Next indx

                ComboBox_CH_Input.DisplayMember = "DisplayString"
                ComboBox_CH_Input.DataSource = CH_Input_comboarray

                'Set input selection to first input
                ComboBox_CH_Input.SelectedIndex = 0
                is_analog = True

            ' Builds the same list from MODBUS_Remote_Inputs as case 4 but shows the digital mode
            ' settings.
            Case 5 'MODBUS_Remote_Pulse_counter
                GroupBox1.Enabled = True

                CH_Input_comboarray.Clear()
                ComboBox_CH_Input.DataSource = Nothing

                For indx = 0 To UBound(MODBUS_Remote_Inputs)
                    CH_Input_comboarray.Add(New Combobox_selection(CStr(indx + 1), CStr(indx + 1)))
                Next indx

                ComboBox_CH_Input.DisplayMember = "DisplayString"
                ComboBox_CH_Input.DataSource = CH_Input_comboarray

                'Set input selection to first input
                ComboBox_CH_Input.SelectedIndex = 0
                is_analog = False

        End Select

        'Select correct channel component (analog or digital) visible according to channel source
        If is_analog = True Then
            GroupBox_CH_DigitalModeConfig.Visible = False
            GroupBox_CH_AnalogModeConfig.Visible = True
        Else
            GroupBox_CH_DigitalModeConfig.Visible = True
            GroupBox_CH_AnalogModeConfig.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's choice, not when code sets SelectedIndex, so
    ''' rebuilding the list never writes into the channel. Source 3 stores nothing here.
    ''' </summary>
    Private Sub ComboBox_CH_Input_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CH_Input.SelectionChangeCommitted

        Dim tmp_array() As String

        'Channel input selection is only done at configtime
        If ComboBox_CH_Source.SelectedValue = 2 Or ComboBox_CH_Source.SelectedValue = 1 Then
            ' Splits the onboard value, e.g. "0,3" into board 0 and input number 3; CInt fails if
            ' the value lacks either part.
            tmp_array = Split(ComboBox_CH_Input.SelectedValue, ",")
            Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_board = CInt(tmp_array(0))
            Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_input_number = CInt(tmp_array(1))
        ElseIf ComboBox_CH_Source.SelectedValue = 4 Or ComboBox_CH_Source.SelectedValue = 5 Then
            ' MODBUS entries carry a plain one-based number, stored as is.
            Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_MODBRI_number = CInt(ComboBox_CH_Input.SelectedValue)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the mode choice of the source handler for whichever input is now selected. Detaching
    ''' or clearing the data source leaves the index at -1, and the guard skips that state.
    ''' </summary>
    Private Sub ComboBox_CH_Input_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CH_Input.SelectedIndexChanged
        'A change in selected input/source must be followed by changes in visible mode settings
        Dim use_analog As Boolean
        Dim tmp_array() As String

        If ComboBox_CH_Input.SelectedIndex <> -1 Then


            Select Case ComboBox_CH_Source.SelectedValue

                Case 2
                    'Onboard analog input selected
                    use_analog = True

                Case 1
                    'Onboard digital input selected

                    'Get input number
                    tmp_array = Split(CStr(ComboBox_CH_Input.SelectedValue), ",")

                    'Check if we need to change mode
                    If Onboard_Digital_Inputs(CInt(tmp_array(1)) - 1).Working_mode = Pulse_Counter Then
                        use_analog = True
                    Else
                        use_analog = False
                    End If

                ' Cases 3 and 4 show analog and case 5 shows digital, as in the source handler; an
                ' unlisted source leaves use_analog False.
                Case 3
                    'Internal StateSelected
                    use_analog = True
                Case 4
                    'MODBUS Remote Input
                    use_analog = True
                Case 5
                    'MODBUS Remote Pulse counter
                    use_analog = False
            End Select


            'Adjust visible moduls acording to chosen input/source

            'Select correct channel component (analog or digital) visible according to channel source
            If use_analog = True Then
                GroupBox_CH_DigitalModeConfig.Visible = False
                GroupBox_CH_AnalogModeConfig.Visible = True
            Else
                GroupBox_CH_DigitalModeConfig.Visible = True
                GroupBox_CH_AnalogModeConfig.Visible = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' Stores the new source code and resets the input to the first one: board 0, input 1 for
    ''' onboard sources, number 1 for MODBUS. This matches the index 0 that the source's
    ''' SelectedIndexChanged handler preselects in code, which never reaches the input combo's
    ''' commit handler. Source 3 leaves the input fields as they were.
    ''' </summary>
    Private Sub ComboBox_CH_Source_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_CH_Source.SelectionChangeCommitted
        'Execute when user selects a channel source
        '-----------------------------------------

        Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_config = CInt(ComboBox_CH_Source.SelectedValue)


        'Set default input for the new source
        Select Case ComboBox_CH_Source.SelectedValue
            Case 2, 1
                Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_board = 0
                Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_input_number = 1
            Case 4, 5
                Channels(ComboBox_Channel_Number.SelectedIndex).Value_source_MODBRI_number = 1
        End Select


    End Sub


    ''' <summary>
    ''' The tab is matched by its Name string, so renaming the page stops this refresh.
    ''' </summary>
    Private Sub TabControl_SystemConfig_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl_SystemConfig.Selected

        If e.TabPage.Name = "TabPage_Channels" Then
            'Trick the program to update channel display settings
            Dim tmp_number As Integer = ComboBox_Channel_Number.SelectedIndex
            ' Assigning the index it already has raises no event; going through -1 makes the
            ' channel combo raise SelectedIndexChanged twice and end on the same channel. With no
            ' channel selected both assignments are -1 and nothing fires.
            ComboBox_Channel_Number.SelectedIndex = -1
            ComboBox_Channel_Number.SelectedIndex = tmp_number
        End If


    End Sub

#End Region

#Region "System Settings Tab Alarm and Users settings"

    ''' <summary>
    ''' Edits the first selected grid row's user in Form_UserConfig; with no row selected nothing
    ''' happens. Fresh phone and email arrays are allocated on each call, so dialog edits reach
    ''' System_Users only through the copy-back on OK.
    ''' </summary>
    Private Sub Button_Edit_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Edit_User.Click

        Dim userindex As Integer
        Dim currentrow As String()
        Dim cell_index As Integer

        'Show the user window and pass on user data
        Form_UserConfig.Frm_UserCfg_user_settings.Tel_number = New String(User_Tel_Numbers_count - 1) {}
        Form_UserConfig.Frm_UserCfg_user_settings.Email_address = New String(User_Email_Address_count - 1) {}

        If Users_Grid.SelectedRows.Count > 0 Then
            ' The grid row index is used directly as the System_Users index, which relies on the
            ' rows being in the same order as the array.
            userindex = Users_Grid.SelectedRows(0).Index

            Form_UserConfig.Frm_UserCfg_user_settings.ID = System_Users(userindex).ID
            Form_UserConfig.Frm_UserCfg_user_settings.Password = System_Users(userindex).Password
            Form_UserConfig.Frm_UserCfg_user_settings.Voice_call_ID = System_Users(userindex).Voice_call_ID
            Form_UserConfig.Frm_UserCfg_user_settings.Voice_call_PIN = System_Users(userindex).Voice_call_PIN
            For cell_index = 0 To User_Tel_Numbers_count - 1
                Form_UserConfig.Frm_UserCfg_user_settings.Tel_number(cell_index) = System_Users(userindex).Tel_number(cell_index)
            Next cell_index
            For cell_index = 0 To User_Email_Address_count - 1
                Form_UserConfig.Frm_UserCfg_user_settings.Email_address(cell_index) = System_Users(userindex).Email_address(cell_index)
            Next cell_index
            Form_UserConfig.Frm_UserCfg_user_settings.Flag_voice_call_cancel_recipients = System_Users(userindex).Flag_voice_call_cancel_recipients
            Form_UserConfig.Frm_UserCfg_user_settings.Voice_call_retries = System_Users(userindex).Voice_call_retries

            ' Caption example: selected row 2 gives message 77 followed by " 3".
            Form_UserConfig.GroupBox1.Text = Multilang_Message(77) & " " & (userindex + 1).ToString

            'Show the window
            Form_UserConfig.ShowDialog()


            'Handle the user response after shiowdialog finnishes
            If Form_UserConfig.Frm_UserCfg_User_Response = 1 Then

                ' Runs only when the dialog set response 1; every field, including each phone and
                ' email slot, is copied back over the user.
                System_Users(userindex).ID = Form_UserConfig.Frm_UserCfg_user_settings.ID
                System_Users(userindex).Password = Form_UserConfig.Frm_UserCfg_user_settings.Password
                System_Users(userindex).Voice_call_ID = Form_UserConfig.Frm_UserCfg_user_settings.Voice_call_ID
                System_Users(userindex).Voice_call_PIN = Form_UserConfig.Frm_UserCfg_user_settings.Voice_call_PIN
                For cell_index = 0 To User_Tel_Numbers_count - 1
                    System_Users(userindex).Tel_number(cell_index) = Form_UserConfig.Frm_UserCfg_user_settings.Tel_number(cell_index)
                Next cell_index
                For cell_index = 0 To User_Email_Address_count - 1
                    System_Users(userindex).Email_address(cell_index) = Form_UserConfig.Frm_UserCfg_user_settings.Email_address(cell_index)
                Next cell_index
                System_Users(userindex).Flag_voice_call_cancel_recipients = Form_UserConfig.Frm_UserCfg_user_settings.Flag_voice_call_cancel_recipients
                System_Users(userindex).Voice_call_retries = Form_UserConfig.Frm_UserCfg_user_settings.Voice_call_retries

                'Update datagrid row with new values
                ReDim currentrow(10)
                ' Eleven cells, 0 to 10, in grid column order. Only the first two phone numbers
                ' and emails are shown, so both counts must be at least 2.
                currentrow(0) = CStr(userindex + 1)
                currentrow(1) = System_Users(userindex).ID
                currentrow(2) = System_Users(userindex).Password
                currentrow(3) = System_Users(userindex).Voice_call_ID
                currentrow(4) = System_Users(userindex).Voice_call_PIN
                currentrow(5) = System_Users(userindex).Tel_number(0)
                currentrow(6) = System_Users(userindex).Tel_number(1)
                currentrow(7) = System_Users(userindex).Email_address(0)
                currentrow(8) = System_Users(userindex).Email_address(1)
                ' A flag of 1 shows message 108; any other value shows message 109.
                If System_Users(userindex).Flag_voice_call_cancel_recipients = 1 Then
                    currentrow(9) = Multilang_Message(108)
                Else
                    currentrow(9) = Multilang_Message(109)
                End If
                ' Zero retries shows message 237 instead of a number; 3 shows "3".
                If System_Users(userindex).Voice_call_retries = 0 Then
                    currentrow(10) = Multilang_Message(237)
                Else
                    currentrow(10) = CStr(System_Users(userindex).Voice_call_retries)
                End If


                ' SetValues fills cells left to right; the String array is passed as Object()
                ' through array covariance.
                Users_Grid.SelectedRows(0).SetValues(CType(currentrow, Object()))
            End If

            'Free the user form
            Form_UserConfig.Close()
        End If

    End Sub

    ''' <summary>
    ''' Fills strarray(0) with the one-based channel number and appends voice, SMS and email
    ''' summaries to elements 1, 2 and 3. Nothing is cleared first, so the caller must pass at least
    ''' four elements with 1 to 3 empty or Nothing, or old text stays in front. Example with two
    ''' phone numbers: a line reads message 77, " 1: ", then message 112 and "1[" plus message 113
    ''' or 114 and "]", then " / " and the same for recipient 2.
    ''' </summary>
    Private Sub Make_Channel_Alarming_string_array(ByRef strarray() As String, ByVal channelno As Integer)
        'This sub will initialize the channel alarming summary string


        Dim alrm_event_type As Integer, recipient As Integer



        'Initialize all values
        strarray(0) = (channelno + 1).ToString

        ' The bound of the second dimension of Channel_Remote_Alarming sets how many lines each
        ' string gets, one per value of that index.
        For alrm_event_type = 0 To UBound(Channel_Remote_Alarming, 2)
            strarray(1) = strarray(1) & Multilang_Message(77) & " " & (alrm_event_type + 1).ToString & ": "
            For recipient = 0 To User_Tel_Numbers_count - 1
                If recipient > 0 Then strarray(1) = strarray(1) & " / "
                strarray(1) = strarray(1) & Multilang_Message(112) & (recipient + 1).ToString & "["
                ' Only a flag of exactly 1 shows message 113; any other value shows message 114.
                If Channel_Remote_Alarming(channelno, alrm_event_type).Voice_call_to_tel_number(recipient) = 1 Then
                    strarray(1) = strarray(1) & Multilang_Message(113) & "]"
                Else
                    strarray(1) = strarray(1) & Multilang_Message(114) & "]"
                End If
            Next
            ' Every line, including the last, ends with vbNewLine, so each finished string ends in
            ' a line break.
            strarray(1) = strarray(1) & vbNewLine

            strarray(2) = strarray(2) & Multilang_Message(77) & " " & (alrm_event_type + 1).ToString & ": "
            For recipient = 0 To User_Tel_Numbers_count - 1
                If recipient > 0 Then strarray(2) = strarray(2) & " / "
                strarray(2) = strarray(2) & Multilang_Message(112) & (recipient + 1).ToString & "["
                If Channel_Remote_Alarming(channelno, alrm_event_type).SMS_to_tel_number(recipient) = 1 Then
                    strarray(2) = strarray(2) & Multilang_Message(113) & "]"
                Else
                    strarray(2) = strarray(2) & Multilang_Message(114) & "]"
                End If
            Next
            strarray(2) = strarray(2) & vbNewLine

            strarray(3) = strarray(3) & Multilang_Message(77) & " " & (alrm_event_type + 1).ToString & ": "
            ' Email uses its own recipient count and label message 115 but the same on/off markers
            ' as the phone strings.
            For recipient = 0 To User_Email_Address_count - 1
                If recipient > 0 Then strarray(3) = strarray(3) & " / "
                strarray(3) = strarray(3) & Multilang_Message(115) & (recipient + 1).ToString & "["
                If Channel_Remote_Alarming(channelno, alrm_event_type).Email_to_address(recipient) = 1 Then
                    strarray(3) = strarray(3) & Multilang_Message(113) & "]"
                Else
                    strarray(3) = strarray(3) & Multilang_Message(114) & "]"
                End If
            Next
            strarray(3) = strarray(3) & vbNewLine
        Next alrm_event_type


    End Sub


#End Region


End Class
