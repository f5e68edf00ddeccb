''' <summary>
''' Save to file and Load configuration from a file (Form_Settings with action 2). The modal
''' dialogs are answered as a user would (Dialogs): a file dialog gets the name given, a message box
''' is read into Messages and closed.
''' </summary>
Public Class SettingsParseTests
    Implements IDisposable
    ''' <summary>
    ''' Text of each message box closed during a test; the round-trip test expects it to stay empty.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Made As New List(Of String)

    Public Sub New()
        ' Each test starts from a database rebuilt from the schema, with message boxes answered
        ' from the start.
        Open_Fresh()
        Close_Message_Boxes(Messages)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Every name from New_File is deleted, including names a failed test never wrote;
        ' File.Delete does not throw for a missing file.
        Made.ForEach(AddressOf File.Delete)
        Finish()
    End Sub

    <Fact>
    Public Sub A_saved_configuration_loads_back_to_the_same_settings_lines()
        Dim saved = New_File(), resaved = New_File()
        Using form As New Form_Settings
            form.Show()
            form.TextBox_misc_system_name.Text = "Cold room"
            form.CheckBox_RTC_enableDST.CheckState = CheckState.Unchecked
            form.CheckBox_ETHERNET_DHCP_Enabled.CheckState = CheckState.Unchecked
            form.TextBox_ETHERNET_local_ip.Text = "10.0.0.7"
            form.CheckBox_AI_Enabled.CheckState = CheckState.Checked
            form.ComboBox_Channel_Number.SelectedIndex = 1
            form.CheckBox_CH_Enabled.CheckState = CheckState.Checked
            form.TextBox_CH_Name.Text = "Freezer"
            Save(form, saved)
        End Using
        ' Action 2 loads a configuration when the form is shown, so the file answer is queued
        ' before Show.
        Using form As New Form_Settings With {.Frm_Settings_Configuration_Action = 2}
            On_Next_File_Dialog(saved)
            form.Show()
            Save(form, resaved)
        End Using

        Assert.Empty(Messages)
        Assert.Contains("108,15,""10.0.0.7""", File.ReadAllLines(saved))
        ' Loading a saved file and saving it again must give identical lines.
        Assert.Equal(File.ReadAllLines(saved), File.ReadAllLines(resaved))
    End Sub

    <Fact>
    Public Sub A_file_with_one_bad_line_reports_one_failure()
        Dim saved = New_File()
        Using form As New Form_Settings
            form.Show()
            Save(form, saved)
        End Using
        ' One extra line that the load is expected to reject.
        File.AppendAllText(saved, "17,4,101,""1""" & vbNewLine)
        ' Message 87 is given an @1 placeholder so the expected text carries the failure count,
        ' here 1.
        Execute("INSERT OR REPLACE INTO Messages (MsgNo, Languages_id, MsgText) VALUES (87, 0, '@1 lines')")
        Using form As New Form_Settings With {.Frm_Settings_Configuration_Action = 2}
            On_Next_File_Dialog(saved)
            form.Show()
        End Using

        Assert.Equal({Multilang_Message(87, New String() {"1"}) & vbCrLf & Multilang_Message(88)}, Messages)
    End Sub

    Private Function New_File() As String
        Made.Add(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt"))
        Return Made.Last()
    End Function

    Private Sub Save(form As Form_Settings, name As String)
        ' The answer is queued before the click because the click opens a modal file dialog.
        On_Next_File_Dialog(name)
        form.Button_Config_savetofile.PerformClick()
    End Sub
End Class
