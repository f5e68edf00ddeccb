' Sets which remote channels (voice call, SMS, email) each alarm uses, both per channel and for
' the system, and keeps the settings grids in step with those choices. Each edit handler fills the
' shared Form_Remote_Alarming dialog's RA_Grid with one checkbox row per alarm and shows it
' modally. Only when Frm_RemoteAlarm_User_Response is 1 does it write the ticks back as 1/0 flags
' into Channel_Remote_Alarming or System_Remote_Alarming. After a write, the affected grid row is
' rebuilt from those flags by a string-array builder. Copy stores one channel's flags in
' Remote_Alarming_settings_copypaste and enables Paste, which writes them onto the selected
' channel and moves the selection down one row.
Partial Public Class Form_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the three text columns of the system alarm row: voice in strarray(0), SMS in
    ''' strarray(1) and email in strarray(2). It appends rather than assigns, so each element must
    ''' start empty. A freshly declared array's Nothing elements concatenate as empty, but an array
    ''' that still holds text would get the new lines stacked onto the old ones.
    ''' </summary>
    Private Sub Make_System_Alarming_string_array(ByRef strarray() As String)
        '--------------------------------------------------------------------
        'contruct the alarm voice, sms and email strings

        Dim Alm As Integer
        Dim AlmS As Integer

        ' One pass per system alarm, and each pass adds exactly one line to each of the three
        ' strings.
        For Alm = 0 To UBound(System_Remote_Alarming)
            ' The line prefix is message 77 plus the 1-based alarm number, so alarm index 0 gives
            ' "<77> 1: ".
            strarray(0) = strarray(0) + Multilang_Message(77) + " " + (Alm + 1).ToString + ": "
            ' Each number becomes message 112, its 1-based position and a bracketed state,
            ' separated by " / ". With two numbers where only the first flag is 1, the line reads
            ' "<112>1[<113>] / <112>2[<114>]". Only a flag of exactly 1 counts as set, and any
            ' other value prints message 114.
            For AlmS = 0 To User_Tel_Numbers_count - 1 'Can only put 2 phone numbers in now, but could be expanded to more.
                If AlmS > 0 Then strarray(0) = strarray(0) + " / "
                strarray(0) = strarray(0) + Multilang_Message(112) + (AlmS + 1).ToString + "["
                If System_Remote_Alarming(Alm).Voice_call_to_tel_number(AlmS) = 1 Then
                    strarray(0) = strarray(0) + Multilang_Message(113) + "]"
                Else
                    strarray(0) = strarray(0) + Multilang_Message(114) + "]"
                End If
            Next
            ' Carriage return plus line feed ends this alarm's entry, so each alarm lands on its
            ' own line within the cell.
            strarray(0) = strarray(0) + CHR(13) + Chr(10)

            strarray(1) = strarray(1) + Multilang_Message(77) + " " + (Alm + 1).ToString + ": "
            For AlmS = 0 To User_Tel_Numbers_count - 1 'Can only put 2 phone numbers in now, but could be expanded to more.
                If AlmS > 0 Then strarray(1) = strarray(1) + " / "
                strarray(1) = strarray(1) + Multilang_Message(112) + (AlmS + 1).ToString + "["
                If System_Remote_Alarming(Alm).SMS_to_tel_number(AlmS) = 1 Then
                    strarray(1) = strarray(1) + Multilang_Message(113) + "]"
                Else
                    strarray(1) = strarray(1) + Multilang_Message(114) + "]"
                End If
            Next
            strarray(1) = strarray(1) + CHR(13) + Chr(10)

            strarray(2) = strarray(2) + Multilang_Message(77) + " " + (Alm + 1).ToString + ": "
            ' Email entries use message 115 and loop over User_Email_Address_count, which is
            ' separate from the phone count, so this column can have a different number of entries
            ' per line.
            For AlmS = 0 To User_Email_Address_count - 1 'Can only put 2 addresses in now, but could be expanded to more.
                If AlmS > 0 Then strarray(2) = strarray(2) + " / "
                strarray(2) = strarray(2) + Multilang_Message(115) + (AlmS + 1).ToString + "["
                If System_Remote_Alarming(Alm).Email_to_address(AlmS) = 1 Then
                    strarray(2) = strarray(2) + Multilang_Message(113) + "]"
                Else
                    strarray(2) = strarray(2) + Multilang_Message(114) + "]"
                End If
            Next
            strarray(2) = strarray(2) + CHR(13) + Chr(10)

            '-------------
        Next
    End Sub

    ''' <summary>
    ''' Edits the voice-call flags of the channel selected in Alarm_Channels_Grid. The grid row
    ''' index is used directly as the channel index, so the grid rows must stay in channel order.
    ''' Nothing happens when no row is selected.
    ''' </summary>
    Private Sub Button_alarm_channel_voice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_channel_voice.Click
        'Shows the Form_Remote_Alarming Parameter Setting form
        Dim Ch As Integer
        Dim Temp_str(3) As String
        Dim Temp_bool(1) As Boolean
        If Alarm_Channels_Grid.SelectedRows.Count > 0 Then
            Ch = Alarm_Channels_Grid.SelectedRows(0).Index
            Form_Remote_Alarming.Text = GroupBox46.Text
            ' Dialog heading: message 71 with the 1-based channel number, plus message 72 and the
            ' channel label only when the label is not empty.
            Temp_str(0) = Multilang_Message(71) + " " + (Ch + 1).ToString

            If Not Channels(Ch).Label = "" Then
                Temp_str(0) = Temp_str(0) + "    /    " + Multilang_Message(72) + " " + Channels(Ch).Label  'Channel Label
            End If
            'Create the format of the Alarm_settings_screen
            Form_Remote_Alarming.GroupBox1.Text = Temp_str(0)
            Form_Remote_Alarming.Label1.Text = Multilang_Message(116)
            ' The dialog instance is shared by every handler here. Clearing first stops rows from
            ' an earlier opening from staying and shifting the row indexes read back after the
            ' dialog closes.
            Form_Remote_Alarming.RA_Grid.Rows.Clear()
            ' Columns 1 and 2 are the two checkbox columns; column 0 holds the alarm number text.
            Form_Remote_Alarming.RA_Grid.Columns(1).HeaderText = Multilang_Message(117) + " 1"
            Form_Remote_Alarming.RA_Grid.Columns(2).HeaderText = Multilang_Message(117) + " 2"
            ' One row per alarm, counted from the second dimension of Channel_Remote_Alarming.
            ' Temp_bool is refilled for each alarm, and its two values become the two checkbox
            ' cells.
            For Alm = 0 To UBound(Channel_Remote_Alarming, 2)
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    If Channel_Remote_Alarming(Ch, Alm).Voice_call_to_tel_number(AlmS) = 1 Then
                        Temp_bool(AlmS) = True
                    Else
                        Temp_bool(AlmS) = False
                    End If
                Next
                Form_Remote_Alarming.RA_Grid.Rows.Add(CStr(Alm + 1), Temp_bool(0), Temp_bool(1))
            Next Alm
            ' Blocks until the dialog closes. Nothing is written back unless the response is 1, so
            ' any other outcome leaves both the flags and the grid row as they were.
            Form_Remote_Alarming.ShowDialog()   'This is where we wait for the user to do something
            If Form_Remote_Alarming.Frm_RemoteAlarm_User_Response = 1 Then
                ' Rows are read back by index in the order they were added, so row Alm maps to
                ' alarm Alm, and cell AlmS + 1 skips the number column. A ticked cell stores 1;
                ' anything that converts to False stores 0.
                For Alm = 0 To UBound(Channel_Remote_Alarming, 2)
                    For AlmS = 0 To User_Tel_Numbers_count - 1
                        If CBool(Form_Remote_Alarming.RA_Grid.Rows(Alm).Cells(AlmS + 1).Value) Then
                            Channel_Remote_Alarming(Ch, Alm).Voice_call_to_tel_number(AlmS) = 1
                        Else
                            Channel_Remote_Alarming(Ch, Alm).Voice_call_to_tel_number(AlmS) = 0
                        End If
                    Next
                Next
                'Read the values part of the grid back to the settings structures
                'Write the grid back to the array
                'update the Datagridview from the form or the settings
                Make_Channel_Alarming_string_array(Temp_str, Ch)
                ' The values come from Make_Channel_Alarming_string_array just above, built from
                ' the flags as now stored. Temp_str(0) still held the heading text when it was
                ' passed. SetValues writes the values into the selected row's cells in column
                ' order.
                Alarm_Channels_Grid.SelectedRows(0).SetValues(Temp_str)
            End If
            ' The dialog is closed whether or not the user confirmed.
            Form_Remote_Alarming.Close()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the voice handler but for SMS_to_tel_number, with message 118 as the label. The
    ''' headers still use message 117 because both columns are phone numbers.
    ''' </summary>
    Private Sub Button_alarm_channel_sms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_channel_sms.Click
        'Shows the Form_Remote_Alarming Parameter Setting form
        Dim Ch As Integer
        Dim Temp_str(3) As String
        Dim Temp_bool(1) As Boolean
        If Alarm_Channels_Grid.SelectedRows.Count > 0 Then
            Ch = Alarm_Channels_Grid.SelectedRows(0).Index
            Form_Remote_Alarming.Text = GroupBox46.Text
            Temp_str(0) = Multilang_Message(71) + " " + (Ch + 1).ToString

            If Not Channels(Ch).Label = "" Then
                Temp_str(0) = Temp_str(0) + "    /    " + Multilang_Message(72) + " " + Channels(Ch).Label  'Channel Label
            End If
            'Create the format of the Alarm_settings_screen
            Form_Remote_Alarming.GroupBox1.Text = Temp_str(0)
            Form_Remote_Alarming.Label1.Text = Multilang_Message(118)
            Form_Remote_Alarming.RA_Grid.Rows.Clear()
            Form_Remote_Alarming.RA_Grid.Columns(1).HeaderText = Multilang_Message(117) + " 1"
            Form_Remote_Alarming.RA_Grid.Columns(2).HeaderText = Multilang_Message(117) + " 2"
            For Alm = 0 To UBound(Channel_Remote_Alarming, 2)
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    If Channel_Remote_Alarming(Ch, Alm).SMS_to_tel_number(AlmS) = 1 Then
                        Temp_bool(AlmS) = True
                    Else
                        Temp_bool(AlmS) = False
                    End If
                Next
                Form_Remote_Alarming.RA_Grid.Rows.Add(CStr(Alm + 1), Temp_bool(0), Temp_bool(1))
            Next Alm
            Form_Remote_Alarming.ShowDialog()   'This is where we wait for the user to do something
            If Form_Remote_Alarming.Frm_RemoteAlarm_User_Response = 1 Then
                For Alm = 0 To UBound(Channel_Remote_Alarming, 2)
                    For AlmS = 0 To User_Tel_Numbers_count - 1
                        If CBool(Form_Remote_Alarming.RA_Grid.Rows(Alm).Cells(AlmS + 1).Value) Then
                            Channel_Remote_Alarming(Ch, Alm).SMS_to_tel_number(AlmS) = 1
                        Else
                            Channel_Remote_Alarming(Ch, Alm).SMS_to_tel_number(AlmS) = 0
                        End If
                    Next
                Next
                'Read the values part of the grid back to the settings structures
                'Write the grid back to the array
                'update the Datagridview from the form or the settings
                Make_Channel_Alarming_string_array(Temp_str, Ch)
                Alarm_Channels_Grid.SelectedRows(0).SetValues(Temp_str)
            End If
            Form_Remote_Alarming.Close()
        End If
    End Sub
    ''' <summary>
    ''' Same flow for Email_to_address, with its own label (message 119) and column header (message
    ''' 120). It loops over User_Email_Address_count instead of the phone count.
    ''' </summary>
    Private Sub Button_alarm_channel_email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_channel_email.Click
        'Shows the Form_Remote_Alarming Parameter Setting form
        Dim Ch As Integer
        Dim Temp_str(3) As String
        Dim Temp_bool(1) As Boolean
        If Alarm_Channels_Grid.SelectedRows.Count > 0 Then
            Ch = Alarm_Channels_Grid.SelectedRows(0).Index
            Form_Remote_Alarming.Text = GroupBox46.Text
            Temp_str(0) = Multilang_Message(71) + " " + (Ch + 1).ToString

            If Not Channels(Ch).Label = "" Then
                Temp_str(0) = Temp_str(0) + "    /    " + Multilang_Message(72) + " " + Channels(Ch).Label  'Channel Label
            End If
            'Create the format of the Alarm_settings_screen
            Form_Remote_Alarming.GroupBox1.Text = Temp_str(0)
            Form_Remote_Alarming.Label1.Text = Multilang_Message(119)
            Form_Remote_Alarming.RA_Grid.Rows.Clear()
            Form_Remote_Alarming.RA_Grid.Columns(1).HeaderText = Multilang_Message(120) + " 1"
            Form_Remote_Alarming.RA_Grid.Columns(2).HeaderText = Multilang_Message(120) + " 2"
            For Alm = 0 To UBound(Channel_Remote_Alarming, 2)
                For AlmS = 0 To User_Email_Address_count - 1
                    If Channel_Remote_Alarming(Ch, Alm).Email_to_address(AlmS) = 1 Then
                        Temp_bool(AlmS) = True
                    Else
                        Temp_bool(AlmS) = False
                    End If
                Next
                Form_Remote_Alarming.RA_Grid.Rows.Add(CStr(Alm + 1), Temp_bool(0), Temp_bool(1))
            Next Alm
            Form_Remote_Alarming.ShowDialog()   'This is where we wait for the user to do something
            If Form_Remote_Alarming.Frm_RemoteAlarm_User_Response = 1 Then
                For Alm = 0 To UBound(Channel_Remote_Alarming, 2)
                    For AlmS = 0 To User_Email_Address_count - 1
                        If CBool(Form_Remote_Alarming.RA_Grid.Rows(Alm).Cells(AlmS + 1).Value) Then
                            Channel_Remote_Alarming(Ch, Alm).Email_to_address(AlmS) = 1
                        Else
                            Channel_Remote_Alarming(Ch, Alm).Email_to_address(AlmS) = 0
                        End If
                    Next
                Next
                'Read the values part of the grid back to the settings structures
                'Write the grid back to the array
                'update the Datagridview from the form or the settings
                Make_Channel_Alarming_string_array(Temp_str, Ch)
                Alarm_Channels_Grid.SelectedRows(0).SetValues(Temp_str)
            End If
            Form_Remote_Alarming.Close()
        End If
    End Sub
    'Copy and paste between channels
    Private Sub Button_alarm_channel_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_channel_copy.Click
        ' Copies every alarm's voice, SMS and email flags of the selected channel into
        ' Remote_Alarming_settings_copypaste. That buffer is indexed by alarm only, so it holds a
        ' single channel, and each copy replaces the previous one.
        Dim Ch As Integer
        If Alarm_Channels_Grid.SelectedRows.Count > 0 Then
            Ch = Alarm_Channels_Grid.SelectedRows(0).Index
            For Alarm_Nr = 0 To UBound(Channel_Remote_Alarming, 2)
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    Remote_Alarming_settings_copypaste(Alarm_Nr).Voice_call_to_tel_number(AlmS) = Channel_Remote_Alarming(Ch, Alarm_Nr).Voice_call_to_tel_number(AlmS)
                Next
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    Remote_Alarming_settings_copypaste(Alarm_Nr).SMS_to_tel_number(AlmS) = Channel_Remote_Alarming(Ch, Alarm_Nr).SMS_to_tel_number(AlmS)
                Next
                For AlmS = 0 To User_Email_Address_count - 1
                    Remote_Alarming_settings_copypaste(Alarm_Nr).Email_to_address(AlmS) = Channel_Remote_Alarming(Ch, Alarm_Nr).Email_to_address(AlmS)
                Next
            Next Alarm_Nr
            ' Enabling Paste here ties it to a buffer that a copy has just filled.
            Button_alarm_channel_paste.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the buffered flags onto the selected channel and refreshes that row's text. It then
    ''' moves the selection down one, so repeated clicks paste into successive channels.
    ''' </summary>
    Private Sub Button_alarm_channel_paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_channel_paste.Click
        Dim Ch As Integer
        Dim Alarm_Nr As Integer
        Dim AlmS As Integer
        Dim Temp_str(3) As String
        If Alarm_Channels_Grid.SelectedRows.Count > 0 Then
            Ch = Alarm_Channels_Grid.SelectedRows(0).Index
            For Alarm_Nr = 0 To UBound(Channel_Remote_Alarming, 2)
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    Channel_Remote_Alarming(Ch, Alarm_Nr).Voice_call_to_tel_number(AlmS) = Remote_Alarming_settings_copypaste(Alarm_Nr).Voice_call_to_tel_number(AlmS)
                Next
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    Channel_Remote_Alarming(Ch, Alarm_Nr).SMS_to_tel_number(AlmS) = Remote_Alarming_settings_copypaste(Alarm_Nr).SMS_to_tel_number(AlmS)
                Next
                For AlmS = 0 To User_Email_Address_count - 1
                    Channel_Remote_Alarming(Ch, Alarm_Nr).Email_to_address(AlmS) = Remote_Alarming_settings_copypaste(Alarm_Nr).Email_to_address(AlmS)
                Next
            Next Alarm_Nr

            ' The row text is regenerated from the pasted flags, so the grid shows the new
            ' settings before the selection moves.
            Make_Channel_Alarming_string_array(Temp_str, Ch)
            Alarm_Channels_Grid.SelectedRows(0).SetValues(Temp_str)
            Ch = Alarm_Channels_Grid.SelectedRows(0).Index
            ' Steps down unless already on the last row. With 8 rows, pasting at index 2 selects
            ' index 3, while at index 7 (Rows.Count - 1) the selection stays where it is.
            If Not Ch >= Alarm_Channels_Grid.Rows.Count - 1 Then
                Ch = Ch + 1
            End If
            Alarm_Channels_Grid.Rows(Ch).Selected = True 'Select the next row
            ' Displayed is false for a row that is out of view; setting
            ' FirstDisplayedScrollingRowIndex brings that row to the top of the grid.
            If Not Alarm_Channels_Grid.Rows(Ch).Displayed Then
                'If the selected row is not completely visable then scroll to it.
                Alarm_Channels_Grid.FirstDisplayedScrollingRowIndex = Ch
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the voice flags of the system alarms, with one dialog row per element of
    ''' System_Remote_Alarming. Unlike the channel handlers it needs no selection, and the heading
    ''' box is blanked because no channel applies.
    ''' </summary>
    Private Sub Button_alarm_system_voice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_system_voice.Click
        'Shows the Form_Remote_Alarming Parameter Setting form
        Dim i As Integer
        Dim Temp_str(2) As String
        Dim Temp_bool(1) As Boolean
        Form_Remote_Alarming.Text = GroupBox50.Text
        Form_Remote_Alarming.GroupBox1.Text = ""
        Form_Remote_Alarming.Label1.Text = Multilang_Message(121)
        Form_Remote_Alarming.RA_Grid.Rows.Clear()
        Form_Remote_Alarming.RA_Grid.Columns(1).HeaderText = Multilang_Message(117) + " 1"
        Form_Remote_Alarming.RA_Grid.Columns(2).HeaderText = Multilang_Message(117) + " 2"
        ' Row order follows the System_Remote_Alarming index, which the read-back loop below
        ' relies on when it takes row i as alarm i.
        For i = 0 To UBound(System_Remote_Alarming)
            For AlmS = 0 To User_Tel_Numbers_count - 1
                If System_Remote_Alarming(i).Voice_call_to_tel_number(AlmS) = 1 Then
                    Temp_bool(AlmS) = True
                Else
                    Temp_bool(AlmS) = False
                End If
            Next
            Form_Remote_Alarming.RA_Grid.Rows.Add(CStr(i + 1), Temp_bool(0), Temp_bool(1))
        Next i
        Form_Remote_Alarming.ShowDialog()   'This is where we wait for the user to do something
        If Form_Remote_Alarming.Frm_RemoteAlarm_User_Response = 1 Then
            For i = 0 To UBound(System_Remote_Alarming)
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    ' Cell AlmS + 1 skips the alarm number column; a ticked box stores 1 and an
                    ' unticked one stores 0.
                    If CBool(Form_Remote_Alarming.RA_Grid.Rows(i).Cells(AlmS + 1).Value) Then
                        System_Remote_Alarming(i).Voice_call_to_tel_number(AlmS) = 1
                    Else
                        System_Remote_Alarming(i).Voice_call_to_tel_number(AlmS) = 0
                    End If
                Next
            Next
            'Read the values part of the grid back to the settings structures
            'Write the grid back to the array
            'update the Datagridview from the form or the settings
            Make_System_Alarming_string_array(Temp_str)
            ' Make_System_Alarming_string_array rebuilds all three columns (voice, SMS and email)
            ' from the current flags, so the single system row is rewritten in full. Temp_str has
            ' three elements to match strarray(0) to strarray(2) and is freshly declared, so the
            ' appending builder starts from empty.
            Alarm_System_Grid.Rows(0).SetValues(Temp_str)
        End If
        Form_Remote_Alarming.Close()
    End Sub
    ''' <summary>
    ''' SMS counterpart of the system voice handler. It uses message 122 as the label and stores
    ''' into SMS_to_tel_number, while the rest of the flow is the same.
    ''' </summary>
    Private Sub Button_alarm_system_sms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_alarm_system_sms.Click
        'Shows the Form_Remote_Alarming Parameter Setting form
        Dim i As Integer
        Dim Temp_str(2) As String
        Dim Temp_bool(1) As Boolean
        Form_Remote_Alarming.Text = GroupBox50.Text
        Form_Remote_Alarming.GroupBox1.Text = ""
        Form_Remote_Alarming.Label1.Text = Multilang_Message(122)
        Form_Remote_Alarming.RA_Grid.Rows.Clear()
        Form_Remote_Alarming.RA_Grid.Columns(1).HeaderText = Multilang_Message(117) + " 1"
        Form_Remote_Alarming.RA_Grid.Columns(2).HeaderText = Multilang_Message(117) + " 2"
        For i = 0 To UBound(System_Remote_Alarming)
            For AlmS = 0 To User_Tel_Numbers_count - 1
                If System_Remote_Alarming(i).SMS_to_tel_number(AlmS) = 1 Then
                    Temp_bool(AlmS) = True
                Else
                    Temp_bool(AlmS) = False
                End If
            Next
            Form_Remote_Alarming.RA_Grid.Rows.Add(CStr(i + 1), Temp_bool(0), Temp_bool(1))
        Next i
        Form_Remote_Alarming.ShowDialog()   'This is where we wait for the user to do something
        If Form_Remote_Alarming.Frm_RemoteAlarm_User_Response = 1 Then
            For i = 0 To UBound(System_Remote_Alarming)
                For AlmS = 0 To User_Tel_Numbers_count - 1
                    If CBool(Form_Remote_Alarming.RA_Grid.Rows(i).Cells(AlmS + 1).Value) Then
                        System_Remote_Alarming(i).SMS_to_tel_number(AlmS) = 1
                    Else
                        System_Remote_Alarming(i).SMS_to_tel_number(AlmS) = 0
                    End If
                Next
            Next
            'Read the values part of the grid back to the settings structures
            'Write the grid back to the array
            'update the Datagridview from the form or the settings
            Make_System_Alarming_string_array(Temp_str)
            ' Regenerates every column of the system row, so the voice and email text is refreshed
            ' from the flags as well.
            Alarm_System_Grid.Rows(0).SetValues(Temp_str)
        End If
        Form_Remote_Alarming.Close()
    End Sub

End Class
