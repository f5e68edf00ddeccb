''' <summary>
''' Edits one user's settings record in a dialog: the caller sets Frm_UserCfg_user_settings before
''' the form loads, the load handler copies it into the controls, and the save handler checks the
''' input and writes it back into that same field before closing. The caller then reads
''' Frm_UserCfg_User_Response to learn whether to store the record (1) or drop it (2). Typing in a
''' password or PIN box clears its retype box, so a changed secret must be entered twice before
''' saving succeeds. An empty ID skips every check and blanks the rest of the record.
''' </summary>
Public Class Form_UserConfig

    ''' <summary>
    ''' Both input and output of the dialog; Load indexes Tel_number and Email_address at 0 and 1,
    ''' so both arrays need at least two elements before the form is shown.
    ''' </summary>
    Public Frm_UserCfg_user_settings As Form_Settings.System_user_settings
    ''' <summary>
    ''' Set to 1 by a successful save and to 2 by cancel; no other code in this class assigns it.
    ''' </summary>
    Public Frm_UserCfg_User_Response As Integer

    Private Sub Form_UserConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox_ID.Text = Frm_UserCfg_user_settings.ID
        ' Setting the password raises TextBox_Password_TextChanged, which empties the retype box,
        ' so the retype box must be filled after this line or the unchanged password would fail
        ' the match check on save.
        TextBox_Password.Text = Frm_UserCfg_user_settings.Password
        TextBox_Passwordretype.Text = Frm_UserCfg_user_settings.Password
        TextBox_VCID.Text = Frm_UserCfg_user_settings.Voice_call_ID
        TextBox_VCPIN.Text = Frm_UserCfg_user_settings.Voice_call_PIN
        ' Filled after the PIN for the same reason as the password retype box above.
        TextBox_VCPINretype.Text = Frm_UserCfg_user_settings.Voice_call_PIN
        TextBox_Tel1.Text = Frm_UserCfg_user_settings.Tel_number(0)
        TextBox_Tel2.Text = Frm_UserCfg_user_settings.Tel_number(1)
        TextBox_email1.Text = Frm_UserCfg_user_settings.Email_address(0)
        TextBox_email2.Text = Frm_UserCfg_user_settings.Email_address(1)
        If Frm_UserCfg_user_settings.Flag_voice_call_cancel_recipients = 1 Then
            CheckBox_flg_cancel_vc.Checked = True
        Else : CheckBox_flg_cancel_vc.Checked = False
        End If
        ' Index 0 holds a message text and index n holds the number n, so SelectedIndex equals the
        ' retry count; for example, index 3 shows "3". Clearing first keeps a reload from adding
        ' the entries twice.
        ComboBox_voice_call_retries.Items.Clear()
        ComboBox_voice_call_retries.Items.Add(Multilang_Message(237))
        For n = 1 To ALMSEND_VOICE_VOICE_CALL_MAX_RETRIES
            ComboBox_voice_call_retries.Items.Add(CStr(n))
        Next n
        ' The stored value must lie between 0 and ALMSEND_VOICE_VOICE_CALL_MAX_RETRIES, or setting
        ' SelectedIndex raises ArgumentOutOfRangeException.
        ComboBox_voice_call_retries.SelectedIndex = Frm_UserCfg_user_settings.Voice_call_retries
    End Sub

    Private Sub TextBox_Password_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Password.TextChanged
        TextBox_Passwordretype.Text = ""
    End Sub

    Private Sub TextBox_VCPIN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_VCPIN.TextChanged
        TextBox_VCPINretype.Text = ""
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first one that fails shows its message and leaves without
    ''' touching the record, so the record is only written once every check has passed.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' An empty ID means no user: all dependent fields are blanked and none of the checks below
        ' run.
        If TextBox_ID.Text = "" Then
            Frm_UserCfg_user_settings.Password = ""
            Frm_UserCfg_user_settings.Voice_call_ID = ""
            Frm_UserCfg_user_settings.Voice_call_PIN = ""
            Frm_UserCfg_user_settings.Tel_number(0) = ""
            Frm_UserCfg_user_settings.Tel_number(1) = ""
            Frm_UserCfg_user_settings.Email_address(0) = ""
            Frm_UserCfg_user_settings.Email_address(1) = ""
            Frm_UserCfg_user_settings.Flag_voice_call_cancel_recipients = 0
        Else
            If Len(TextBox_ID.Text) > Max_Ascii_String_Length Then 'ID überprüfen
                MsgBox(Multilang_Message(133), MsgBoxStyle.Critical, Multilang_Message(86))
                Exit Sub
            End If
            If TextBox_Password.Text <> TextBox_Passwordretype.Text Then 'PASSWORTE überprüfen
                MsgBox(Multilang_Message(134), MsgBoxStyle.Critical, Multilang_Message(86))
                Exit Sub
            End If
            ' Allowed length is 4 up to Max_Ascii_String_Length inclusive; for example, "abc" is
            ' rejected and "abcd" passes.
            If Len(TextBox_Password.Text) < 4 Or Len(TextBox_Password.Text) > Max_Ascii_String_Length Then
                MsgBox(Multilang_Message(135), MsgBoxStyle.Critical, Multilang_Message(86))
                Exit Sub
            End If
            If TextBox_VCID.Text <> "" Then
                ' Each character must pass IsNumeric on its own, so "12a4" stops at "a".
                For n = 1 To Len(TextBox_VCID.Text)
                    If Not IsNumeric(Mid(TextBox_VCID.Text, n, 1)) Then
                        MsgBox(Multilang_Message(136), MsgBoxStyle.Critical, Multilang_Message(86))
                        Exit Sub
                    End If
                Next n
                If Len(TextBox_VCID.Text) > Max_Ascii_String_Length Then
                    MsgBox(Multilang_Message(137), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
                ' A PIN is only required when a voice call ID is given.
                If TextBox_VCPIN.Text = "" Then 'VOICE CALL PIN überprüfen
                    MsgBox(Multilang_Message(138), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
                If TextBox_VCPIN.Text <> TextBox_VCPINretype.Text Then 'VOICE CALL PINS überprüfen
                    MsgBox(Multilang_Message(139), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If

                If Len(TextBox_VCPIN.Text) < 4 Or Len(TextBox_VCPIN.Text) > Max_Ascii_String_Length Then
                    MsgBox(Multilang_Message(140), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
            Else
                ' Clearing the PIN here also raises TextBox_VCPIN_TextChanged, which empties the
                ' retype box.
                TextBox_VCPIN.Text = "" 'Wenn Voice Call ID leer ist, dann Voice Call PIN ebenfalls löschen.
            End If

            ' Empty phone numbers skip both checks and are stored as empty strings.
            If TextBox_Tel1.Text <> "" Then 'Telefonnummer überprüfen
                If Telnumber_is_valid(TextBox_Tel1.Text) = False Then
                    MsgBox(Multilang_Message(141), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
                If Len(TextBox_Tel1.Text) > Max_Ascii_String_Length Then
                    MsgBox(Multilang_Message(142), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
            End If

            If TextBox_Tel2.Text <> "" Then 'Telefonnummer überprüfen
                If Telnumber_is_valid(TextBox_Tel2.Text) = False Then
                    MsgBox(Multilang_Message(141), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
                If Len(TextBox_Tel2.Text) > Max_Ascii_String_Length Then
                    MsgBox(Multilang_Message(142), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
            End If

            ' An address is checked for form before length, so an over-long malformed address
            ' shows the form message.
            If TextBox_email1.Text <> "" Then 'E-Mail überprüfen
                If Email_is_valid(TextBox_email1.Text) = False Then
                    MsgBox(Multilang_Message(143), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
                If Len(TextBox_email1.Text) > Max_Ascii_String_Length Then
                    MsgBox(Multilang_Message(144), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
            End If

            If TextBox_email2.Text <> "" Then 'E-Mail überprüfen
                If Email_is_valid(TextBox_email2.Text) = False Then
                    MsgBox(Multilang_Message(143), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
                If Len(TextBox_email2.Text) > Max_Ascii_String_Length Then
                    MsgBox(Multilang_Message(144), MsgBoxStyle.Critical, Multilang_Message(86))
                    Exit Sub
                End If
            End If

        End If

        'Daten übernehmen
        Frm_UserCfg_user_settings.ID = TextBox_ID.Text
        ' With an empty ID the fields cleared above stay empty.
        If TextBox_ID.Text <> "" Then
            Frm_UserCfg_user_settings.Password = TextBox_Password.Text
            Frm_UserCfg_user_settings.Voice_call_ID = TextBox_VCID.Text
            Frm_UserCfg_user_settings.Voice_call_PIN = TextBox_VCPIN.Text
            Frm_UserCfg_user_settings.Tel_number(0) = TextBox_Tel1.Text
            Frm_UserCfg_user_settings.Tel_number(1) = TextBox_Tel2.Text
            Frm_UserCfg_user_settings.Email_address(0) = TextBox_email1.Text
            Frm_UserCfg_user_settings.Email_address(1) = TextBox_email2.Text
            If CheckBox_flg_cancel_vc.Checked = True Then
                Frm_UserCfg_user_settings.Flag_voice_call_cancel_recipients = 1
            Else : Frm_UserCfg_user_settings.Flag_voice_call_cancel_recipients = 0
            End If
        End If
        ' This sits outside the ID test, so the retry count is stored even when the ID is empty.
        Frm_UserCfg_user_settings.Voice_call_retries = ComboBox_voice_call_retries.SelectedIndex

        Frm_UserCfg_User_Response = 1 'Wird als Rückgabe erhalten, dass gespeichert werden soll.
        ' Closing returns control to the caller, which reads Frm_UserCfg_User_Response.
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Frm_UserCfg_User_Response = 2 'Wird als Rückgabe erhalten, dass verworfen werden soll (kein Speichern nötig).
        Me.Close()
    End Sub

    ''' <summary>
    ''' Allows only characters that pass IsNumeric, plus "*", "#", "+" and ".", and stops at the
    ''' first other character; "+49.123" passes, "12a4" fails. An empty string leaves the loop unrun
    ''' and returns True, which is why callers test for empty input first.
    ''' </summary>
    Private Function Telnumber_is_valid(ByRef str As String) As Boolean
        Telnumber_is_valid = True
        For n = 1 To Len(str)
            If Not (IsNumeric(Mid(str, n, 1)) Or Mid(str, n, 1) = "*" Or Mid(str, n, 1) = "#" Or Mid(str, n, 1) = "+" Or Mid(str, n, 1) = ".") Then
                Telnumber_is_valid = False
                Exit For
            End If
        Next n
    End Function

    Private Function Email_is_valid(ByRef str As String) As Boolean
        Email_is_valid = True

        Dim posi_at As Integer
        Dim posi_point As Integer

        ' InStr returns the first "@", so only the text after the first one is searched for the
        ' dot.
        posi_at = InStr(str, "@")

        If posi_at <= 1 Then
            Email_is_valid = False
        Else
            ' The search starts just after the "@", so dots before it are ignored; "a.b@c" fails.
            posi_point = InStr(posi_at + 1, str, ".")
            ' 0 means there is no dot after the at-sign.
            If posi_point = 0 Or posi_point = posi_at + 1 Then
                Email_is_valid = False
            Else

            End If
        End If
    End Function

End Class
