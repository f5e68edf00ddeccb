' Edits three groups of settings: MODBUS remote inputs, the split of recording memory into blocks,
' and the voice messages for each channel. Picking a remote input number copies that input's
' record from MODBUS_Remote_Inputs into the controls. Each control's change handler then writes
' back into the record at whatever index ComboBox_MODBUS_RI_Number selects at that moment, so that
' selection decides which input an edit lands in. Calibration points for remote and onboard analog
' inputs both go through Edit_Calibration_Points, which passes them to Form_Cal_Points and back.
' Memory grid edits are checked cell by cell, stored in Recording_Memory_Config and summed against
' Recording_Memory_Blocks_count, while the voice buttons keep what frm_voice_description returns
' only when it closes with OK.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox_MODBUS_RI_Number_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RI_Number.SelectedIndexChanged

        ' Enabled is stored as 1 or 0, and any nonzero value checks the box. When Checked actually
        ' changes, the checkbox handler runs, writes 1 or 0 back into this record and switches
        ' GroupBox69 to match.
        If ((MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Enabled) = False) Then
            CheckBox_MODBUS_RI_Enabled.Checked = False
        Else
            CheckBox_MODBUS_RI_Enabled.Checked = True
        End If

        ' Each combo is matched by comparing every item's SettingValue with the stored value, so
        ' all items must be Combobox_selection objects. If no item matches, the combo keeps the
        ' previous input's selection and raises no change event. A changed SelectedIndex runs that
        ' combo's handler, which writes SelectedValue into the record of the input now selected.
        For index As Integer = 0 To ComboBox_MODBUS_RI_Protocol.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RI_Protocol.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Protocol) Then
                ComboBox_MODBUS_RI_Protocol.SelectedIndex = index
                Exit For
            End If
        Next

        ' Assigning Text runs the TextChanged handler only when the text differs from what is
        ' shown, and that handler clamps the value before storing it. A stored slave address of 0,
        ' once shown, is written back as 1.
        TextBox_MODBUS_RI_Serial_Slave_Address.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Serial_Slave_Address.ToString
        TextBox_MODBUS_RI_Register_Address.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Register_Address.ToString

        For index As Integer = 0 To ComboBox_MODBUS_RI_Word_Order.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RI_Word_Order.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Word_Order) Then
                ComboBox_MODBUS_RI_Word_Order.SelectedIndex = index
                Exit For
            End If
        Next

        For index As Integer = 0 To ComboBox_MODBUS_RI_Value_Type.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RI_Value_Type.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Value_Type) Then
                ComboBox_MODBUS_RI_Value_Type.SelectedIndex = index
                Exit For
            End If
        Next

        ' Any value other than False or 0 checks the sensor fault detection box.
        If ((MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sensor_fault_detection_flag) = False) Then
            CheckBox_MODBUS_RI_SFD_Enabled.Checked = False
        Else
            CheckBox_MODBUS_RI_SFD_Enabled.Checked = True
        End If


        ' These sensor fault detection values go into the text boxes by implicit conversion to
        ' string.
        TextBox_MODBUS_RI_SFD_Register_Address.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_address

        For index As Integer = 0 To ComboBox_MODBUS_RI_SFD_Command.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RI_SFD_Command.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_command) Then
                ComboBox_MODBUS_RI_SFD_Command.SelectedIndex = index
                Exit For
            End If
        Next

        TextBox_MODBUS_RI_SFD_CMD_COIL_Quantity.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_cmd_coil_quantity
        TextBox_MODBUS_RI_SFD_Register_Mask.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_register_mask
        TextBox_MODBUS_RI_SFD_Register_Value.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).sfd_register_value

        ' The analog and digital sections are both filled whatever the value type is. Only the
        ' group boxes switched by the value type handler decide which section the user sees.
        For index As Integer = 0 To ComboBox_MODBUS_RAI_Command.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RAI_Command.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Analog_Settings.Command) Then
                ComboBox_MODBUS_RAI_Command.SelectedIndex = index
                Exit For
            End If
        Next

        For index As Integer = 0 To ComboBox_MODBUS_RAI_Register_Data_Type.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RAI_Register_Data_Type.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Analog_Settings.Register_Data_Type) Then
                ComboBox_MODBUS_RAI_Register_Data_Type.SelectedIndex = index
                Exit For
            End If
        Next

        ' Shows message 66 followed by "count/maximum", so a later dialog edit must refresh this
        ' label the same way.
        Label_MODBUS_RAI_Cal_Points.Text = Multilang_Message(66) & " " & MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Analog_Settings.Calibration_points_count & "/" & Calibration_Points_max_count


        For index As Integer = 0 To ComboBox_MODBUS_RDI_Command.Items.Count - 1
            If (DirectCast(ComboBox_MODBUS_RDI_Command.Items(index), Combobox_selection).SettingValue = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Command) Then
                ComboBox_MODBUS_RDI_Command.SelectedIndex = index
                Exit For
            End If
        Next

        TextBox_MODBUS_RDI_CMD_COIL_Quantity.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Cmd_coil_quantity
        TextBox_MODBUS_RDI_Register_Mask.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Register_mask
        TextBox_MODBUS_RDI_Register_Value.Text = MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Register_value

        ' Only a flag of exactly 1 checks the box; every other value clears it.
        If (MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Invert_Input_State_flag = 1) Then
            CheckBox_MODBUS_RDI_State_inversion.Checked = True
        Else
            CheckBox_MODBUS_RDI_State_inversion.Checked = False
        End If

    End Sub

    Private Sub ComboBox_MODBUS_RI_Protocol_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RI_Protocol.SelectedIndexChanged
        ' SelectedIndex is -1 when no input is selected, and indexing the array with it would
        ' fail. This guard is also what lets the loader set up combos before any input has been
        ' chosen.
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Protocol = ComboBox_MODBUS_RI_Protocol.SelectedValue
        End If

    End Sub

    Private Sub TextBox_MODBUS_RI_Serial_Slave_Address_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_RI_Serial_Slave_Address.TextChanged
        ' IsNumeric skips text that is partly typed or not a number, so the stored address keeps
        ' its last good value. CInt rounds fractions to the nearest even integer, so "2.5" gives
        ' 2.
        If (IsNumeric(TextBox_MODBUS_RI_Serial_Slave_Address.Text) = True) Then
            Dim Value_temp As Integer = 0
            Value_temp = CInt(TextBox_MODBUS_RI_Serial_Slave_Address.Text)
            ' Clamped to 1..255 so CByte cannot overflow: "0" stores 1, "300" stores 255 and "17"
            ' stores 17. The text box still shows what was typed.
            If (Value_temp < 1) Then
                Value_temp = 1
            ElseIf (Value_temp > &HFF) Then
                Value_temp = &HFF
            End If
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Serial_Slave_Address = CByte(Value_temp)
        End If
    End Sub

    Private Sub TextBox_MODBUS_RI_Register_Address_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_RI_Register_Address.TextChanged
        If (IsNumeric(TextBox_MODBUS_RI_Register_Address.Text) = True) Then
            Dim Value_temp As Integer = 0
            ' Clamped to 0..65535 so CUShort cannot overflow: "70000" stores 65535 and "-5" stores
            ' 0.
            Value_temp = CInt(TextBox_MODBUS_RI_Register_Address.Text)
            If (Value_temp < 0) Then
                Value_temp = 0
            ElseIf (Value_temp > &HFFFF) Then
                Value_temp = &HFFFF
            End If
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Register_Address = CUShort(Value_temp)
        End If
    End Sub

    Private Sub ComboBox_MODBUS_RI_Word_Order_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RI_Word_Order.SelectedIndexChanged
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Word_Order = ComboBox_MODBUS_RI_Word_Order.SelectedValue
        End If
    End Sub

    Private Sub ComboBox_MODBUS_RI_Value_Type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RI_Value_Type.SelectedIndexChanged
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Value_Type = ComboBox_MODBUS_RI_Value_Type.SelectedValue
        End If

        ' Value 0 shows GroupBox76 and hides GroupBox82, value 1 does the reverse, and any other
        ' value leaves both as they are. This runs even when no input is selected, so the layout
        ' follows the combo alone.
        Select Case ComboBox_MODBUS_RI_Value_Type.SelectedValue
            Case 0
                GroupBox82.Visible = False
                GroupBox76.Visible = True
            Case 1
                GroupBox82.Visible = True
                GroupBox76.Visible = False
        End Select
    End Sub

    Private Sub ComboBox_MODBUS_RAI_Command_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RAI_Command.SelectedIndexChanged
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Analog_Settings.Command = ComboBox_MODBUS_RAI_Command.SelectedValue
        End If
    End Sub

    Private Sub ComboBox_MODBUS_RAI_Register_Data_Type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RAI_Register_Data_Type.SelectedIndexChanged
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Analog_Settings.Register_Data_Type = ComboBox_MODBUS_RAI_Register_Data_Type.SelectedValue
        End If
    End Sub

    Private Sub CheckBox_MODBUS_RI_Enabled_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_MODBUS_RI_Enabled.CheckedChanged
        ' Enabled is written as 1 or 0, matching the nonzero test the loader uses. GroupBox69 is
        ' enabled only while the input is enabled.
        If (CheckBox_MODBUS_RI_Enabled.Checked = True) Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Enabled = 1
            GroupBox69.Enabled = True
        Else
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Enabled = 0
            GroupBox69.Enabled = False
        End If

    End Sub

    Private Sub Button_MODBUS_RAI_CalPoints_Config_Click(sender As System.Object, e As System.EventArgs) Handles Button_MODBUS_RAI_CalPoints_Config.Click
        ' The dialog title uses message 128 and the 1-based input number, so index 0 shows as 1.
        Dim index As Integer = ComboBox_MODBUS_RI_Number.SelectedIndex

        ' Calibration_points_count goes in ByRef, so the line below reads the count the user
        ' accepted. The label is left alone when the dialog is not accepted.
        If Edit_Calibration_Points(Multilang_Message(128) & " " & (index + 1).ToString, MODBUS_Remote_Inputs(index).Analog_Settings.Calibration_points_count, MODBUS_Remote_Inputs(index).Analog_Settings.Calibration_points) Then
            Label_MODBUS_RAI_Cal_Points.Text = Multilang_Message(66) & " " & MODBUS_Remote_Inputs(index).Analog_Settings.Calibration_points_count & "/" & Calibration_Points_max_count
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Onboard analog inputs reuse the same helper, with message 65 in the title and their own
        ' label.
        Dim index As Integer = ComboBox_Onboard_Analog_Input_Number.SelectedIndex

        If Edit_Calibration_Points(Multilang_Message(65) & " " & (index + 1).ToString, Onboard_Analog_Inputs(index).Calibration_points_count, Onboard_Analog_Inputs(index).Calibration_points) Then
            Label_Cal_Points.Text = Publics.Multilang_Message(66, Nothing) & " " & Onboard_Analog_Inputs(index).Calibration_points_count & "/" & Calibration_Points_max_count
        End If
    End Sub

    ''' <summary>
    ''' Edits one input's calibration points in Form_Cal_Points under the given title. Points are
    ''' copied back only when the dialog reports 1, and True is returned then; any other response
    ''' leaves the stored count and points unchanged.
    ''' </summary>
    Private Function Edit_Calibration_Points(ByVal title As String, ByRef points_count As Byte, ByVal points() As AI_cal_point) As Boolean
        Dim index As Integer = 0
        Dim accepted As Boolean

        ' The dialog works on copies: its count and a fresh array with room for the maximum number
        ' of points. Points added in the dialog therefore never touch the caller's array before
        ' they are accepted.
        Form_Cal_Points.Frm_Cal_Points_Calpointcount = points_count

        ReDim Form_Cal_Points.Frm_Cal_Points_Calibration_Points(Calibration_Points_max_count - 1)

        ' Copying the first points_count entries requires that points holds at least that many
        ' elements and that points_count is no more than Calibration_Points_max_count. The guard
        ' skips the loop when there are no points.
        If (points_count > 0) Then
            For index = 0 To points_count - 1
                Form_Cal_Points.Frm_Cal_Points_Calibration_Points(index) = points(index)
            Next
        End If

        Form_Cal_Points.GroupBox1.Text = title

        Form_Cal_Points.ShowDialog()

        ' Only a response of exactly 1 counts as accepted.
        accepted = (Form_Cal_Points.Frm_Cal_Points_User_Response = 1)
        If accepted Then
            points_count = Form_Cal_Points.Frm_Cal_Points_Calpointcount

            ' points is passed ByVal, but an array is a reference, so these element writes change
            ' the caller's stored array in place. The caller's array must have room for the
            ' accepted count.
            If (points_count > 0) Then
                For index = 0 To points_count - 1
                    points(index) = Form_Cal_Points.Frm_Cal_Points_Calibration_Points(index)
                Next
            End If
        End If

        ' Close runs after the dialog's values have been read, so its fields are never read after
        ' it is closed.
        Form_Cal_Points.Close()
        Return accepted
    End Function

    Private Sub TextBox_MODBUS_RAI_Error_Value_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_MODBUS_RAI_Error_Value.TextChanged
        ' Only numeric text is stored, so clearing the box or typing a non-number keeps the
        ' previous error value. That value is shared by all remote analog inputs.
        If (IsNumeric(TextBox_MODBUS_RAI_Error_Value.Text) = True) Then
            MODBUS_Remote_Analog_Input_Error_Value = TextBox_MODBUS_RAI_Error_Value.Text
        End If
    End Sub

    Private Sub ComboBox_MODBUS_RDI_Command_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RDI_Command.SelectedIndexChanged
        ' Same guard as the other remote input combos, so a combo being filled before any input is
        ' selected writes nothing.
        If ComboBox_MODBUS_RI_Number.SelectedIndex >= 0 Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Command = ComboBox_MODBUS_RDI_Command.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' The selected index is the error state shared by all remote digital inputs.
    ''' </summary>
    Private Sub ComboBox_MODBUS_RDI_Error_State_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_MODBUS_RDI_Error_State.SelectedIndexChanged
        MODBUS_Remote_Digital_Input_Error_State = ComboBox_MODBUS_RDI_Error_State.SelectedIndex
    End Sub

    Private Sub CheckBox_MODBUS_RDI_State_inversion_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_MODBUS_RDI_State_inversion.CheckStateChanged
        ' The inversion flag is stored as 1 or 0, the same values the loader tests with "= 1".
        If (CheckBox_MODBUS_RDI_State_inversion.Checked = True) Then
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Invert_Input_State_flag = 1
        Else
            MODBUS_Remote_Inputs(ComboBox_MODBUS_RI_Number.SelectedIndex).Digital_Settings.Invert_Input_State_flag = 0
        End If

    End Sub

    ''' <summary>
    ''' Cleans up the edited cell, then copies it into Recording_Memory_Config. Empty text, text that
    ''' is not a whole number and negative values become "0", and 1 becomes "2", so an allocation is
    ''' either zero or at least two blocks. Each correction assigns the cell again, which raises this
    ''' event once more with the corrected value.
    ''' </summary>
    Private Sub DataGridView_Memory_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_Memory.CellValueChanged
        If (DataGridView_Memory.CurrentCell IsNot Nothing) Then
            Dim Test_Error As Boolean
            ' TryParse with Nothing as its result only checks the text. Nothing, "", "abc" and
            ' "1.5" all count as errors and become "0".
            If (DataGridView_Memory.CurrentCell.Value IsNot Nothing) AndAlso (Int32.TryParse(DataGridView_Memory.CurrentCell.Value.ToString, Nothing)) Then
                Test_Error = False
            Else
                Test_Error = True
            End If

            ' When a value is invalid, the totals are not refreshed on this pass. The nested event
            ' raised by writing "0" passes the check and refreshes them.
            If (Test_Error = True) Then
                DataGridView_Memory.CurrentCell.Value = "0"
            Else
                ' Example: typing 1 sets the cell to "2", and the nested event stores 2 and
                ' refreshes the totals. This outer pass then carries on and stores the cell's
                ' current value again, which is also 2. A value of 5 passes through unchanged.
                If (Int32.Parse(DataGridView_Memory.CurrentCell.Value) < 0) Then
                    DataGridView_Memory.CurrentCell.Value = "0"
                ElseIf (Int32.Parse(DataGridView_Memory.CurrentCell.Value) = 1) Then
                    DataGridView_Memory.CurrentCell.Value = "2"
                End If
                Update_Records_Memory_Totals()
            End If

            ' Row 0 is the system row and always stores column 2, whichever column was edited.
            ' Other rows map to channel row index minus 1. Column 1 sets the records blocks and
            ' any other column sets the events blocks, so editing row 3 column 1 sets
            ' Channel_Records_Blocks(2).
            If (DataGridView_Memory.CurrentRow.Index = 0) Then
                'SYSTEM
                Recording_Memory_Config.System_Events_Blocks = Int32.Parse(DataGridView_Memory.Rows(0).Cells(2).Value.ToString)
            ElseIf (DataGridView_Memory.CurrentCellAddress.X = 1) Then
                'Channels Records
                Recording_Memory_Config.Channel_Records_Blocks(DataGridView_Memory.CurrentRow.Index - 1) = Int32.Parse(DataGridView_Memory.Rows(DataGridView_Memory.CurrentRow.Index).Cells(1).Value.ToString)
            Else
                'Channels Events
                Recording_Memory_Config.Channel_Events_Blocks(DataGridView_Memory.CurrentRow.Index - 1) = Int32.Parse(DataGridView_Memory.Rows(DataGridView_Memory.CurrentRow.Index).Cells(2).Value.ToString)
            End If
        End If
    End Sub

    Private Sub DataGridView_Memory_RowsAdded(sender As System.Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView_Memory.RowsAdded
        ' Adding rows changes the sums, so the totals and their colour are recomputed here as well
        ' as after each valid edit.
        Update_Records_Memory_Totals()
    End Sub

    ''' <summary>
    ''' Sums column 1 and column 2 over every row, including the system row, and compares the sum
    ''' with Recording_Memory_Blocks_count. Every row that holds values must hold integer text in
    ''' both columns, or the parse throws.
    ''' </summary>
    Private Sub Update_Records_Memory_Totals()
        Dim index As Integer
        Dim Res_Rec_total As Integer = 0
        Dim Res_Evt_total As Integer = 0
        Dim translation(0) As String

        For index = 0 To DataGridView_Memory.Rows.Count - 1
            ' Mono raises RowsAdded before it fills the new row, so that row adds nothing yet.
            If DataGridView_Memory.Rows(index).Cells(1).Value Is Nothing Then Continue For
            ' A row whose column 1 is filled must also have column 2 filled, or reading column 2
            ' fails.
            Res_Rec_total += Int32.Parse(DataGridView_Memory.Rows(index).Cells(1).Value.ToString)
            Res_Evt_total += Int32.Parse(DataGridView_Memory.Rows(index).Cells(2).Value.ToString)
        Next

        ' Label36 shows the records total and Label37 the events total. Label38 shows their sum
        ' over the number of available blocks.
        Label36.Text = Res_Rec_total.ToString
        Label37.Text = Res_Evt_total.ToString
        Label38.Text = "= " & (Res_Rec_total + Res_Evt_total).ToString & "/" & Recording_Memory_Blocks_count.ToString


        ' Example with 100 available blocks: a sum of 90 turns the label blue and adds message 129
        ' with "10". A sum of 110 turns it red and adds message 130 with "10". A sum of exactly
        ' 100 turns it black with no message.
        If (Res_Rec_total + Res_Evt_total) < Recording_Memory_Blocks_count Then
            Label38.ForeColor = Color.Blue
            translation(0) = (Recording_Memory_Blocks_count - (Res_Rec_total + Res_Evt_total)).ToString
            Label38.Text = Label38.Text & " " & Multilang_Message(129, translation)
        ElseIf (Res_Rec_total + Res_Evt_total) > Recording_Memory_Blocks_count Then
            Label38.ForeColor = Color.Red
            translation(0) = ((Res_Rec_total + Res_Evt_total) - Recording_Memory_Blocks_count).ToString
            Label38.Text = Label38.Text & " " & Multilang_Message(130, translation)
        Else
            Label38.ForeColor = Color.Black
        End If

    End Sub


    Private Sub CheckBox_Memory_Change_Config_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_Memory_Change_Config.CheckedChanged

        ' The memory group can only be edited while this box is checked, and PictureBox4 and
        ' Label32 are shown only then.
        If (CheckBox_Memory_Change_Config.Checked = True) Then
            PictureBox4.Visible = True
            Label32.Visible = True
            GroupBox84.Enabled = True
        Else
            PictureBox4.Visible = False
            Label32.Visible = False
            GroupBox84.Enabled = False
        End If

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' Closes the form directly; the settings edited above are already in their stores, since
        ' every handler writes as soon as its control changes.
        Me.Close()
    End Sub



    Private Sub Button_Ch_Voice_Call_Label_Click(sender As System.Object, e As System.EventArgs) Handles Button_Ch_Voice_Call_Label.Click
        Dim translation() As String

        ' The same type and language 1 are passed to Convert_VoiceMsg_Setting_to_String below,
        ' so change them together.
        frm_voice_description.Voice_Message_Type = VoiceMsgType_VOCABULARY
        frm_voice_description.Voice_Message_Language = 1
        ' The dialog starts from the channel's stored setting string and edits its own copy, so
        ' cancelling leaves Label_voice unchanged.
        frm_voice_description.Voice_Message_Setting_String = Channels(ComboBox_Channel_Number.SelectedIndex).Label_voice
        frm_voice_description.Text = Multilang_Message(211) 'Channel's phone message

        ' The caption is message 71 and the 1-based channel number. When the channel has a name,
        ' it also gets "    /    ", message 72, ": " and the name, so index 2 named Pump reads
        ' "<71> 3    /    <72>: Pump".
        Dim Group_Text As String = Multilang_Message(71) & " " & (ComboBox_Channel_Number.SelectedIndex + 1)
        If (TextBox_CH_Name.Text <> "") Then

            ReDim translation(4)
            translation(0) = Group_Text
            translation(1) = "    /    "
            translation(2) = Multilang_Message(72)
            translation(3) = ": "
            translation(4) = TextBox_CH_Name.Text

            Group_Text = String.Concat(translation)
        End If
        frm_voice_description.GroupBox5.Text = Group_Text


        ' Only OK stores the string and refreshes the label beside the button; any other result
        ' discards the dialog's edit.
        If (frm_voice_description.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Label_voice = frm_voice_description.Voice_Message_Setting_String
            Label_Ch_Voice_Call_Label.Text = Convert_VoiceMsg_Setting_to_String(VoiceMsgType_VOCABULARY, 1, frm_voice_description.Voice_Message_Setting_String)
        End If

    End Sub

    Private Sub Button_Ch_Analog_Voice_Call_Units_Click(sender As System.Object, e As System.EventArgs) Handles Button_Ch_Analog_Voice_Call_Units.Click
        Dim translation() As String

        ' Keep the type equal to the first argument of Convert_VoiceMsg_Setting_to_String below.
        frm_voice_description.Voice_Message_Type = VoiceMsgType_ANALOG_UNITS_DESCRIPTION
        frm_voice_description.Voice_Message_Language = 1
        ' Uses the same pattern as the label button, but reads and writes the channel's analog
        ' units voice setting.
        frm_voice_description.Voice_Message_Setting_String = Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Units_voice
        frm_voice_description.Text = Multilang_Message(212) 'Channel's phone message

        ' Builds the same caption as the label button, from the channel number and, when one is
        ' set, the channel name.
        Dim Group_Text As String = Multilang_Message(71) & " " & (ComboBox_Channel_Number.SelectedIndex + 1)
        If (TextBox_CH_Name.Text <> "") Then

            ReDim translation(4)
            translation(0) = Group_Text
            translation(1) = "    /    "
            translation(2) = Multilang_Message(72)
            translation(3) = ": "
            translation(4) = TextBox_CH_Name.Text

            Group_Text = String.Concat(translation)
        End If
        frm_voice_description.GroupBox5.Text = Group_Text


        ' As with the label button, only OK writes Units_voice and refreshes
        ' Label_Ch_Analog_Voice_Call_Units from the edited string.
        If (frm_voice_description.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
            Channels(ComboBox_Channel_Number.SelectedIndex).Analog_mode_settings.Units_voice = frm_voice_description.Voice_Message_Setting_String
            Label_Ch_Analog_Voice_Call_Units.Text = Convert_VoiceMsg_Setting_to_String(VoiceMsgType_ANALOG_UNITS_DESCRIPTION, 1, frm_voice_description.Voice_Message_Setting_String)
        End If

    End Sub

End Class
