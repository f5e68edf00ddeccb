' A dialog for composing a voice message setting as a comma-separated list of tokens, shown in
' Label_main through Convert_VoiceMsg_Setting_to_String after every change. On load it fills one
' grid with predefined messages for the chosen type and language and another with numbered user
' samples. Double-clicking a row or pressing Button_Add_Number appends a token: a bare message
' number, "c" plus a sample number, or "n" plus a typed number. The caller must set the three
' public fields before the form loads, because Load reads them.
Imports System.Data.SqlServerCe
Public Class frm_voice_description
    Public Voice_Message_Type As Integer ' 0=text description , 1=general type
    Public Voice_Message_Language As Integer
    Public Voice_Message_Setting_String As String

    Private Sub frm_voice_description_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim sample_number As Integer

        Dim dbCMD As New SqlCeCommand()
        Dim Temp_DataReader As SqlCeDataReader

        ' Renders any setting string passed in by the caller, so existing settings appear before
        ' editing starts.
        Label_main.Text = Convert_VoiceMsg_Setting_to_String(Voice_Message_Type, Voice_Message_Language, Voice_Message_Setting_String)

        ' GroupBox2 is visible only for the vocabulary message type.
        If Voice_Message_Type = VoiceMsgType_VOCABULARY Then
            Label_info.Text = Multilang_Message(208)
            GroupBox2.Visible = True
        Else
            Label_info.Text = Multilang_Message(207)
            GroupBox2.Visible = False
        End If

        Grid_predefined.Rows.Clear()
        ' Grid column 0 gets the message text and column 1 its number; the double-click handler
        ' later appends column 1 as the token.
        dbCMD.CommandText = "SELECT MsgText, MsgNo FROM VoiceFiles WHERE MsgType=" + Voice_Message_Type.ToString + " AND Languages_id=" + Voice_Message_Language.ToString + " ORDER BY MsgNo ASC"
        Temp_DataReader = dbSQLCEWRAPPER.SqlCeDataReader(dbCMD)
        Do While Temp_DataReader.Read
            Grid_predefined.Rows.Add(Temp_DataReader.GetSqlString(0).ToString, Temp_DataReader.GetSqlInt32(1).ToString)
        Loop
        Temp_DataReader.Close()

        Grid_usersamples.Rows.Clear()
        ' Column 1 holds the bare sample number, and the "c" prefix is added when it is chosen; if
        ' the maximum is below 1, no rows are added.
        For sample_number = 1 To Max_User_Defined_Sound_File_number
            Grid_usersamples.Rows.Add("[c-" + sample_number.ToString + ".wav]", sample_number.ToString)
        Next
        MaskedTextBox_Number.Text = ""

        Temp_DataReader.Dispose()
    End Sub

    Private Sub Button_Clear_Click(sender As System.Object, e As System.EventArgs) Handles Button_Clear.Click
        ' After clearing, the next token is added without a leading comma.
        Voice_Message_Setting_String = ""
        Label_main.Text = Convert_VoiceMsg_Setting_to_String(Voice_Message_Type, Voice_Message_Language, Voice_Message_Setting_String)
    End Sub


    Private Sub Grid_predefined_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid_predefined.DoubleClick
        Dim Message_length As Integer
        ' A double-click with no row selected does nothing.
        If Grid_predefined.SelectedRows.Count = 0 Then Exit Sub
        ' The extra 1 reserves room for the separating comma, even when the string is empty;
        ' adding message "5" to "12" needs 2 + 2 = 4 characters.
        Message_length = Len(Grid_predefined.Item(1, Grid_predefined.SelectedRows(0).Index).Value.ToString) + 1
        If Message_length + Len(Voice_Message_Setting_String) > Max_Ascii_String_Length Then
            Call MsgBox(Multilang_Message(209), MsgBoxStyle.Exclamation, Multilang_Message(210))
        Else
            If Voice_Message_Setting_String <> "" Then Voice_Message_Setting_String += ","
            Voice_Message_Setting_String += Grid_predefined.Item(1, Grid_predefined.SelectedRows(0).Index).Value.ToString
            Label_main.Text = Convert_VoiceMsg_Setting_to_String(Voice_Message_Type, Voice_Message_Language, Voice_Message_Setting_String)
        End If
    End Sub

    Private Sub Grid_usersamples_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid_usersamples.DoubleClick
        Dim Message_length As Integer
        If Grid_usersamples.SelectedRows.Count = 0 Then Exit Sub
        ' The extra 2 covers the "c" prefix and the comma, so sample 3 needs 3 characters.
        Message_length = Len(Grid_usersamples.Item(1, Grid_usersamples.SelectedRows(0).Index).Value.ToString) + 2
        If Message_length + Len(Voice_Message_Setting_String) > Max_Ascii_String_Length Then
            Call MsgBox(Multilang_Message(209), MsgBoxStyle.Exclamation, Multilang_Message(210))
        Else
            If Voice_Message_Setting_String <> "" Then Voice_Message_Setting_String += ","
            Voice_Message_Setting_String += "c" + Grid_usersamples.Item(1, Grid_usersamples.SelectedRows(0).Index).Value.ToString
            Label_main.Text = Convert_VoiceMsg_Setting_to_String(Voice_Message_Type, Voice_Message_Language, Voice_Message_Setting_String)
        End If
    End Sub

    Private Sub Button_Add_Number_Click(sender As System.Object, e As System.EventArgs) Handles Button_Add_Number.Click
        Dim Message_length As Integer

        If MaskedTextBox_Number.Text = "" Then
            Exit Sub
        End If
        If CInt(MaskedTextBox_Number.Text) < 0 Then
            Exit Sub
        End If

        Dim number As Integer = CInt(MaskedTextBox_Number.Text)
        ' The extra 2 covers the "n" prefix and the comma; 42 becomes "n42" and needs 4
        ' characters.
        Message_length = Len(number.ToString) + 2
        If Message_length + Len(Voice_Message_Setting_String) > Max_Ascii_String_Length Then
            Call MsgBox(Multilang_Message(209), MsgBoxStyle.Exclamation, Multilang_Message(210))
        Else
            If Voice_Message_Setting_String <> "" Then Voice_Message_Setting_String += ","
            Voice_Message_Setting_String += "n" + number.ToString
            Label_main.Text = Convert_VoiceMsg_Setting_to_String(Voice_Message_Type, Voice_Message_Language, Voice_Message_Setting_String)
            ' The box is emptied only after a successful add, so rejected input stays for
            ' correction.
            MaskedTextBox_Number.Text = ""
        End If

    End Sub


End Class
