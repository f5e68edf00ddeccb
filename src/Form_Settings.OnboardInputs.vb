' Keeps the onboard digital inputs, analog inputs and internal temperature sensor settings in step
' with the Settings form's controls. Choosing an input number copies that entry of
' Onboard_Digital_Inputs or Onboard_Analog_Inputs into the controls. Each control's change handler
' then writes its value back into the entry at the number combo's SelectedIndex, so most handlers
' expect an input to be selected first. Radio-button groups are read back by scanning their arrays
' for the first checked button and storing its Tag. The type combos also enable or disable the
' group boxes that apply to the chosen mode.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox_Onboard_Digital_Input_Number_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Onboard_Digital_Input_Number.SelectedIndexChanged
        ' Loads the chosen input into the controls. Any Enabled value other than 0 shows as
        ' enabled. Setting Checked raises CheckedChanged when the state flips, which writes
        ' Enabled back and toggles GroupBox16.
        If Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Enabled = 0 Then
            CheckBox_DI_Enabled.Checked = False
        Else
            CheckBox_DI_Enabled.Checked = True
        End If

        ' Finds the type item whose SettingValue equals the stored Working_mode; selecting it
        ' raises the type handler when the index changes, which stores the same mode and sets
        ' which boxes are enabled. If no item matches, the previous type stays shown.
        For i = 0 To ComboBox_Onboard_Digital_Input_Type.Items.Count - 1
            If CType(ComboBox_Onboard_Digital_Input_Type.Items.Item(i), Combobox_selection).SettingValue = Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Working_mode Then
                ComboBox_Onboard_Digital_Input_Type.SelectedIndex = i
                Exit For
            End If
        Next

        ' Only a stored 1 shows as inverted. Any other value shows unchecked, and it is rewritten
        ' as 0 only if the box's state actually flips.
        If Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).State_mode_settings.StateInversion = 1 Then
            CheckBox_DI_ApplyInversion.Checked = True
        Else
            CheckBox_DI_ApplyInversion.Checked = False
        End If


        ' Checks the radio whose Tag equals the stored Pulse_Edge; if no Tag matches, whichever
        ' radio was checked before stays checked.
        For i = 0 To UBound(Onboard_DI_Pulseedgedetection_radiobarray)
            If Onboard_DI_Pulseedgedetection_radiobarray(i).Tag = Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Counter_mode_settings.Pulse_Edge Then
                Onboard_DI_Pulseedgedetection_radiobarray(i).Checked = True
                Exit For
            End If
        Next

        ' Assigning Text raises TextChanged, which writes the same numeric value straight back.
        TextBox_DI_Value_Per_Counter_Unit.Text = Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Counter_mode_settings.Value_per_count
    End Sub

    Private Sub CheckBox_DI_Enabled_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_DI_Enabled.CheckedChanged
        ' Enabled is stored as 1 or 0 here, even though loading treats any nonzero value as
        ' enabled.
        If CheckBox_DI_Enabled.Checked = True Then
            Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Enabled = 1
            GroupBox16.Enabled = True
        Else
            Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Enabled = 0
            GroupBox16.Enabled = False
        End If
    End Sub

    Private Sub ComboBox_Onboard_Digital_Input_Type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Onboard_Digital_Input_Type.SelectedIndexChanged
        ' Only this handler and its analog counterpart check for a missing selection, so they can
        ' run while the number combo is still at -1.
        If ComboBox_Onboard_Digital_Input_Number.SelectedIndex >= 0 Then Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Working_mode = ComboBox_Onboard_Digital_Input_Type.SelectedValue
        ' Mode 1 allows inversion and disables both counter boxes; mode 2 does the reverse. Any
        ' other value leaves the controls as they were.
        Select Case ComboBox_Onboard_Digital_Input_Type.SelectedValue
            Case 1
                CheckBox_DI_ApplyInversion.Enabled = True
                GroupBox17.Enabled = False
                GroupBox18.Enabled = False
            Case 2
                CheckBox_DI_ApplyInversion.Enabled = False
                GroupBox17.Enabled = True
                GroupBox18.Enabled = True
        End Select
    End Sub

    Private Sub CheckBox_DI_ApplyInversion_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_DI_ApplyInversion.CheckStateChanged
        If CheckBox_DI_ApplyInversion.Checked Then
            Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).State_mode_settings.StateInversion = 1
        Else
            Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).State_mode_settings.StateInversion = 0
        End If
    End Sub

    Private Sub TextBox_DI_Value_Per_Counter_Unit_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_DI_Value_Per_Counter_Unit.TextChanged
        ' Text that is not numeric, such as an empty box while the user retypes, is skipped, so
        ' the last numeric value stays stored. Typing "2.5" stores 2, then "2.", then 2.5.
        If IsNumeric(TextBox_DI_Value_Per_Counter_Unit.Text) Then Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Counter_mode_settings.Value_per_count = TextBox_DI_Value_Per_Counter_Unit.Text
    End Sub

    ''' <summary>
    ''' The checked pulse-edge radio is copied into the selected input when a radio's checked state
    ''' changes or the pointer leaves GroupBox17. The first checked button wins, and if none is
    ''' checked the stored edge stays unchanged.
    ''' </summary>
    Private Sub GroupBox17_MouseLeave(sender As System.Object, e As System.EventArgs) Handles GroupBox17.MouseLeave
        ' Only the first checked radio is stored, and the loop then leaves the method.
        For i = 0 To UBound(Onboard_DI_Pulseedgedetection_radiobarray)
            If Onboard_DI_Pulseedgedetection_radiobarray(i).Checked Then
                Onboard_Digital_Inputs(ComboBox_Onboard_Digital_Input_Number.SelectedIndex).Counter_mode_settings.Pulse_Edge = Onboard_DI_Pulseedgedetection_radiobarray(i).Tag
                Exit Sub
            End If
        Next
    End Sub

    Private Sub ComboBox_Onboard_Analog_Input_Number_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Onboard_Analog_Input_Number.SelectedIndexChanged
        If Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Enabled = 0 Then
            CheckBox_AI_Enabled.Checked = False
        Else
            CheckBox_AI_Enabled.Checked = True
        End If

        For i = 0 To ComboBox_Onboard_Analog_Input_Type.Items.Count - 1
            ' Same lookup as for the digital type, matched against Sensor_type.
            If CType(ComboBox_Onboard_Analog_Input_Type.Items.Item(i), Combobox_selection).SettingValue = Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Sensor_type Then
                ComboBox_Onboard_Analog_Input_Type.SelectedIndex = i
                Exit For
            End If
        Next

        ' Assigning these texts raises their TextChanged handlers, which write the same values
        ' back.
        TextBox_AI_transducer_min.Text = Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Transducer_settings.Range_min
        TextBox_AI_transducer_max.Text = Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Transducer_settings.Range_max

        ' If no radio's Tag equals the stored units, the earlier choice stays checked.
        For i = 0 To UBound(Onboard_AI_TemperatureUnits_radiobarray)
            If Onboard_AI_TemperatureUnits_radiobarray(i).Tag = Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Temperature_settings.Temperature_units Then
                Onboard_AI_TemperatureUnits_radiobarray(i).Checked = True
                Exit For
            End If
        Next

        ' Shows the message text, then used/max points; with 3 points and a maximum of 10 the
        ' suffix reads " 3/10".
        Label_Cal_Points.Text = Publics.Multilang_Message(66, Nothing) & " " & Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Calibration_points_count & "/" & Calibration_Points_max_count
    End Sub

    Private Sub ComboBox_Onboard_Analog_Input_Type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Onboard_Analog_Input_Type.SelectedIndexChanged
        If ComboBox_Onboard_Analog_Input_Number.SelectedIndex >= 0 Then Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Sensor_type = ComboBox_Onboard_Analog_Input_Type.SelectedValue
        ' Types 1 to 9 and 12 enable GroupBox11, whose temperature units are read back on
        ' MouseLeave, and disable GroupBox10; types 10 and 11 do the reverse. Other values change
        ' neither box.
        Select Case ComboBox_Onboard_Analog_Input_Type.SelectedValue
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 12
                GroupBox10.Enabled = False
                GroupBox11.Enabled = True
            Case 10, 11
                GroupBox10.Enabled = True
                GroupBox11.Enabled = False
        End Select
    End Sub

    Private Sub TextBox_AI_transducer_min_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_AI_transducer_min.TextChanged
        ' Each bound is written on its own as soon as its text is numeric. No comparison with the
        ' other bound is made.
        If IsNumeric(TextBox_AI_transducer_min.Text) Then Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Transducer_settings.Range_min = TextBox_AI_transducer_min.Text
    End Sub

    Private Sub TextBox_AI_transducer_max_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_AI_transducer_max.TextChanged
        If IsNumeric(TextBox_AI_transducer_max.Text) Then Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Transducer_settings.Range_max = TextBox_AI_transducer_max.Text
    End Sub

    ''' <summary>
    ''' As with the pulse edge, the temperature units reach the selected analog input when a radio
    ''' changes or on MouseLeave of GroupBox11.
    ''' </summary>
    Private Sub GroupBox11_MouseLeave(sender As System.Object, e As System.EventArgs) Handles GroupBox11.MouseLeave
        For i = 0 To UBound(Onboard_AI_TemperatureUnits_radiobarray)
            If Onboard_AI_TemperatureUnits_radiobarray(i).Checked Then
                Onboard_Analog_Inputs(ComboBox_Onboard_Analog_Input_Number.SelectedIndex).Temperature_settings.Temperature_units = Onboard_AI_TemperatureUnits_radiobarray(i).Tag
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' The internal sensor's units are stored when a radio changes or the pointer leaves GroupBox23.
    ''' </summary>
    Private Sub GroupBox23_MouseLeave(sender As System.Object, e As System.EventArgs) Handles GroupBox23.MouseLeave
        ' The internal sensor is a single record, so unlike the arrays above no input selection is
        ' needed.
        For i = 0 To UBound(Onboard_TS_TemperatureUnits_radiobarray)
            If Onboard_TS_TemperatureUnits_radiobarray(i).Checked Then
                Onboard_Temperature_Sensor.Temperature_units = Onboard_TS_TemperatureUnits_radiobarray(i).Tag
                Exit Sub
            End If
        Next
    End Sub

    Private Sub TextBox_OTS_offset_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox_OTS_offset.TextChanged
        ' IsNumeric returns a Boolean, so comparing it with 0 is true for non-numeric text. OrElse
        ' then skips the numeric comparison with 0, which runs only on numeric text. Empty,
        ' non-numeric or zero text clears all calibration points.
        If IsNumeric(TextBox_OTS_offset.Text) = 0 OrElse TextBox_OTS_offset.Text = 0 Then 'text <> number
            Onboard_Temperature_Sensor.Calibration_points_count = 0
        Else
            ' A nonzero offset becomes one calibration point mapping a system value of 0 to the
            ' offset. For example, "1.5" gives count 1 and the point (0, 1.5).
            Onboard_Temperature_Sensor.Calibration_points_count = 1
            Onboard_Temperature_Sensor.Calibration_points(0).Corrected_val = TextBox_OTS_offset.Text
            Onboard_Temperature_Sensor.Calibration_points(0).System_val = 0
        End If
    End Sub

End Class
