''' <summary>
''' Runs the database helpers against the database that Open_Fresh opens; xUnit builds a new
''' instance of the class for each test, so this happens before every test. Rows are written with
''' Execute and read back with Scalar, so each assertion compares text. The
''' UpdateDB_from_SystemSettings tests build settings lines the way they are parsed, with names
''' passed through SYS_SETTINGS_Convert_string_2_settingsUstring_datatype. They then check which
''' rows of DataLoggerInfo and ChannelInfo change.
''' </summary>
Public Class DatabaseTests

    Public Sub New()
        Open_Fresh()
    End Sub

    <Fact>
    Public Sub Multilang_Message_replaces_parameters_and_gives_empty_for_a_missing_number()
        ' The row is stored under language 0, the language Multilang_Message reads it from here;
        ' @1 to @3 are replaced by the array's items in order.
        Execute("INSERT INTO Messages (MsgNo, Languages_id, MsgText) VALUES (9001, 0, 'From @1 to @2 on @3')")

        Assert.Equal("From 1 to 2 on 3", Multilang_Message(9001, New String() {"1", "2", "3"}))
        ' No row has number 9002, so the result is the empty string rather than an error.
        Assert.Equal("", Multilang_Message(9002))
    End Sub

    <Fact>
    Public Sub Open_can_be_tried_again_after_it_failed()
        dbSQLCEWRAPPER.Close()
        ' DatabaseFile is a file, so no path below it can exist and Open must throw; reopening the
        ' real file afterwards shows that a failed attempt leaves the wrapper usable.
        Assert.ThrowsAny(Of Exception)(Sub() dbSQLCEWRAPPER.Open("Data Source=" & Path.Combine(DatabaseFile, "missing", "IxreZo.sdf")))
        dbSQLCEWRAPPER.Open("Data Source=" & DatabaseFile)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM DataLoggerInfo"))
    End Sub

    <Fact>
    Public Sub UpdateDB_from_SystemSettings_updates_the_logger_with_that_serial_number()
        Dim id = Add_Logger("Old name", "SN-1")
        ' The serial number differs from the stored one only in case, yet the logger is still
        ' found and updated.
        Dim info As New DB_DL_info With {.UnitSN = "sn-1", .AppName = "App", .AppFV = "2.5", .ConnectionMethod = 2, .ConnectionInfo = "127.0.0.1:11111"}
        ' The malformed line and the bare setting number with no fields must be skipped without
        ' stopping the other lines.
        Dim settings() As String = {
            SETTINGS_MISC_SYSTEM_NAME & ",11,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Cold room") & """",
            SETTINGS_CH_ENABLED & ",4,2,""1""",
            SETTINGS_CH_NAME & ",4,2,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Freezer") & """",
            "not a setting",
            SETTINGS_CH_ENABLED.ToString}

        UpdateDB_from_SystemSettings(info, settings, False)

        Assert.Equal("Cold room", Scalar("SELECT Name FROM DataLoggerInfo WHERE id=@p0", id))
        Assert.Equal("2.5", Scalar("SELECT AppFV FROM DataLoggerInfo WHERE id=@p0", id))
        Assert.Equal("Freezer", Scalar("SELECT ChannelName FROM ChannelInfo WHERE DataLoggerInfo_id=@p0 AND ChannelNumber=2", id))
        ' Only channel 2 got an enabled line, so exactly one enabled channel is expected.
        Assert.Equal("2", Scalar("SELECT group_concat(ChannelNumber) FROM ChannelInfo WHERE DataLoggerInfo_id=@p0 AND Enabled=1", id))
    End Sub

    <Fact>
    Public Sub UpdateDB_from_SystemSettings_types_channels_by_their_value_source()
        Dim id = Add_Logger("Logger", "SN-1")
        Dim settings() As String = {
            SETTINGS_CH_VALUE_SOURCE_CONFIG & ",4,1,""" & Output_of_onboard_ts & """",
            SETTINGS_CH_VALUE_SOURCE_CONFIG & ",4,2,""" & Output_of_digital_MODBUS_remote_input & """"}

        UpdateDB_from_SystemSettings(New DB_DL_info With {.UnitSN = "SN-1"}, settings, False)

        ' The inner ORDER BY puts the types in channel order; the third channel has no value
        ' source line and keeps 0.
        Assert.Equal("1,2,0", Scalar("SELECT group_concat(ValueType) FROM (SELECT ValueType FROM ChannelInfo WHERE DataLoggerInfo_id=@p0 ORDER BY ChannelNumber)", id))
    End Sub

    <Fact>
    Public Sub UpdateDB_from_SystemSettings_writes_nothing_for_an_unknown_serial_number()
        Add_Logger("Kept", "SN-1")
        Dim info As New DB_DL_info With {.UnitSN = "SN-2", .AppFV = "9.9"}
        Dim settings() As String = {SETTINGS_MISC_SYSTEM_NAME & ",11,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Other") & """"}

        UpdateDB_from_SystemSettings(info, settings, False)

        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM DataLoggerInfo"))
        Assert.Equal("Kept", Scalar("SELECT Name FROM DataLoggerInfo"))
        ' 1.0 is the AppFV that Add_Logger stored, left unchanged by the info for another serial
        ' number.
        Assert.Equal("1.0", Scalar("SELECT AppFV FROM DataLoggerInfo"))
    End Sub
End Class
