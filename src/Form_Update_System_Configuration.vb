Imports System.Management
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO.Ports
Imports System.Data.SqlServerCe
Imports System.IO

Public Class Form_Update_System_Configuration
    ''' <summary>
    ''' Set by the caller before the form loads and compared against Frm_Updatesysconfig_read and
    ''' Frm_Updatesysconfig_write; any other value means firmware upload. It picks the title, the
    ''' connect-button text, which routine Button_Connect_Click runs and which prefix its exception
    ''' message gets.
    ''' </summary>
    Public Frm_Updatesysconfig_Action As Integer
    ''' <summary>
    ''' Result for the caller: Load sets it to 2 and only a routine returning 0 changes it to 1, so
    ''' hiding the form through Button4 or ending with an error or cancel leaves 2.
    ''' </summary>
    Public Frm_Updatesysconfig_Response As Integer
    ''' <summary>
    ''' Settings lines without their line endings. A read fills it with the lines received before
    ''' *OK; a write sends it back line by line and, on success, Button_Connect_Click passes it to
    ''' UpdateDB_from_SystemSettings, so the caller must fill it before starting a write.
    ''' </summary>
    Public Frm_Updatesysconfig_sett_str_array As String()
    ''' <summary>
    ''' Path of the file that the firmware routines read whole as text; it is only opened when the
    ''' action is firmware upload.
    ''' </summary>
    Public Frm_Updatesysconfig_firmware_filename As String
    ''' <summary>
    ''' When True the write routines take the logger clock time from the PC's Now at the moment of
    ''' sending; when False they send Frm_Updatesysconfig_user_sysdatetime instead.
    ''' </summary>
    Public Frm_Updatesysconfig_use_pc_for_sysdatetime As Boolean
    Public Frm_Updatesysconfig_user_sysdatetime As DateTime
    ''' <summary>
    ''' True from the start of a connect attempt until Button_Connect_Click finishes; Button4 reads
    ''' it to choose between hiding the form and asking for a cancel.
    ''' </summary>
    Private Comm_in_progress_flag As Boolean
    ''' <summary>
    ''' Set by Button4 during a transfer and cleared at the start of each connect. The polling loops
    ''' can only see it change because they call Application.DoEvents, which lets the click handler
    ''' run between their reads.
    ''' </summary>
    Private Comm_cancel_request As Boolean
    ''' <summary>
    ''' Parallel to ComboBox_installed_systems: element i holds the connection method and info of
    ''' combo item i, so both are appended together in the same order. The stored info uses the same
    ''' formats Button_Connect_Click writes for new connections: the port name for USB,
    ''' port:baud:handshake for RS-232 and address:port for TCP.
    ''' </summary>
    Private Installed_systems() As DB_DL_info

    ''' <summary>
    ''' Prepares every picker before the form shows: saved systems from the local database, COM
    ''' ports from WMI, a fixed baud list and a default TCP port, then sets the title and
    ''' connect-button text from the action and resets Response and the progress flag.
    ''' </summary>
    Private Sub Form_Update_System_Configuration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim query As SqlCeCommand = New SqlCeCommand
        Dim wmi_searc As ManagementObjectSearcher
        Dim sqlreader As SqlCeDataReader
        Dim wmi_obj As ManagementObject
        Dim comport_desc As String

        ' Only rows with Enabled=1 are listed, sorted by name; each row adds one combo item and
        ' one Installed_systems element so that their indexes line up.
        ComboBox_installed_systems.Items.Clear()
        query.CommandText = "SELECT Name, AppName, ConnectionMethod, ConnectionInfo FROM DataLoggerInfo WHERE Enabled=1 ORDER BY Name ASC"
        sqlreader = dbSQLCEWRAPPER.SqlCeDataReader(query)
        Do While sqlreader.Read
            ComboBox_installed_systems.Items.Add(Multilang_Message(72) & ": " & sqlreader.GetSqlString(0).ToString & " / " & Multilang_Message(145) & ": " & sqlreader.GetSqlString(1).ToString)

            ' The array grows by one per row: the first row creates index 0, later rows keep the
            ' existing elements and add one more at the end, which UBound then points to.
            If Installed_systems Is Nothing Then ReDim Installed_systems(0) Else ReDim Preserve Installed_systems(UBound(Installed_systems) + 1)
            Installed_systems(UBound(Installed_systems)).ConnectionMethod = sqlreader.GetSqlByte(2)
            Installed_systems(UBound(Installed_systems)).ConnectionInfo = sqlreader.GetSqlString(3).ToString
            ' The first time this runs the index moves from -1 to 0, which fires
            ' SelectedIndexChanged; that handler reads Installed_systems(0), so the element must
            ' already be filled, as the two lines above do. Later rows leave the index at 0 and
            ' fire nothing.
            ComboBox_installed_systems.SelectedIndex = 0
        Loop
        sqlreader.Close()

        ' With no saved systems the existing-connection option is disabled and new connection is
        ' checked, which through RadioButton2_CheckedChanged enables only the new-connection
        ' group.
        If Installed_systems Is Nothing Then
            RadioButton1.Enabled = False
            RadioButton2.Checked = True
        End If

        ComboBox_usb_vcomport.Items.Clear()
        ComboBox_rs232_port.Items.Clear()

        'Scan all COM ports connected to the system which can be used for VCOM connections
        wmi_searc = New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_PnPEntity WHERE ConfigManagerErrorCode = 0")
        ' Keeps every Plug and Play device without a configuration error whose Caption contains
        ' '(COM'. Captions with the USB virtual port text go to the USB list and all others to the
        ' RS-232 list; the whole caption is stored and Button_Connect_Click later cuts the port
        ' name out of it.
        For Each wmi_obj In wmi_searc.Get()
            comport_desc = CStr(wmi_obj("Caption"))

            If comport_desc <> "" AndAlso comport_desc.Contains("(COM") Then
                If comport_desc.Contains("ULTIMA-1 USB VCom Port") Then
                    ComboBox_usb_vcomport.Items.Add(comport_desc)
                Else
                    ComboBox_rs232_port.Items.Add(comport_desc)

                End If
            End If
        Next wmi_obj

        ' Preselects the first port only when the list has entries, since index 0 on an empty
        ' combo would throw.
        If ComboBox_usb_vcomport.Items.Count > 0 Then ComboBox_usb_vcomport.SelectedIndex = 0
        If ComboBox_rs232_port.Items.Count > 0 Then ComboBox_rs232_port.SelectedIndex = 0

        ' Baud rates are offered fastest first and 115200 is preselected; Button_Connect_Click
        ' assigns the chosen text to SerialPort1.BaudRate.
        ComboBox_rs232_baudrate.Items.Clear()
        ComboBox_rs232_baudrate.Items.Add("115200")
        ComboBox_rs232_baudrate.Items.Add("57600")
        ComboBox_rs232_baudrate.Items.Add("38400")
        ComboBox_rs232_baudrate.Items.Add("19200")
        ComboBox_rs232_baudrate.Items.Add("9600")
        ComboBox_rs232_baudrate.SelectedIndex = 0

        ' Default TCP port for new network connections; Button_Connect_Click accepts only a
        ' numeric value from 1 to 65535.
        TextBox_port.Text = "11111"

        If Frm_Updatesysconfig_Action = Frm_Updatesysconfig_read Then      'Update logger settings
            Text = Multilang_Message(146)
            Button_Connect.Text = Multilang_Message(148)
        ElseIf Frm_Updatesysconfig_Action = Frm_Updatesysconfig_write Then  'Update logger system type
            Text = Multilang_Message(147)
            Button_Connect.Text = Multilang_Message(149)
        Else        'Firmware update
            Text = Multilang_Message(219)
            Button_Connect.Text = Multilang_Message(220)
        End If

        Frm_Updatesysconfig_Response = 2      '2 = Operation cancelled
        Comm_in_progress_flag = False
    End Sub

    ''' <summary>
    ''' Existing-connection mode enables the saved-system group (GroupBox8) and disables the
    ''' new-connection group (GroupBox9). The two radio handlers mirror each other, and
    ''' Button_Connect_Click reads only RadioButton2.Checked to choose its branch.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        GroupBox8.Enabled = True
        GroupBox9.Enabled = False
    End Sub

    ''' <summary>
    ''' Fires both when the user checks this button and when Load checks it because no saved systems
    ''' exist.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        GroupBox8.Enabled = False
        GroupBox9.Enabled = True
    End Sub

    ''' <summary>
    ''' The index is -1 while nothing is selected, so Installed_systems is only indexed for a real
    ''' item. Label2.Text and the saved fields go to Make_Connection_Parameters_string, and message
    ''' 150 is then put in front of whatever Label2 holds after that call.
    ''' </summary>
    Private Sub ComboBox_installed_systems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_installed_systems.SelectedIndexChanged

        If ComboBox_installed_systems.SelectedIndex <> -1 Then
            Make_Connection_Parameters_string(Label2.Text, Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionMethod, Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionInfo)
            Label2.Text = Multilang_Message(150) & " " & Label2.Text
        End If
    End Sub

    ''' <summary>
    ''' Collects connection details from either a new-connection tab or a saved system into
    ''' SerialPort1 settings or tcp_server and tcp_port plus a DB_DL_info value, then runs the
    ''' routine for the current action. A result of 0 sets Response to 1 and DialogResult to OK, 2
    ''' sets DialogResult to Cancel, and 1 leaves the form open for another try. Controls stay
    ''' disabled for the whole attempt and are re-enabled at the end whatever the outcome.
    ''' </summary>
    Private Sub Button_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Connect.Click
        Dim ret_val, param1 As Integer
        Dim tcp_server As String
        Dim tcp_port As Integer
        Dim parameters_found As Boolean
        Dim connection_info_array() As String
        Dim dbdlinfo As DB_DL_info

        ' An empty TextBox4 stops the attempt before anything is disabled; every command that can
        ' be answered with *ERR_INVALID_PASSWORD carries this text as its last field.
        If TextBox4.Text = "" Then
            MsgBox(Multilang_Message(151), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
            Exit Sub
        End If

        ' The cancel request is cleared and the progress flag set before any routine runs, so that
        ' a Button4 click during the transfer asks for a cancel instead of hiding the form.
        Comm_cancel_request = False
        Button_Connect.Enabled = False
        GroupBox_parameters.Enabled = False
        Comm_in_progress_flag = True
        parameters_found = False

        If RadioButton2.Checked Then            'New connection
            If TabControl1.SelectedTab.Name = "TabPage_USB" Then
                If ComboBox_usb_vcomport.SelectedIndex <> -1 Then
                    ' Cuts the port name out of the caption. For 'USB Serial (COM7)', InStr finds
                    ' '(COM' at 12, the search for ')' starts at 16 and finds 17, and Mid(caption,
                    ' 13, 17 - 13) returns 'COM7'.
                    param1 = InStr(ComboBox_usb_vcomport.Items.Item(ComboBox_usb_vcomport.SelectedIndex).ToString, "(COM")
                    ret_val = InStr(param1 + 4, ComboBox_usb_vcomport.Items.Item(ComboBox_usb_vcomport.SelectedIndex).ToString, ")")
                    SerialPort1.PortName = Mid(ComboBox_usb_vcomport.Items.Item(ComboBox_usb_vcomport.SelectedIndex).ToString, param1 + 1, ret_val - (param1 + 1))
                    SerialPort1.Handshake = Ports.Handshake.None
                    dbdlinfo.ConnectionMethod = ConnectionMethod_USB_ACTIVE
                    dbdlinfo.ConnectionInfo = SerialPort1.PortName
                    ' parameters_found is True when the chosen source gave a complete set of
                    ' parameters. The communication block below runs only then; otherwise the
                    ' controls are re-enabled and nothing is sent.
                    parameters_found = True
                End If
            ElseIf TabControl1.SelectedTab.Name = "TabPage_RS232" Then
                If ComboBox_rs232_port.SelectedIndex <> -1 Then
                    param1 = InStr(ComboBox_rs232_port.Items.Item(ComboBox_rs232_port.SelectedIndex).ToString, "(COM")
                    ret_val = InStr(param1 + 4, ComboBox_rs232_port.Items.Item(ComboBox_rs232_port.SelectedIndex).ToString, ")")
                    SerialPort1.PortName = Mid(ComboBox_rs232_port.Items.Item(ComboBox_rs232_port.SelectedIndex).ToString, param1 + 1, ret_val - (param1 + 1))
                    ' The baud text is converted implicitly to an integer. The info string joins
                    ' port, baud and handshake with colons, for example 'COM3:115200:None', which
                    ' the saved-connection branch splits back apart.
                    SerialPort1.BaudRate = ComboBox_rs232_baudrate.Items.Item(ComboBox_rs232_baudrate.SelectedIndex).ToString
                    SerialPort1.Handshake = Ports.Handshake.None
                    dbdlinfo.ConnectionMethod = ConnectionMethod_RS232_ACTIVE
                    dbdlinfo.ConnectionInfo = SerialPort1.PortName & ":" & SerialPort1.BaudRate.ToString & ":" & SerialPort1.Handshake.ToString
                    parameters_found = True
                End If
            Else        'Must be TCP
                If TextBox_ip_address.Text <> "" Then
                    ' The port must be numeric and within 1 to 65535. An empty address leaves
                    ' parameters_found False without a message, while a bad port also shows message
                    ' 216.
                    If IsNumeric(TextBox_port.Text) AndAlso CType(TextBox_port.Text, Integer) >= 1 AndAlso CType(TextBox_port.Text, Integer) <= 65535 Then
                        ' tcp_server and tcp_port are set only here and in the saved TCP branch;
                        ' the serial paths never reach the TCP routines because their
                        ' ConnectionMethod is not TCP_ACTIVE.
                        tcp_server = TextBox_ip_address.Text
                        tcp_port = CType(TextBox_port.Text, Integer)
                        dbdlinfo.ConnectionMethod = ConnectionMethod_TCP_ACTIVE
                        dbdlinfo.ConnectionInfo = TextBox_ip_address.Text & ":" & CType(TextBox_port.Text, Integer).ToString
                        parameters_found = True
                    Else
                        MsgBox(Multilang_Message(216), MsgBoxStyle.Exclamation, Multilang_Message(86))
                    End If
                End If
            End If
        Else        'Use existing connection
            ' Rebuilds the connection from the saved row at the combo's index. The method chooses
            ' the parse: USB info is the port name as is, RS-232 info is split on ':' into port,
            ' baud and handshake name, and any other method is read as 'address:port'.
            If ComboBox_installed_systems.SelectedIndex <> -1 Then
                If Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionMethod = ConnectionMethod_USB_ACTIVE Then        'VCom connection
                    SerialPort1.PortName = Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionInfo
                    SerialPort1.Handshake = Ports.Handshake.None
                ElseIf Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionMethod = ConnectionMethod_RS232_ACTIVE Then    'Serial connection
                    connection_info_array = Split(Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionInfo, ":")
                    SerialPort1.PortName = connection_info_array(0)
                    SerialPort1.BaudRate = CType(connection_info_array(1), Integer)
                    ' Enum.Parse turns a stored name such as 'None' back into a Handshake value;
                    ' the returned Object is assigned through implicit conversion.
                    SerialPort1.Handshake = [Enum].Parse(GetType(Handshake), connection_info_array(2))
                Else        'tcp connection
                    connection_info_array = Split(Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionInfo, ":")
                    tcp_server = connection_info_array(0)
                    tcp_port = CType(connection_info_array(1), Integer)
                End If

                ' dbdlinfo carries the saved method and info unchanged into the identification
                ' read and the database update that follow.
                dbdlinfo.ConnectionMethod = Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionMethod
                dbdlinfo.ConnectionInfo = Installed_systems(ComboBox_installed_systems.SelectedIndex).ConnectionInfo
                parameters_found = True
            End If
        End If

        ' ret_val starts at 1 so that an attempt ending without a routine result, including an
        ' exception inside a routine, counts as an error and keeps the form open.
        If parameters_found Then      'All required parameters were given
            ret_val = 1         'Set default error condition
            Try
                ' The method alone decides the transport: TCP_ACTIVE goes to the TCP routines,
                ' each of which opens and closes its own connection per call; every other method
                ' uses SerialPort1, opened once in the serial branch and shared by the calls
                ' there.
                If dbdlinfo.ConnectionMethod = ConnectionMethod_TCP_ACTIVE Then
                    If Frm_Updatesysconfig_Action = Frm_Updatesysconfig_read Then      'Update logger settings
                        ret_val = TCP_Read_All_Settings(tcp_server, tcp_port)
                    ElseIf Frm_Updatesysconfig_Action = Frm_Updatesysconfig_write Then  'Update logger system type
                        ' A write first reads the seven identification strings into dbdlinfo over
                        ' a connection of its own; settings are only sent when that returns 0. An
                        ' exception here shows its message and forces param1 to 3, so the write is
                        ' skipped and ret_val stays 1.
                        Try
                            param1 = TCP_Read_DB_DL_info(dbdlinfo, tcp_server, tcp_port)    'Read the system identification from the logger
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                            param1 = 3
                        End Try
                        If param1 = 0 Then       'Database logger was read properly
                            ' The database is only updated from Frm_Updatesysconfig_sett_str_array
                            ' after the logger accepted the settings and the routine returned 0; a
                            ' cancel or error leaves it untouched.
                            ret_val = TCP_Write_All_Settings(tcp_server, tcp_port)
                            If ret_val = 0 Then UpdateDB_from_SystemSettings(dbdlinfo, Frm_Updatesysconfig_sett_str_array, False) 'Update database
                        End If
                    Else        'Firmware update
                        ret_val = TCP_Update_Firmware(tcp_server, tcp_port)
                    End If
                Else        'Serial connection
                    ' Open throws if the port is missing or in use; the exception lands in the
                    ' Catch below with ret_val still at 1.
                    SerialPort1.Open()
                    If Frm_Updatesysconfig_Action = Frm_Updatesysconfig_read Then      'Update logger settings
                        ret_val = Serial_Read_All_Settings()
                    ElseIf Frm_Updatesysconfig_Action = Frm_Updatesysconfig_write Then  'Update logger system type
                        ' Same identification-then-write order as the TCP path, but both calls use
                        ' the already open SerialPort1.
                        Try
                            param1 = Serial_Read_DB_DL_info(dbdlinfo)     'Read the system identification from the logger
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                            param1 = 3
                        End Try
                        If param1 = 0 Then       'Database logger was read properly
                            ret_val = Serial_Write_All_Settings()
                            If ret_val = 0 Then UpdateDB_from_SystemSettings(dbdlinfo, Frm_Updatesysconfig_sett_str_array, False) 'Update database
                        End If
                    Else            'Firmware update
                        ret_val = Serial_Update_Firmware()
                    End If
                End If
            Catch ex As Exception
                ' Any exception thrown by the routines, such as a port or socket error, is shown
                ' with a prefix that depends on the action; ret_val is not changed here.
                If Frm_Updatesysconfig_Action = Frm_Updatesysconfig_read Then      'Update logger settings
                    MsgBox(Multilang_Message(152) & " " & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                ElseIf Frm_Updatesysconfig_Action = Frm_Updatesysconfig_write Then  'Update logger system type
                    MsgBox(Multilang_Message(153) & " " & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Else                'Firmware update
                    MsgBox(Multilang_Message(221) & " " & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                End If
            End Try

            ' The port is closed on every outcome, so a later attempt from the same form can open
            ' it again.
            If SerialPort1.IsOpen Then SerialPort1.Close()
            If ret_val = 0 Then             'Completed successfully
                Frm_Updatesysconfig_Response = 1            '1 = Operation completed
                DialogResult = DialogResult.OK
            ElseIf ret_val = 2 Then     'Cancel request
                DialogResult = DialogResult.Cancel
            End If
        End If

        ' Button4 is re-enabled along with the rest because a cancel request disabled it.
        Comm_in_progress_flag = False
        GroupBox_parameters.Enabled = True
        Button_Connect.Enabled = True
        Button4.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends *GET,SETTINGS,ALL and collects the reply until *OK, an *ERR_ line, a cancel or 220 s
    ''' pass. The whole buffer is tested after each read in a fixed order: cancel, the three command
    ''' errors, password, busy, missing settings file, file system failure, then *OK, so an error
    ''' line that arrives in the same buffer as *OK wins.
    ''' </summary>
    Private Function Serial_Read_All_Settings() As Integer      'Returns 0 if completed, 1 if error, 2 if cancel (requested by user)
        Dim init_time As DateTime, time_limit, time_delta As Double
        Dim download_str As String

        ' Default result is error; only *OK or a cancel change it.
        Serial_Read_All_Settings = 1

        Label_status.Text = Multilang_Message(154)      'Sending command
        SerialPort1.Write("*GET,SETTINGS,ALL," & TextBox4.Text & Chr(13))

        Label_status.Text = Multilang_Message(155)      'Waiting for response
        time_limit = 220000         '220 seconds
        init_time = Now
        ProgressBar_status.Maximum = CType(time_limit, Integer)
        ' The progress bar counts down the remaining milliseconds: it starts full at 220000 and
        ' after 5 s of waiting shows 215000.
        ProgressBar_status.Value = ProgressBar_status.Maximum
        ProgressBar_status.Visible = True
        download_str = ""
        Do While True
            ' DoEvents keeps the form painting and lets Button4 set Comm_cancel_request; the 20 ms
            ' sleep keeps the loop from spinning while data trickles in.
            Application.DoEvents()
            Thread.Sleep(20)
            download_str = download_str & SerialPort1.ReadExisting

            If Comm_cancel_request Then      'Cancel requested
                MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(157))
                Serial_Read_All_Settings = 2
                Exit Do
            ElseIf download_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse download_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse download_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                MsgBox(Multilang_Message(158), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf download_str.Contains("*ERR_INVALID_PASSWORD" & vbCrLf) Then
                MsgBox(Multilang_Message(159), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(160))
                Exit Do
            ElseIf download_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(160))
                Exit Do
            ElseIf download_str.Contains("*ERR_SETTINGS_FILE_NOT_FOUND" & vbCrLf) Then     'Settings file not found. First time use?
                MsgBox(Multilang_Message(162), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf download_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) Then     'Filesystem failed
                MsgBox(Multilang_Message(163), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf download_str.Contains("*OK" & vbCrLf) Then
                ' Turns the reply into setting lines by dropping the last two split pieces:
                ' 'A<CR><LF>B<CR><LF>*OK<CR><LF>' splits into A, B, *OK and an empty string with
                ' UBound 3, and ReDim to 1 keeps A and B. This depends on *OK being the final line
                ' with nothing after it.
                Frm_Updatesysconfig_sett_str_array = Split(download_str, vbCrLf)
                ReDim Preserve Frm_Updatesysconfig_sett_str_array(UBound(Frm_Updatesysconfig_sett_str_array) - 2)
                Serial_Read_All_Settings = 0
                Exit Do
            ElseIf download_str.Contains(vbCrLf) Then
                Label_status.Text = Multilang_Message(164)       'Receiving data...
            End If

            ' The 220 s deadline runs from when the command was sent, not from the last byte
            ' received, so a long but steady reply is still cut off at 220 s.
            time_delta = (Now - init_time).TotalMilliseconds
            If time_delta >= time_limit Then
                MsgBox(Multilang_Message(165), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))      'Time out exceeded, no response from system
                Exit Do
            End If

            ProgressBar_status.Value = ProgressBar_status.Maximum - CType(time_delta, Integer)
        Loop

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False
    End Function

    ''' <summary>
    ''' TCP form of Serial_Read_All_Settings: opens its own TcpClient, sends the same command as
    ''' ASCII bytes and parses the reply the same way. When Establish_tcp_connection returns False
    ''' nothing is sent and 1 is returned; otherwise the stream and client are closed after the
    ''' loop.
    ''' </summary>
    Private Function TCP_Read_All_Settings(ByRef server As String, ByVal port As Integer) As Integer      'Returns 0 if completed, 1 if error, 2 if cancel (requested by user)
        Dim client As New TcpClient
        ' Argument list for Multilang_Message(217), server then port. Bound 2 gives three slots,
        ' and the third stays Nothing.
        Dim temp_array(2) As String
        Dim data As Byte()
        ' Bound 1024 gives 1025 bytes, the most one Read takes; longer replies arrive over several
        ' loop passes and are joined in download_str.
        Dim buffer(1024) As Byte
        Dim read_count As Integer
        Dim stream As NetworkStream
        Dim tcp_ret_val As Integer = 1
        Dim init_time As DateTime, time_limit, time_delta As Double


        temp_array(0) = server
        temp_array(1) = port.ToString

        Label_status.Text = Multilang_Message(217, temp_array)
        ' The 32 KB receive buffer and NoDelay are set before connecting; NoDelay makes each short
        ' command go out at once instead of being held back to combine with later writes.
        client.ReceiveBufferSize = 1024 * 32            '32kB Received data buffer
        client.NoDelay = True
        If Establish_tcp_connection(10, server, port, client) Then
            stream = client.GetStream
            Label_status.Text = Multilang_Message(154)      'Sending command
            data = System.Text.Encoding.ASCII.GetBytes("*GET,SETTINGS,ALL," & TextBox4.Text & Chr(13))
            stream.Write(data, 0, data.Length)

            Label_status.Text = Multilang_Message(155)      'Waiting for response
            time_limit = 220000         '220 seconds
            init_time = Now
            ProgressBar_status.Maximum = CType(time_limit, Integer)
            ProgressBar_status.Value = ProgressBar_status.Maximum
            ProgressBar_status.Visible = True
            Dim download_str As String = ""
            Do While True
                Application.DoEvents()
                Thread.Sleep(20)
                ' Unlike the serial version, the cancel and status tests sit inside this branch
                ' and run only on passes where bytes arrived; with a silent logger only the
                ' timeout below ends the loop.
                If stream.DataAvailable Then         'something was received last time
                    read_count = stream.Read(buffer, 0, buffer.Length)
                    download_str = download_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                    If Comm_cancel_request Then      'Cancel requested
                        MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(157))
                        tcp_ret_val = 2
                        Exit Do
                    ElseIf download_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse download_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse download_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                        MsgBox(Multilang_Message(158), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf download_str.Contains("*ERR_INVALID_PASSWORD" & vbCrLf) Then
                        MsgBox(Multilang_Message(159), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(160))
                        Exit Do
                    ElseIf download_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                        MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(160))
                        Exit Do
                    ElseIf download_str.Contains("*ERR_SETTINGS_FILE_NOT_FOUND" & vbCrLf) Then     'Settings file not found. First time use?
                        MsgBox(Multilang_Message(162), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf download_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) Then     'Filesystem failed
                        MsgBox(Multilang_Message(163), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf download_str.Contains("*OK" & vbCrLf) Then
                        Frm_Updatesysconfig_sett_str_array = Split(download_str, vbCrLf)
                        ReDim Preserve Frm_Updatesysconfig_sett_str_array(UBound(Frm_Updatesysconfig_sett_str_array) - 2)
                        tcp_ret_val = 0
                        Exit Do
                    ElseIf download_str.Contains(vbCrLf) Then
                        Label_status.Text = Multilang_Message(164)       'Receiving data...
                    End If
                End If

                time_delta = (Now - init_time).TotalMilliseconds
                If time_delta >= time_limit Then
                    MsgBox(Multilang_Message(165), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))      'Time out exceeded, no response from system
                    Exit Do
                End If

                ProgressBar_status.Value = ProgressBar_status.Maximum - CType(time_delta, Integer)
            Loop

            stream.Close()
            client.Close()
        End If

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False

        Return tcp_ret_val
    End Function

    ''' <summary>
    ''' Uploads the firmware file over the open serial port in four phases: BEGIN with the TextBox4
    ''' field, a wait of up to 220 s for '*READY,&lt;size&gt;', the file sent in chunks each
    ''' followed by Chr(3) and each waited on for *ACK for up to 10 s, then END with up to 20 s for
    ''' *OK. Only that final *OK gives 0; a cancel gives 2 and every other ending leaves 1.
    ''' </summary>
    Private Function Serial_Update_Firmware() As Integer      '0 = ok, 1 = error, 2 = cancel
        Dim total_bytes, chunk_size, chunk_len As Integer
        Dim upload_str As String = ""
        Dim firmware_str As String
        Dim stringreader As StreamReader
        Dim bytes_sent As Integer
        Dim init_time As DateTime
        Dim time_limit As Double
        Dim timeout_flag As Boolean
        Dim temp_array(), userack_param_array() As String

        Serial_Update_Firmware = 1

        ' The file is read whole as text and sent as characters: total_bytes is the character
        ' count from Len, and SerialPort1 encodes each chunk as it is written.
        stringreader = New StreamReader(Frm_Updatesysconfig_firmware_filename)

        'Read BIN file.
        firmware_str = stringreader.ReadToEnd()
        stringreader.Close()
        total_bytes = Len(firmware_str)

        Label_status.Text = Multilang_Message(222)      'Sending command
        SerialPort1.Write("*SET,FIRMWARE,BEGIN," & TextBox4.Text & Chr(13))

        Label_status.Text = Multilang_Message(155)      'Waiting for response
        time_limit = 220000        '220 seconds
        init_time = Now
        ProgressBar_status.Value = 0
        ProgressBar_status.Maximum = CType(time_limit, Integer)
        ProgressBar_status.Value = ProgressBar_status.Maximum
        ProgressBar_status.Visible = True
        upload_str = ""
        Do While True
            Application.DoEvents()
            Thread.Sleep(20)
            upload_str = upload_str & SerialPort1.ReadExisting

            If Comm_cancel_request Then     'Cancel requested
                ' A cancel before *READY still tells the logger to drop the upload; this command
                ' ends with Chr(3) like the data chunks rather than with a carriage return.
                SerialPort1.Write("*SET,FIRMWARE,CANCEL" & Chr(3))
                MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                Serial_Update_Firmware = 2
                Exit Do
            ElseIf upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                MsgBox(Multilang_Message(224), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf upload_str.Contains("*ERR_INVALID_PASSWORD" & vbCrLf) Then
                MsgBox(Multilang_Message(159), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                Exit Do
            ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                Exit Do
            ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                MsgBox(Multilang_Message(225), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf upload_str.Contains("*READY") AndAlso upload_str.EndsWith(vbCrLf) Then
                ' Parses the size: '*READY,1440<CR><LF>' split on ',' gives '1440<CR><LF>',
                ' splitting that on CR gives '1440', and subtracting 26 leaves chunk_size 1414.
                temp_array = Split(upload_str, ",")         'Format: *READY,1440
                userack_param_array = Split(temp_array(1), vbCr)
                chunk_size = CType(userack_param_array(0), Double) - 26

                Label_status.Text = Multilang_Message(226)      'Uploading firmware...
                ProgressBar_status.Maximum = total_bytes
                ProgressBar_status.Value = 0
                bytes_sent = 0
                timeout_flag = False

                ' Sends chunk_size characters at a time and the remainder last: a 5000-character
                ' file with chunk_size 1414 goes out as 1414, 1414, 1414 and 758. Mid is 1-based,
                ' hence bytes_sent + 1, and bytes_sent only advances after the chunk's *ACK, so
                ' the bar shows the characters confirmed before this chunk.
                While bytes_sent < total_bytes
                    upload_str = ""
                    If total_bytes - bytes_sent >= chunk_size Then
                        chunk_len = chunk_size
                    Else
                        chunk_len = total_bytes - bytes_sent
                    End If
                    SerialPort1.Write(Mid(firmware_str, bytes_sent + 1, chunk_len) & Chr(3))
                    ProgressBar_status.Value = bytes_sent

                    ' Exit Do here and in the timeout branch below leaves the outer Do, not only
                    ' this While, so END is never sent after a cancel or chunk timeout and the
                    ' result is 2 or 1.
                    If Comm_cancel_request Then     'Cancel requested
                        SerialPort1.Write("*SET,FIRMWARE,CANCEL" & Chr(3))
                        MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                        Serial_Update_Firmware = 2
                        Exit Do
                    End If

                    ' Each chunk gets a fresh 10 s window and an empty buffer, so an *ACK from the
                    ' previous chunk is not counted again; the 1 ms sleep keeps turnaround short
                    ' over many chunks.
                    time_limit = 10000          '10 seconds
                    init_time = Now
                    upload_str = ""
                    Do While True
                        Application.DoEvents()
                        Thread.Sleep(1)
                        upload_str = upload_str & SerialPort1.ReadExisting

                        If upload_str.Contains("*ACK" & vbCrLf) Then
                            Exit Do
                        ElseIf (Now - init_time).TotalMilliseconds >= time_limit Then
                            MsgBox(Multilang_Message(227), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                            timeout_flag = True         'Error in comm
                            Exit Do
                        End If
                    Loop
                    ' A chunk timeout has already shown message 227; CANCEL is then sent so the
                    ' logger abandons the partial upload.
                    If timeout_flag = True Then
                        SerialPort1.Write("*SET,FIRMWARE,CANCEL" & Chr(3))
                        Exit Do
                    End If

                    bytes_sent = bytes_sent + chunk_len
                End While

                ' The bar switches back from characters to a 20 s countdown for the final
                ' confirmation.
                Label_status.Text = Multilang_Message(155)      'Waiting for response
                time_limit = 20000         '20 seconds
                init_time = Now
                ProgressBar_status.Value = 0
                ProgressBar_status.Maximum = CType(time_limit, Integer)
                ProgressBar_status.Value = ProgressBar_status.Maximum
                upload_str = ""
                SerialPort1.Write("*SET,FIRMWARE,END" & Chr(3))
                Do While True
                    Application.DoEvents()
                    Thread.Sleep(20)
                    upload_str = upload_str & SerialPort1.ReadExisting

                    If upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                        MsgBox(Multilang_Message(224), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                        MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                        MsgBox(Multilang_Message(225), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*OK" & vbCrLf) Then
                        Serial_Update_Firmware = 0      'Firmware updated sucessfully
                        Exit Do
                    End If

                    If (Now - init_time).TotalMilliseconds >= time_limit Then
                        MsgBox(Multilang_Message(227), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                        Exit Do
                    End If
                    ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                Loop

                ' Leaves the outer wait once the upload phase ends, whatever its result, so the
                ' outer timeout test below is never applied to the timers reset during upload.
                Exit Do
            End If

            ' Outer timeout, reached only while still waiting for *READY; init_time and time_limit
            ' still hold the 220 s values set after BEGIN.
            If (Now - init_time).TotalMilliseconds >= time_limit Then
                MsgBox(Multilang_Message(227), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                Exit Do
            End If

            ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
        Loop

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False
    End Function

    ''' <summary>
    ''' Same four-phase upload as Serial_Update_Firmware over a TCP connection of its own, with
    ''' every string turned into ASCII bytes before writing. The file is opened only after the
    ''' connection succeeds, so a failed connect skips reading it and returns 1.
    ''' </summary>
    Private Function TCP_Update_Firmware(ByRef server As String, ByVal port As Integer) As Integer      'Returns 0 if completed, 1 if error, 2 if cancel (requested by user)
        Dim total_bytes, chunk_size, chunk_len As Integer
        Dim data As Byte()
        Dim client As New TcpClient
        Dim temp_array(2), temp_array2(), userack_param_array() As String
        Dim upload_str As String = ""
        Dim firmware_str As String
        Dim buffer(1024) As Byte
        Dim stringreader As StreamReader
        Dim read_count As Integer, bytes_sent As Integer
        Dim stream As NetworkStream
        Dim tcp_ret_val As Integer = 1      'Default error found
        Dim init_time As DateTime
        Dim time_limit As Double
        Dim timeout_flag As Boolean

        temp_array(0) = server
        temp_array(1) = port.ToString

        Label_status.Text = Multilang_Message(217, temp_array)
        client.ReceiveBufferSize = 1024 * 32            '32kB Received data buffer
        client.NoDelay = True
        If Establish_tcp_connection(10, server, port, client) Then
            stream = client.GetStream

            stringreader = New StreamReader(Frm_Updatesysconfig_firmware_filename)

            'Read BIN file.
            firmware_str = stringreader.ReadToEnd()
            stringreader.Close()
            total_bytes = Len(firmware_str)

            Label_status.Text = Multilang_Message(222)      'Sending command
            data = System.Text.Encoding.ASCII.GetBytes("*SET,FIRMWARE,BEGIN," & TextBox4.Text & Chr(13))
            stream.Write(data, 0, data.Length)

            Label_status.Text = Multilang_Message(155)      'Waiting for response
            time_limit = 220000        '220 seconds
            init_time = Now
            ProgressBar_status.Value = 0
            ProgressBar_status.Maximum = CType(time_limit, Integer)
            ProgressBar_status.Value = ProgressBar_status.Maximum
            ProgressBar_status.Visible = True
            upload_str = ""
            Do While True
                Application.DoEvents()
                Thread.Sleep(20)
                ' As in the other TCP loops, the cancel and status tests run only on passes where
                ' data arrived, while the timeout at the bottom runs on every pass.
                If stream.DataAvailable Then          'something was received last time
                    read_count = stream.Read(buffer, 0, buffer.Length)
                    upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                    If Comm_cancel_request Then     'Cancel requested
                        data = System.Text.Encoding.ASCII.GetBytes("*SET,FIRMWARE,CANCEL" & Chr(3))
                        stream.Write(data, 0, data.Length)
                        MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                        tcp_ret_val = 2
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                        MsgBox(Multilang_Message(224), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_INVALID_PASSWORD" & vbCrLf) Then
                        MsgBox(Multilang_Message(159), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                        MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                        MsgBox(Multilang_Message(225), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*READY") AndAlso upload_str.EndsWith(vbCrLf) Then
                        temp_array2 = Split(upload_str, ",")         'Format: *READY,1440
                        userack_param_array = Split(temp_array2(1), vbCr)
                        chunk_size = CType(userack_param_array(0), Double) - 26

                        Label_status.Text = Multilang_Message(226)      'Uploading firmware...
                        ProgressBar_status.Maximum = total_bytes
                        ProgressBar_status.Value = 0
                        bytes_sent = 0
                        timeout_flag = False

                        While bytes_sent < total_bytes
                            upload_str = ""
                            If total_bytes - bytes_sent >= chunk_size Then
                                chunk_len = chunk_size
                            Else
                                chunk_len = total_bytes - bytes_sent
                            End If
                            ' ASCII.GetBytes turns each character above 127 into '?', so the bytes
                            ' sent equal the file text only for characters in the ASCII range.
                            data = System.Text.Encoding.ASCII.GetBytes(Mid(firmware_str, bytes_sent + 1, chunk_len) & Chr(3))
                            stream.Write(data, 0, data.Length)
                            ProgressBar_status.Value = bytes_sent

                            If Comm_cancel_request Then     'Cancel requested
                                data = System.Text.Encoding.ASCII.GetBytes("*SET,FIRMWARE,CANCEL" & Chr(3))
                                stream.Write(data, 0, data.Length)
                                MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                                tcp_ret_val = 2
                                ' Exit Do inside this While leaves the outer Do, skipping END; the
                                ' result stays 2 here, or 1 on the timeout path below.
                                Exit Do
                            End If

                            time_limit = 10000          '10 seconds
                            init_time = Now
                            upload_str = ""
                            Do While True
                                Application.DoEvents()
                                Thread.Sleep(1)
                                If stream.DataAvailable Then          'something was received last time
                                    read_count = stream.Read(buffer, 0, buffer.Length)
                                    upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)
                                End If

                                If upload_str.Contains("*ACK" & vbCrLf) Then
                                    Exit Do
                                ElseIf (Now - init_time).TotalMilliseconds >= time_limit Then
                                    MsgBox(Multilang_Message(227), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                                    timeout_flag = True         'Error in comm
                                    Exit Do
                                End If
                            Loop
                            If timeout_flag = True Then
                                data = System.Text.Encoding.ASCII.GetBytes("*SET,FIRMWARE,CANCEL" & Chr(3))
                                stream.Write(data, 0, data.Length)
                                Exit Do
                            End If

                            bytes_sent = bytes_sent + chunk_len
                        End While

                        Label_status.Text = Multilang_Message(155)      'Waiting for response
                        time_limit = 20000         '20 seconds
                        init_time = Now
                        ProgressBar_status.Value = 0
                        ProgressBar_status.Maximum = CType(time_limit, Integer)
                        ProgressBar_status.Value = ProgressBar_status.Maximum
                        upload_str = ""
                        data = System.Text.Encoding.ASCII.GetBytes("*SET,FIRMWARE,END" & Chr(3))
                        stream.Write(data, 0, data.Length)
                        Do While True
                            Application.DoEvents()
                            Thread.Sleep(20)
                            If stream.DataAvailable Then          'something was received last time
                                read_count = stream.Read(buffer, 0, buffer.Length)
                                upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                                If upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                                    MsgBox(Multilang_Message(224), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                                    Exit Do
                                ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                                    MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(223))
                                    Exit Do
                                ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                                    MsgBox(Multilang_Message(225), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                                    Exit Do
                                ElseIf upload_str.Contains("*OK" & vbCrLf) Then
                                    tcp_ret_val = 0     'Firmware updated sucessfully
                                    Exit Do
                                End If
                            End If

                            If (Now - init_time).TotalMilliseconds >= time_limit Then
                                MsgBox(Multilang_Message(227), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                                Exit Do
                            End If
                            ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                        Loop

                        ' Ends the outer loop after the upload phase, so the outer timeout test,
                        ' whose timers now hold the 20 s values, is not applied.
                        Exit Do
                    End If
                End If
                ' Runs on every pass, data or not, so a silent logger still ends the wait for
                ' *READY after 220 s.
                If (Now - init_time).TotalMilliseconds >= time_limit Then
                    MsgBox(Multilang_Message(227), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                    Exit Do
                End If

                ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
            Loop

            stream.Close()
            client.Close()
        End If

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False

        Return tcp_ret_val
    End Function

    ''' <summary>
    ''' Uploads Frm_Updatesysconfig_sett_str_array over the open serial port: BEGIN, a wait of up to
    ''' 220 s for *READY with a size, lines packed into chunks ending in Chr(3) and each confirmed
    ''' by *ACK within 10 s, then END with up to 40 s for *OK. Only after that *OK does it set the
    ''' logger clock and offer a restart; timeouts in those two later steps show messages but leave
    ''' the result at 0.
    ''' </summary>
    Private Function Serial_Write_All_Settings() As Integer      '0 = ok, 1 = error, 2 = cancel
        Dim chunk_size, indexA As Integer
        Dim timestamp As DateTime
        Dim upload_str As String = ""
        Dim send_setting_str As String
        Dim init_time As DateTime
        Dim time_limit As Double
        Dim timeout_flag As Boolean
        Dim temp_array(), userack_param_array() As String

        Serial_Write_All_Settings = 1

        Label_status.Text = Multilang_Message(167)      'Sending this command
        SerialPort1.Write("*SET,SETTINGS,ALL,BEGIN," & TextBox4.Text & Chr(13))

        Label_status.Text = Multilang_Message(155)      'Waiting for response
        time_limit = 220000        '220 seconds
        init_time = Now
        ProgressBar_status.Value = 0
        ProgressBar_status.Maximum = CType(time_limit, Integer)
        ProgressBar_status.Value = ProgressBar_status.Maximum
        ProgressBar_status.Visible = True
        upload_str = ""
        Do While True
            Application.DoEvents()
            Thread.Sleep(20)
            upload_str = upload_str & SerialPort1.ReadExisting

            If Comm_cancel_request Then     'Cancel requested
                SerialPort1.Write("*SET,SETTINGS,ALL,CANCEL" & Chr(3))
                MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(168))
                Serial_Write_All_Settings = 2
                Exit Do
            ElseIf upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                MsgBox(Multilang_Message(169), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf upload_str.Contains("*ERR_INVALID_PASSWORD" & vbCrLf) Then
                MsgBox(Multilang_Message(159), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                Exit Do
            ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                Exit Do
            ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                MsgBox(Multilang_Message(171), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                Exit Do
            ElseIf upload_str.Contains("*READY") AndAlso upload_str.EndsWith(vbCrLf) Then
                temp_array = Split(upload_str, ",")         'Format: *READY,1440
                userack_param_array = Split(temp_array(1), vbCr)
                ' chunk_size is the reported size less 26, so '*READY,1440' gives 1414; it caps
                ' the characters in each block, not counting the Chr(3) end marker.
                chunk_size = CType(userack_param_array(0), Double) - 26

                Label_status.Text = Multilang_Message(172)      'Uploading settings...
                ProgressBar_status.Maximum = Frm_Updatesysconfig_sett_str_array.Length
                ProgressBar_status.Value = 0
                indexA = 0
                timeout_flag = False
                ' Packs as many whole lines, each given CRLF, as fit in chunk_size: with
                ' 30-character lines, 32 with CRLF, and chunk_size 1414, 44 lines make 1408
                ' characters and the 45th would reach 1440, so it opens the next chunk. indexA
                ' always points at the first line not yet packed.
                While indexA < Frm_Updatesysconfig_sett_str_array.Length
                    send_setting_str = ""
                    upload_str = ""
                    Do While True
                        upload_str = Frm_Updatesysconfig_sett_str_array(indexA) & vbCrLf
                        If Len(send_setting_str) + Len(upload_str) <= chunk_size Then
                            send_setting_str = send_setting_str & upload_str
                            indexA = indexA + 1
                            If indexA >= Frm_Updatesysconfig_sett_str_array.Length Then Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                    upload_str = ""
                    SerialPort1.Write(send_setting_str & Chr(3))
                    ' Progress here counts lines: the bar maximum is the array length and the
                    ' value is the number of lines sent so far.
                    ProgressBar_status.Value = indexA

                    ' Cancel is checked after each chunk is written and before its *ACK wait; Exit
                    ' Do here leaves the outer Do, so END, the clock update and the restart are
                    ' all skipped and 2 is returned.
                    If Comm_cancel_request Then     'Cancel requested
                        SerialPort1.Write("*SET,SETTINGS,ALL,CANCEL" & Chr(3))
                        MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(168))
                        Serial_Write_All_Settings = 2
                        Exit Do
                    End If

                    time_limit = 10000          '10 seconds
                    init_time = Now
                    upload_str = ""
                    Do While True
                        Application.DoEvents()
                        Thread.Sleep(1)
                        upload_str = upload_str & SerialPort1.ReadExisting

                        If upload_str.Contains("*ACK" & vbCrLf) Then
                            Exit Do
                        ElseIf (Now - init_time).TotalMilliseconds >= time_limit Then
                            MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                            timeout_flag = True         'Error in comm
                            Exit Do
                        End If
                    Loop
                    ' The timeout path also leaves the outer Do, so END is skipped, the result
                    ' stays 1 and the clock step below does not run.
                    If timeout_flag = True Then
                        SerialPort1.Write("*SET,SETTINGS,ALL,CANCEL" & Chr(3))
                        Exit Do
                    End If
                End While

                Label_status.Text = Multilang_Message(155)      'Waiting for response
                ' The wait for the final *OK after END is 40 s, and the bar turns back into a
                ' countdown for it.
                time_limit = 40000         '40 seconds
                init_time = Now
                ProgressBar_status.Value = 0
                ProgressBar_status.Maximum = CType(time_limit, Integer)
                ProgressBar_status.Value = ProgressBar_status.Maximum
                upload_str = ""
                SerialPort1.Write("*SET,SETTINGS,ALL,END" & Chr(3))
                Do While True
                    Application.DoEvents()
                    Thread.Sleep(20)
                    upload_str = upload_str & SerialPort1.ReadExisting

                    If upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                        MsgBox(Multilang_Message(169), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                        MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                        MsgBox(Multilang_Message(171), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*OK" & vbCrLf) Then
                        Serial_Write_All_Settings = 0       'Settings updated sucessfully
                        Exit Do
                    End If
                    If (Now - init_time).TotalMilliseconds >= time_limit Then
                        MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                        Exit Do
                    End If
                    ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                Loop

                Exit Do
            End If

            If (Now - init_time).TotalMilliseconds >= time_limit Then
                MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                Exit Do
            End If

            ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
        Loop

        ' Runs only after the settings were accepted: sets the logger clock from the PC or the
        ' user time, then asks whether to restart the logger now.
        If Serial_Write_All_Settings = 0 Then       'Update logger RTC clock
            Label_status.Text = Multilang_Message(174)      'Updating RTC clock
            time_limit = 10000          '10 seconds
            init_time = Now
            ProgressBar_status.Value = 0
            ProgressBar_status.Maximum = CType(time_limit, Integer)
            ProgressBar_status.Value = ProgressBar_status.Maximum
            upload_str = ""
            If Frm_Updatesysconfig_use_pc_for_sysdatetime Then
                timestamp = Now         'Use PC's calendar and clock
            Else                                        'Use user provided calendar and clock
                timestamp = Frm_Updatesysconfig_user_sysdatetime
            End If
            ' Fields go out as plain numbers in day, month, year, hour, minute, second order with
            ' no padding, so minute 7 is sent as '7'; the TextBox4 value follows as the last
            ' field.
            SerialPort1.Write("*SET,REALTIME,SYSRTC," & timestamp.Day & "," & timestamp.Month & "," & timestamp.Year & "," & timestamp.Hour & "," & timestamp.Minute & "," & timestamp.Second & "," & TextBox4.Text & Chr(13))
            ' The wait ends on *OK or after 10 s; error replies are not tested, so one simply runs
            ' into timeout message 175. Neither outcome changes the function result.
            Do While True
                Application.DoEvents()
                Thread.Sleep(20)
                upload_str = upload_str & SerialPort1.ReadExisting

                If upload_str.Contains("*OK" & vbCrLf) Then
                    Exit Do
                ElseIf (Now - init_time).TotalMilliseconds >= time_limit Then
                    MsgBox(Multilang_Message(175), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                    Exit Do
                End If
                ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
            Loop

            ' Yes sends SYSRESTART and waits up to 10 s for *OK; No ends the exchange. Either way
            ' the function still returns 0.
            Select Case MsgBox(Multilang_Message(176) & vbCrLf & Multilang_Message(177), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Multilang_Message(178))
                Case MsgBoxResult.Yes       'Restart logger now
                    Label_status.Text = Multilang_Message(179)      'Restarting
                    time_limit = 10000          '10 seconds
                    init_time = Now
                    ProgressBar_status.Value = 0
                    ProgressBar_status.Maximum = CType(time_limit, Integer)
                    ProgressBar_status.Value = ProgressBar_status.Maximum
                    upload_str = ""
                    SerialPort1.Write("*SET,MISC,SYSRESTART," & TextBox4.Text & Chr(13))
                    Do While True
                        Application.DoEvents()
                        Thread.Sleep(20)
                        upload_str = upload_str & SerialPort1.ReadExisting

                        If upload_str.Contains("*OK" & vbCrLf) Then
                            Exit Do
                        ElseIf (Now - init_time).TotalMilliseconds >= time_limit Then
                            MsgBox(Multilang_Message(180), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                            Exit Do
                        End If
                        ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                    Loop
            End Select
        End If
        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False
    End Function

    ''' <summary>
    ''' TCP version of Serial_Write_All_Settings over a connection of its own, opened after the one
    ''' used by TCP_Read_DB_DL_info was closed; it has the same packing, *ACK waits, END, clock and
    ''' restart steps. A failed connect sends nothing and returns 1.
    ''' </summary>
    Private Function TCP_Write_All_Settings(ByRef server As String, ByVal port As Integer) As Integer      '0 = ok, 1 = error, 2 = cancel
        Dim chunk_size, indexA As Integer
        Dim timestamp As DateTime
        Dim data As Byte()
        Dim client As New TcpClient
        Dim temp_array(2), temp_array2(), userack_param_array() As String
        Dim upload_str As String = ""
        Dim buffer(1024) As Byte
        Dim read_count As Integer
        Dim stream As NetworkStream
        Dim setting_str As String
        Dim init_time As DateTime
        Dim time_limit As Double
        Dim timeout_flag As Boolean
        Dim tcp_ret_val As Integer = 1      'Default error found

        temp_array(0) = server
        temp_array(1) = port.ToString

        Label_status.Text = Multilang_Message(217, temp_array)
        client.ReceiveBufferSize = 1024 * 32            '32kB Received data buffer
        client.NoDelay = True
        If Establish_tcp_connection(10, server, port, client) Then
            stream = client.GetStream

            Label_status.Text = Multilang_Message(167)      'Sending this command
            data = System.Text.Encoding.ASCII.GetBytes("*SET,SETTINGS,ALL,BEGIN," & TextBox4.Text & Chr(13))
            stream.Write(data, 0, data.Length)

            Label_status.Text = Multilang_Message(155)      'Waiting for response
            time_limit = 220000        '220 seconds
            init_time = Now
            ProgressBar_status.Value = 0
            ProgressBar_status.Maximum = CType(time_limit, Integer)
            ProgressBar_status.Value = ProgressBar_status.Maximum
            ProgressBar_status.Visible = True
            upload_str = ""
            Do While True
                Application.DoEvents()
                Thread.Sleep(20)
                ' Cancel is only noticed on passes where data arrived, as in the other TCP waits.
                If stream.DataAvailable Then          'something was received last time
                    read_count = stream.Read(buffer, 0, buffer.Length)
                    upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                    If Comm_cancel_request Then     'Cancel requested
                        data = System.Text.Encoding.ASCII.GetBytes("*SET,SETTINGS,ALL,CANCEL" & Chr(3))
                        stream.Write(data, 0, data.Length)
                        MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(168))
                        tcp_ret_val = 2
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                        MsgBox(Multilang_Message(169), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_INVALID_PASSWORD" & vbCrLf) Then
                        MsgBox(Multilang_Message(159), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                        MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                        Exit Do
                    ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                        MsgBox(Multilang_Message(171), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                        Exit Do
                    ElseIf upload_str.Contains("*READY") AndAlso upload_str.EndsWith(vbCrLf) Then
                        temp_array2 = Split(upload_str, ",")         'Format: *READY,1440
                        userack_param_array = Split(temp_array2(1), vbCr)
                        chunk_size = CType(userack_param_array(0), Double) - 26

                        Label_status.Text = Multilang_Message(172)      'Uploading settings...
                        ProgressBar_status.Maximum = Frm_Updatesysconfig_sett_str_array.Length
                        ProgressBar_status.Value = 0
                        indexA = 0
                        timeout_flag = False
                        ' Same line packing as the serial version: whole lines plus CRLF until the
                        ' next would pass chunk_size, for example 44 lines of 32 characters when
                        ' chunk_size is 1414.
                        While indexA < Frm_Updatesysconfig_sett_str_array.Length
                            setting_str = ""
                            upload_str = ""
                            Do While True
                                upload_str = Frm_Updatesysconfig_sett_str_array(indexA) & vbCrLf
                                If Len(setting_str) + Len(upload_str) <= chunk_size Then
                                    setting_str = setting_str & upload_str
                                    indexA = indexA + 1
                                    If indexA >= Frm_Updatesysconfig_sett_str_array.Length Then Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                            upload_str = ""
                            data = System.Text.Encoding.ASCII.GetBytes(setting_str & Chr(3))
                            stream.Write(data, 0, data.Length)
                            ProgressBar_status.Value = indexA

                            If Comm_cancel_request Then     'Cancel requested
                                data = System.Text.Encoding.ASCII.GetBytes("*SET,SETTINGS,ALL,CANCEL" & Chr(3))
                                stream.Write(data, 0, data.Length)
                                MsgBox(Multilang_Message(156), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(168))
                                tcp_ret_val = 2
                                ' Leaves the outer Do, so END and the clock step are skipped and 2
                                ' is returned.
                                Exit Do
                            End If

                            time_limit = 10000          '10 seconds
                            init_time = Now
                            upload_str = ""
                            Do While True
                                Application.DoEvents()
                                Thread.Sleep(1)
                                If stream.DataAvailable Then          'something was received last time
                                    read_count = stream.Read(buffer, 0, buffer.Length)
                                    upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)
                                End If

                                If upload_str.Contains("*ACK" & vbCrLf) Then
                                    Exit Do
                                ElseIf (Now - init_time).TotalMilliseconds >= time_limit Then
                                    MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                                    timeout_flag = True         'Error in comm
                                    Exit Do
                                End If
                            Loop
                            If timeout_flag = True Then
                                data = System.Text.Encoding.ASCII.GetBytes("*SET,SETTINGS,ALL,CANCEL" & Chr(3))
                                stream.Write(data, 0, data.Length)
                                Exit Do
                            End If
                        End While

                        Label_status.Text = Multilang_Message(155)      'Waiting for response
                        time_limit = 40000         '40 seconds
                        init_time = Now
                        ProgressBar_status.Value = 0
                        ProgressBar_status.Maximum = CType(time_limit, Integer)
                        ProgressBar_status.Value = ProgressBar_status.Maximum
                        upload_str = ""
                        data = System.Text.Encoding.ASCII.GetBytes("*SET,SETTINGS,ALL,END" & Chr(3))
                        stream.Write(data, 0, data.Length)
                        Do While True
                            Application.DoEvents()
                            Thread.Sleep(20)
                            If stream.DataAvailable Then          'something was received last time
                                read_count = stream.Read(buffer, 0, buffer.Length)
                                upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                                If upload_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse upload_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse upload_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                                    MsgBox(Multilang_Message(169), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                                    Exit Do
                                ElseIf upload_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                                    MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                                    Exit Do
                                ElseIf upload_str.Contains("*ERR_FILE_SYSTEM_FAILED" & vbCrLf) OrElse upload_str.Contains("*ERR_DISK_FULL" & vbCrLf) Then     'Filesystem failed
                                    MsgBox(Multilang_Message(171), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                                    Exit Do
                                ElseIf upload_str.Contains("*OK" & vbCrLf) Then
                                    tcp_ret_val = 0       'Settings updated sucessfully
                                    Exit Do
                                End If
                            End If

                            If (Now - init_time).TotalMilliseconds >= time_limit Then
                                MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                                Exit Do
                            End If
                            ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                        Loop

                        Exit Do
                    End If
                End If
                If (Now - init_time).TotalMilliseconds >= time_limit Then
                    MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                    Exit Do
                End If

                ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
            Loop

            ' The clock and restart steps share the stream still open from the upload; their
            ' timeouts show message 175 or 180 without changing tcp_ret_val from 0.
            If tcp_ret_val = 0 Then             'Update logger RTC clock
                Label_status.Text = Multilang_Message(174)      'Updating RTC clock
                time_limit = 10000          '10 seconds
                init_time = Now
                ProgressBar_status.Value = 0
                ProgressBar_status.Maximum = CType(time_limit, Integer)
                ProgressBar_status.Value = ProgressBar_status.Maximum
                upload_str = ""
                If Frm_Updatesysconfig_use_pc_for_sysdatetime Then
                    timestamp = Now         'Use PC's calendar and clock
                Else                                        'Use user provided calendar and clock
                    timestamp = Frm_Updatesysconfig_user_sysdatetime
                End If
                ' Same unpadded day, month, year, hour, minute, second field order as the serial
                ' clock command, with the TextBox4 value last.
                data = System.Text.Encoding.ASCII.GetBytes("*SET,REALTIME,SYSRTC," & timestamp.Day & "," & timestamp.Month & "," & timestamp.Year & "," & timestamp.Hour & "," & timestamp.Minute & "," & timestamp.Second & "," & TextBox4.Text & Chr(13))
                stream.Write(data, 0, data.Length)
                Do While True
                    Application.DoEvents()
                    Thread.Sleep(20)
                    If stream.DataAvailable Then          'something was received last time
                        read_count = stream.Read(buffer, 0, buffer.Length)
                        upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                        If upload_str.Contains("*OK" & vbCrLf) Then
                            Exit Do
                        End If
                    End If
                    If (Now - init_time).TotalMilliseconds >= time_limit Then
                        MsgBox(Multilang_Message(175), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                        Exit Do
                    End If
                    ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                Loop

                Select Case MsgBox(Multilang_Message(176) & vbCrLf & Multilang_Message(177), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Multilang_Message(178))
                    Case MsgBoxResult.Yes       'Restart logger now
                        Label_status.Text = Multilang_Message(179)      'Restarting
                        time_limit = 10000          '10 seconds
                        init_time = Now
                        ProgressBar_status.Value = 0
                        ProgressBar_status.Maximum = CType(time_limit, Integer)
                        ProgressBar_status.Value = ProgressBar_status.Maximum
                        upload_str = ""
                        data = System.Text.Encoding.ASCII.GetBytes("*SET,MISC,SYSRESTART," & TextBox4.Text & Chr(13))
                        stream.Write(data, 0, data.Length)
                        Do While True
                            Application.DoEvents()
                            Thread.Sleep(20)
                            If stream.DataAvailable Then          'something was received last time
                                read_count = stream.Read(buffer, 0, buffer.Length)
                                upload_str = upload_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                                If upload_str.Contains("*OK" & vbCrLf) Then
                                    Exit Do
                                End If
                            End If
                            If (Now - init_time).TotalMilliseconds >= time_limit Then
                                MsgBox(Multilang_Message(180), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))       'Time out exceeded, system not responding
                                Exit Do
                            End If
                            ProgressBar_status.Value = ProgressBar_status.Maximum - CType((Now - init_time).TotalMilliseconds, Integer)
                        Loop
                End Select
            End If

            ' Closed only after the clock and restart steps, which reuse this stream.
            stream.Close()
            client.Close()
        End If

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False

        Return tcp_ret_val
    End Function

    ''' <summary>
    ''' Asks the logger for seven identification strings in a fixed order, BLNAME, BLVER, APPNAME,
    ''' APPVER, HARDWMDL, HARDWVER and SERNUM, and stores the first reply line of each in the
    ''' matching dbdlinfo field. dbdlinfo is ByRef, so fields filled before a failed query stay set
    ''' in the caller's copy.
    ''' </summary>
    Private Function Serial_Read_DB_DL_info(ByRef dbdlinfo As DB_DL_info) As Integer      'Returns 0 if completed, 1 if error
        Dim init_time As DateTime, time_limit, time_delta As Double
        Dim download_str As String
        Dim userack_param_array() As String
        Dim i As Integer, data_received As Boolean

        Serial_Read_DB_DL_info = 1

        Label_status.Text = Multilang_Message(181)      'Reading system identification
        ' One 220 s window covers all seven queries together, because init_time is set once before
        ' the loop.
        time_limit = 220000         '220 seconds
        init_time = Now
        ProgressBar_status.Maximum = CType(time_limit, Integer)
        ProgressBar_status.Value = ProgressBar_status.Maximum
        ProgressBar_status.Visible = True

        For i = 0 To 6
            Select Case i
                Case 0
                    SerialPort1.Write("*GET,ID,BLNAME" & Chr(13))
                Case 1
                    SerialPort1.Write("*GET,ID,BLVER" & Chr(13))
                Case 2
                    SerialPort1.Write("*GET,ID,APPNAME" & Chr(13))
                Case 3
                    SerialPort1.Write("*GET,ID,APPVER" & Chr(13))
                Case 4
                    SerialPort1.Write("*GET,ID,HARDWMDL" & Chr(13))
                Case 5
                    SerialPort1.Write("*GET,ID,HARDWVER" & Chr(13))
                Case Else
                    SerialPort1.Write("*GET,ID,SERNUM" & Chr(13))
            End Select

            ' The buffer is cleared per query so the previous reply's *OK cannot satisfy the next
            ' one.
            download_str = ""
            data_received = False

            Do While True
                Application.DoEvents()
                Thread.Sleep(20)
                download_str = download_str & SerialPort1.ReadExisting

                If download_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse download_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse download_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                    MsgBox(Multilang_Message(169), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                    Exit Do
                ElseIf download_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                    MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                    Exit Do
                ElseIf download_str.Contains("*OK" & vbCrLf) Then
                    ' Keeps the reply lines before *OK: 'v1.2<CR><LF>*OK<CR><LF>' splits into
                    ' v1.2, *OK and an empty string, and trimming two leaves only 'v1.2' at index
                    ' 0.
                    userack_param_array = Split(download_str, vbCrLf)
                    ReDim Preserve userack_param_array(UBound(userack_param_array) - 2)
                    data_received = True
                    Exit Do
                End If

                time_delta = (Now - init_time).TotalMilliseconds
                If time_delta >= time_limit Then
                    MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))      'Time out exceeded, no response from system
                    Exit Do
                End If

                ' Same countdown as the other waits, written as time_limit minus the elapsed
                ' milliseconds.
                ProgressBar_status.Value = CType(time_limit - CType(time_delta, Integer), Integer)
            Loop

            ' A failed query leaves data_received False and exits the For with i still at that
            ' query's index, 0 to 6.
            If data_received Then
                Select Case i
                    Case 0      'BLNAME
                        dbdlinfo.BootLoaderName = userack_param_array(0)
                    Case 1      'BLVER
                        dbdlinfo.BootLoaderFV = userack_param_array(0)
                    Case 2      'APPNAME
                        dbdlinfo.AppName = userack_param_array(0)
                    Case 3      'APPVER
                        dbdlinfo.AppFV = userack_param_array(0)
                    Case 4      'HARDWMDL
                        dbdlinfo.PCBModel = userack_param_array(0)
                    Case 5      'HARDWVER
                        dbdlinfo.PCBHV = userack_param_array(0)
                    Case Else   'SERNUM
                        dbdlinfo.UnitSN = userack_param_array(0)
                End Select
            Else
                Exit For
            End If
        Next

        ' A For that runs to its end leaves i at 7, so i > 6 means all seven answers arrived; an
        ' early Exit For leaves i at 6 or less and the result at 1.
        If i > 6 Then Serial_Read_DB_DL_info = 0        'Indicate success

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False
    End Function

    ''' <summary>
    ''' TCP version of Serial_Read_DB_DL_info: opens its own connection, sends the same seven
    ''' queries as ASCII, fills the same dbdlinfo fields and closes the connection before returning.
    ''' A failed connect returns 1 with dbdlinfo unchanged.
    ''' </summary>
    Private Function TCP_Read_DB_DL_info(ByRef dbdlinfo As DB_DL_info, ByRef server As String, ByVal port As Integer) As Integer      'Returns 0 if completed, 1 if error
        Dim client As New TcpClient
        Dim temp_array(2) As String
        Dim data As Byte()
        Dim buffer(1024) As Byte
        Dim read_count As Integer
        Dim stream As NetworkStream
        Dim tcp_ret_val As Integer = 1
        Dim init_time As DateTime, time_delta As Double
        Dim time_limit As Double
        Dim download_str As String
        Dim userack_param_array() As String
        Dim i As Integer, data_received As Boolean

        temp_array(0) = server
        temp_array(1) = port.ToString

        Label_status.Text = Multilang_Message(217, temp_array)
        client.ReceiveBufferSize = 1024 * 32            '32kB Received data buffer
        client.NoDelay = True
        If Establish_tcp_connection(10, server, port, client) Then
            stream = client.GetStream

            Label_status.Text = Multilang_Message(181)      'Reading system identification
            time_limit = 220000         '220 seconds
            init_time = Now
            ProgressBar_status.Maximum = CType(time_limit, Integer)
            ProgressBar_status.Value = ProgressBar_status.Maximum
            ProgressBar_status.Visible = True

            For i = 0 To 6
                Select Case i
                    Case 0
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,BLNAME" & Chr(13))
                    Case 1
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,BLVER" & Chr(13))
                    Case 2
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,APPNAME" & Chr(13))
                    Case 3
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,APPVER" & Chr(13))
                    Case 4
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,HARDWMDL" & Chr(13))
                    Case 5
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,HARDWVER" & Chr(13))
                    Case Else
                        data = System.Text.Encoding.ASCII.GetBytes("*GET,ID,SERNUM" & Chr(13))
                End Select
                stream.Write(data, 0, data.Length)

                download_str = ""
                data_received = False
                Do While True
                    Application.DoEvents()
                    Thread.Sleep(20)
                    ' The error and *OK tests only run on passes that read data; the shared 220 s
                    ' deadline below is checked on every pass.
                    If stream.DataAvailable Then          'something was received last time
                        read_count = stream.Read(buffer, 0, buffer.Length)
                        download_str = download_str & System.Text.Encoding.ASCII.GetString(buffer, 0, read_count)

                        If download_str.Contains("*ERR_UNKNOWN_COMMAND" & vbCrLf) OrElse download_str.Contains("*ERR_INVALID_SYNTAX" & vbCrLf) OrElse download_str.Contains("*ERR_TIME_OUT" & vbCrLf) Then
                            MsgBox(Multilang_Message(169), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))
                            Exit Do
                        ElseIf download_str.Contains("*ERR_SYSTEM_BUSY" & vbCrLf) Then     'already processing a command
                            MsgBox(Multilang_Message(161), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Multilang_Message(170))
                            Exit Do
                        ElseIf download_str.Contains("*OK" & vbCrLf) Then
                            userack_param_array = Split(download_str, vbCrLf)
                            ReDim Preserve userack_param_array(UBound(userack_param_array) - 2)
                            data_received = True
                            Exit Do
                        End If
                    End If

                    time_delta = (Now - init_time).TotalMilliseconds
                    If time_delta >= time_limit Then
                        MsgBox(Multilang_Message(173), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Multilang_Message(86))      'Time out exceeded, no response from system
                        Exit Do
                    End If

                    ProgressBar_status.Value = CType(time_limit - CType(time_delta, Integer), Integer)
                Loop

                If data_received Then
                    Select Case i
                        Case 0      'BLNAME
                            dbdlinfo.BootLoaderName = userack_param_array(0)
                        Case 1      'BLVER
                            dbdlinfo.BootLoaderFV = userack_param_array(0)
                        Case 2      'APPNAME
                            dbdlinfo.AppName = userack_param_array(0)
                        Case 3      'APPVER
                            dbdlinfo.AppFV = userack_param_array(0)
                        Case 4      'HARDWMDL
                            dbdlinfo.PCBModel = userack_param_array(0)
                        Case 5      'HARDWVER
                            dbdlinfo.PCBHV = userack_param_array(0)
                        Case Else   'SERNUM
                            dbdlinfo.UnitSN = userack_param_array(0)
                    End Select
                Else
                    Exit For
                End If
            Next

            ' i is 7 only when the For ran through all seven queries; an early Exit For leaves 1.
            If i > 6 Then tcp_ret_val = 0       'Indicate success

            stream.Close()
            client.Close()
        End If

        Label_status.Text = Multilang_Message(166)      'Communication with system completed
        ProgressBar_status.Visible = False

        Return tcp_ret_val
    End Function

    ''' <summary>
    ''' When idle it hides the form rather than closing it, leaving DialogResult unset and Response
    ''' at 2. During a transfer it disables itself and sets Comm_cancel_request, which the running
    ''' routine picks up on a later DoEvents pass; Button_Connect_Click re-enables it afterward.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Comm_in_progress_flag = False Then
            Me.Hide()
        Else
            Button4.Enabled = False
            Comm_cancel_request = True
        End If
    End Sub
End Class
