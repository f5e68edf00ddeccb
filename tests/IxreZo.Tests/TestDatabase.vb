<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Makes a fresh database beside IxreZo.exe from the shipped schema, the file Form_Main opens,
''' and opens the program's own wrapper on it.
''' </summary>
Friend Module TestDatabase
    Public ReadOnly DatabaseFile As String = Path.Combine(Path.GetDirectoryName(GetType(Form_Main).Assembly.Location), "IxreZo.sdf")

    Public Sub Open_Fresh()
        RemoveHandler Application.ThreadException, AddressOf Rethrow
        AddHandler Application.ThreadException, AddressOf Rethrow
        dbSQLCEWRAPPER.Close()
        File.Delete(DatabaseFile)
        dbSQLCEWRAPPER.Open("Data Source=" & DatabaseFile)
        Execute(File.ReadAllText(Path.Combine(Path.GetDirectoryName(DatabaseFile), "IxreZo.sql")))
    End Sub

    ''' <summary>
    ''' An error in a window's event handler fails the test that caused it. (Without a handler Mono
    ''' calls Application.Exit: it closes every open window and leaves a quit message that ends the
    ''' next ShowDialog of that thread at once, in whatever test comes next.)
    ''' </summary>
    Private Sub Rethrow(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Throw New InvalidOperationException("Error in a window's event handler", e.Exception)
    End Sub

    ''' <summary>A command of SQL with values bound to @p0, @p1, ...</summary>
    Private Function Command(sql As String, values() As Object) As SqlCeCommand
        Dim cmd As New SqlCeCommand With {.CommandText = sql}
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function

    Public Function Execute(sql As String, ParamArray values() As Object) As Integer
        Return dbSQLCEWRAPPER.ExecuteNonQuery(Command(sql, values))
    End Function

    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Dim reader = dbSQLCEWRAPPER.SqlCeDataReader(Command(sql, values))
        Dim value As Object = Nothing
        If reader.Read() AndAlso Not reader.IsDBNull(0) Then value = reader.GetSqlString(0).Value
        reader.Close() : reader.Dispose()
        Return value
    End Function

    ''' <summary>Stores a logger with channel rows 1..count, as the program expects them, and returns its id.</summary>
    Public Function Add_Logger(name As String, unitSN As String, Optional channelCount As Integer = 3) As Integer
        Execute("INSERT INTO DataLoggerInfo (Name, UnitSN, AppFV, ConnectionMethod, ConnectionInfo, Enabled) VALUES (@p0, @p1, '1.0', 2, '127.0.0.1:11111', 1)", name, unitSN)
        Dim id = CInt(Scalar("SELECT id FROM DataLoggerInfo WHERE UnitSN=@p0", unitSN))
        For n = 1 To channelCount
            Execute("INSERT INTO ChannelInfo (DataLoggerInfo_id, ChannelNumber) VALUES (@p0, @p1)", id, n)
            Execute("INSERT INTO ChannelInfoValueTypeAnalog (ChannelInfo_id) SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=@p0 AND ChannelNumber=@p1", id, n)
            Execute("INSERT INTO ChannelInfoValueTypeDigital (ChannelInfo_id) SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=@p0 AND ChannelNumber=@p1", id, n)
        Next
        Return id
    End Function
End Module
