' Handles settings-form events for alarm email routing, password fields and real-time clock
' options. The alarm-email button fills the shared Form_Remote_Alarming grid from
' System_Remote_Alarming and shows it modally. It writes the checkbox states back only when
' Frm_RemoteAlarm_User_Response is 1, then refreshes the first row of Alarm_System_Grid. The
' password and clock handlers copy control state into CP_User_Password, CP_Admin_Password and
' RTC_config as the user edits.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    ' Local variables
    '---------------------------------------------------------------------------

#Region "Button Click Events"

    Private Sub Button_alarm_system_email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_system_email.Click
        Dim j As Integer
        Dim k As Integer
        Dim new_line As String() = New String(2) {}
        ' ch_box has two slots, matching the two email columns each grid row receives.
        Dim ch_box(1) As Boolean

        Form_Remote_Alarming.Text = GroupBox50.Text
        Form_Remote_Alarming.GroupBox1.Text = ""
        Form_Remote_Alarming.Label1.Text = Multilang_Message(123)
        Form_Remote_Alarming.RA_Grid.Rows.Clear()
        Form_Remote_Alarming.RA_Grid.Columns(1).HeaderText = Multilang_Message(120) & " 1"
        Form_Remote_Alarming.RA_Grid.Columns(2).HeaderText = Multilang_Message(120) & " 2"

        For j = 0 To UBound(System_Remote_Alarming)
            ' Read configuration
            For k = 0 To User_Email_Address_count - 1
                If System_Remote_Alarming(j).Email_to_address(k) = 1 Then
                    ch_box(k) = True
                Else
                    ch_box(k) = False
                End If
            Next k
            ' One row per alarm entry, numbered from 1, so entry j = 0 shows "1", followed by its
            ' two address checkboxes.
            Form_Remote_Alarming.RA_Grid.Rows.Add((j + 1).ToString, ch_box(0), ch_box(1))
        Next j
        Form_Remote_Alarming.ShowDialog()
        If Form_Remote_Alarming.Frm_RemoteAlarm_User_Response = 1 Then
            For j = 0 To UBound(System_Remote_Alarming)
                ' Read configuration
                For k = 0 To User_Email_Address_count - 1
                    ' Cell k + 1 is used because cell 0 holds the entry number, and row j matches
                    ' entry j because the rows were added in array order above.
                    If CType(Form_Remote_Alarming.RA_Grid.Rows(j).Cells(k + 1).Value, Boolean) Then
                        System_Remote_Alarming(j).Email_to_address(k) = 1
                    Else
                        System_Remote_Alarming(j).Email_to_address(k) = 0
                    End If
                Next k
            Next j
            ' Rebuilds the three-element summary from the updated configuration so the main grid
            ' shows the new routing.
            Make_System_Alarming_string_array(new_line)
            Alarm_System_Grid.Rows(0).SetValues(new_line)
        End If
        Form_Remote_Alarming.Close()

    End Sub
#End Region

    
#Region "Textbox Events"

    Private Sub TextBox_user_password_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_user_password.TextChanged
        ' Clearing the confirmation box forces the user to retype it whenever the password
        ' changes.
        TextBox_user_passwordretype.Text = ""
        CP_User_Password = TextBox_user_password.Text
    End Sub
    Private Sub TextBox_admin_password_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_admin_password.TextChanged
        TextBox_admin_passwordretype.Text = ""
        CP_Admin_Password = TextBox_admin_password.Text
    End Sub

#End Region
#Region "Checkbox sub"
    Private Sub CheckBox_RTC_enableDST_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RTC_enableDST.CheckStateChanged
        If CheckBox_RTC_enableDST.Checked = True Then
            ' The flag is stored as 1 or 0 rather than as a Boolean.
            RTC_config.Flag_Follow_DST = 1
        Else
            RTC_config.Flag_Follow_DST = 0
        End If
    End Sub

    Private Sub CheckBox_RTC_setfrompc_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_RTC_setfrompc.CheckedChanged
        If CheckBox_RTC_setfrompc.Checked = True Then
            ' The Integer 0 converts to False. Emptying the boxes means unchecking later
            ' re-enables them without restoring the old date and time.
            MaskedTextBox_RTC_date.Enabled = 0
            MaskedTextBox_RTC_date.Text = ""
            MaskedTextBox_RTC_time.Enabled = 0
            MaskedTextBox_RTC_time.Text = ""
        Else
            MaskedTextBox_RTC_date.Enabled = 1
            MaskedTextBox_RTC_time.Enabled = 1
        End If

    End Sub

#End Region


End Class
