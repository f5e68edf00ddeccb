''' <summary>
''' Runs Form_Update_System_Configuration as its callers do (ShowDialog) over TCP against the data
''' logger stand-in started on a free loopback port; timer ticks (Dialogs) do what the user would.
''' </summary>
Public Class DataLoggerTests
    Implements IDisposable

    Private ReadOnly Logger As Process
    Private ReadOnly Port As Integer
    Private ReadOnly Boxes As New List(Of String)
    ''' <summary>
    ''' Set only by Start_Splitting_Proxy; stopping it in Dispose makes AcceptTcpClient throw a
    ''' SocketException and so ends the proxy's accept loop.
    ''' </summary>
    Private Proxy As Net.Sockets.TcpListener

    Public Sub New()
        Open_Fresh()
        Close_Message_Boxes(Boxes)
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start() : Port = CType(free.LocalEndpoint, Net.IPEndPoint).Port : free.Stop()
        Logger = Process.Start(New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DataLogger.exe"), Port & " SERNUM=SN-7") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Logger.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Logger.Kill()
        If Proxy IsNot Nothing Then Proxy.Stop()
        Finish()
    End Sub

    Private Function Connect(action As Integer, pw As String, Optional settings As String() = Nothing, Optional firmware As String = Nothing, Optional viaPort As Integer = 0) As Form_Update_System_Configuration
        Dim form As New Form_Update_System_Configuration With {.Frm_Updatesysconfig_Action = action, .Frm_Updatesysconfig_sett_str_array = settings, .Frm_Updatesysconfig_firmware_filename = firmware, .Frm_Updatesysconfig_use_pc_for_sysdatetime = True}
        On_Next_Dialog(Of Form_Update_System_Configuration)(
            Sub(dialog)
                dialog.RadioButton2.Checked = True
                dialog.TabControl1.SelectedTab = dialog.TabPage_TCP
                dialog.TextBox_ip_address.Text = "127.0.0.1"
                dialog.TextBox_port.Text = If(viaPort = 0, Port, viaPort).ToString
                dialog.TextBox4.Text = pw
                dialog.Button_Connect.PerformClick()
                If dialog.Visible Then dialog.Close()
            End Sub)
        form.ShowDialog()
        Return form
    End Function

    <Fact>
    Public Sub Settings_written_are_read_back_and_stored_for_the_logger()
        Dim id = Add_Logger("Old name", "SN-7")
        Dim lines = {"17,4,1,""1""", "48,4,1,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Fridge") & """", "78,11,""" & SYS_SETTINGS_Convert_string_2_settingsUstring_datatype("Shop") & """"}

        Assert.Equal(1, Connect(Frm_Updatesysconfig_write, "1234", lines).Frm_Updatesysconfig_Response)
        Assert.Equal("Shop", Scalar("SELECT Name FROM DataLoggerInfo WHERE id=@p0", id))
        Assert.Equal("Fridge", Scalar("SELECT ChannelName FROM ChannelInfo WHERE DataLoggerInfo_id=@p0 AND ChannelNumber=1 AND Enabled=1", id))
        Assert.Equal(lines, Connect(Frm_Updatesysconfig_read, "1234").Frm_Updatesysconfig_sett_str_array)
    End Sub

    <Fact>
    Public Sub A_wrong_password_fails_the_read_with_a_message()
        Dim form = Connect(Frm_Updatesysconfig_read, "9999")
        Assert.Equal(2, form.Frm_Updatesysconfig_Response)
        Assert.Null(form.Frm_Updatesysconfig_sett_str_array)
        Assert.Single(Boxes)
    End Sub

    <Fact>
    Public Sub Firmware_is_accepted_and_the_other_windows_are_enabled_again()
        Dim hex = Path.GetTempFileName()
        File.WriteAllText(hex, ":0400000001020304F2" & vbCrLf & ":00000001FF" & vbCrLf)
        Using other As New Form
            other.Show()
            Assert.Equal(1, Connect(Frm_Updatesysconfig_firmware, "1234", firmware:=hex).Frm_Updatesysconfig_Response)
            ' ShowDialog disables the application's other windows while it is open, so this checks
            ' that they are enabled again after it returns.
            Assert.True(other.Enabled)
        End Using
        File.Delete(hex)
    End Sub

    <Fact>
    Public Sub Uploads_go_on_when_the_ready_reply_comes_in_two_parts()
        Dim hex = Path.GetTempFileName()
        File.WriteAllText(hex, ":00000001FF" & vbCrLf)
        Dim lines = {"17,4,1,""1"""}
        Dim viaPort = Start_Splitting_Proxy()

        Assert.Equal(1, Connect(Frm_Updatesysconfig_write, "1234", lines, viaPort:=viaPort).Frm_Updatesysconfig_Response)
        Assert.Equal(1, Connect(Frm_Updatesysconfig_firmware, "1234", firmware:=hex, viaPort:=viaPort).Frm_Updatesysconfig_Response)
        Assert.Equal(lines, Connect(Frm_Updatesysconfig_read, "1234").Frm_Updatesysconfig_sett_str_array)
        File.Delete(hex)
    End Sub

    ''' <summary>
    ''' Passes each connection on to the data logger stand-in and sends a *READY reply in two parts,
    ''' the rest 300 ms after "*READY,", as a network may deliver it; returns the port it listens on.
    ''' </summary>
    Private Function Start_Splitting_Proxy() As Integer
        Proxy = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Proxy.Start()
        Dim listener = Proxy
        ' The listener is copied to a local, and the lambda uses that copy.
        Call New Threading.Thread(Sub()
                                      Try
                                          Do
                                              Dim program = listener.AcceptTcpClient().GetStream()
                                              Dim logger = New Net.Sockets.TcpClient("127.0.0.1", Port).GetStream()
                                              Pump(program, logger, False)
                                              Pump(logger, program, True)
                                          Loop
                                      Catch ex As Net.Sockets.SocketException
                                      End Try
                                  End Sub) With {.IsBackground = True}.Start()
        Return CType(Proxy.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    Private Shared Sub Pump(source As Stream, target As Stream, splitReady As Boolean)
        Call New Threading.Thread(Sub()
                                      Dim buffer(4095) As Byte
                                      Try
                                          Do
                                              Dim count = source.Read(buffer, 0, buffer.Length)
                                              If count = 0 Then Exit Do
                                              ' Only a chunk that starts with "*READY," is split
                                              ' after its first 7 characters. For example,
                                              ' "*READY,1440" CR LF goes out as "*READY," and
                                              ' then, 300 ms later, as "1440" CR LF. If *READY
                                              ' comes later within a chunk, that chunk is passed
                                              ' on whole.
                                              Dim first = If(splitReady AndAlso Text.Encoding.ASCII.GetString(buffer, 0, count).StartsWith("*READY,"), 7, count)
                                              target.Write(buffer, 0, first)
                                              Threading.Thread.Sleep(If(first < count, 300, 0))
                                              ' When the chunk is not split, first equals count
                                              ' and this writes nothing.
                                              target.Write(buffer, first, count - first)
                                          Loop
                                      Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
                                      End Try
                                      ' Closing the target passes the end of the connection,
                                      ' whether by a zero read or an I/O error, on to the other
                                      ' side.
                                      target.Close()
                                  End Sub) With {.IsBackground = True}.Start()
    End Sub
End Class
