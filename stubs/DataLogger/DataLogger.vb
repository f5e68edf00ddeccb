' Stand-in for the data logger, which cannot be had here. It listens on TCP at 127.0.0.1 and
' answers the text protocol the program speaks to a logger: commands end with CR, the data of an
' upload and its END or CANCEL end with ETX, and every reply ends with CR LF. It keeps the settings
' lines written to it and returns them when read, checks the password against the control-panel
' passwords among the settings in effect (those written before the last restart; 1234 while none is
' stored), answers the identity queries, accepts the clock and restart commands, and takes a
' firmware upload, checking its Intel HEX records.
' Start: mono DataLogger.exe [port] [NAME=value ...], port 11111 when none given, NAME one of
' BLNAME, BLVER, APPNAME, APPVER, HARDWMDL, HARDWVER, SERNUM.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module DataLogger
    ''' <summary>Size announced with *READY; the program sends data in runs of 26 less.</summary>
    Const READY_SIZE As Integer = 1440

    Private ReadOnly Identity As New Dictionary(Of String, String) From {
        {"BLNAME", "BOOT"}, {"BLVER", "1.0"}, {"APPNAME", "LOGGER"}, {"APPVER", "1.0"},
        {"HARDWMDL", "MAIN"}, {"HARDWVER", "1.0"}, {"SERNUM", "00000001"}}
    ''' <summary>Nothing until settings are first written.</summary>
    Private Settings As String()
    ''' <summary>The settings in effect: those written before the last restart.</summary>
    Private Settings_In_Effect As String()

    Sub Main(args As String())
        Dim port As Integer = 11111
        For Each arg In args
            Dim pair = arg.Split({"="c}, 2)
            If pair.Length = 2 Then Identity(pair(0).ToUpper) = pair(1) Else port = CInt(arg)
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Data logger stand-in listening on 127.0.0.1:" & port & ", serial number " & Identity("SERNUM"))
        Do
            Using client = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream())
                Catch ex As IOException
                    Console.WriteLine("Connection lost: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(stream As NetworkStream)
        Dim buffer(4095) As Byte, count As Integer
        Dim received As String = "", session As String = "", reply As String
        Dim upload As New StringBuilder

        Do
            count = stream.Read(buffer, 0, buffer.Length)
            If count = 0 Then Exit Sub
            received &= Encoding.ASCII.GetString(buffer, 0, count)
            Do
                ' Outside an upload a command ends with CR; inside one every part ends with ETX.
                Dim pos = received.IndexOf(If(session = "", vbCr, Chr(3)))
                If pos < 0 Then Exit Do
                Dim text = received.Substring(0, pos)
                received = received.Substring(pos + 1)

                If session = "" Then
                    reply = Command(text, session)
                    upload.Clear()
                ElseIf text = "*SET," & session & ",END" Then
                    reply = End_Upload(session, upload.ToString)
                    session = ""
                ElseIf text = "*SET," & session & ",CANCEL" Then
                    Console.WriteLine("Upload of " & session & " cancelled")
                    reply = ""
                    session = ""
                Else
                    upload.Append(text)
                    reply = "*ACK"
                End If
                If reply <> "" Then
                    Dim data = Encoding.ASCII.GetBytes(reply & vbCrLf)
                    stream.Write(data, 0, data.Length)
                End If
            Loop
        Loop
    End Sub

    ''' <summary>Answers one command; an upload's BEGIN sets session to what it uploads.</summary>
    Private Function Command(text As String, ByRef session As String) As String
        Dim f = text.Split(","c)
        Dim clock As DateTime
        Dim reply As String

        Select Case String.Join(",", f.Take(3))
            Case "*GET,SETTINGS,ALL"
                reply = Check(f, 4)
                If reply = "" AndAlso Settings Is Nothing Then reply = "*ERR_SETTINGS_FILE_NOT_FOUND"
                If reply <> "" Then Return reply
                Console.WriteLine("Settings read: " & Settings.Length & " lines")
                Return String.Concat(Settings.Select(Function(line) line & vbCrLf)) & "*OK"
            Case "*GET,ID,BLNAME", "*GET,ID,BLVER", "*GET,ID,APPNAME", "*GET,ID,APPVER", "*GET,ID,HARDWMDL", "*GET,ID,HARDWVER", "*GET,ID,SERNUM"
                If f.Length <> 3 Then Return "*ERR_INVALID_SYNTAX"
                Return Identity(f(2)) & vbCrLf & "*OK"
            Case "*SET,SETTINGS,ALL"
                reply = Check(f, 5)
                If reply = "" AndAlso f(3) <> "BEGIN" Then reply = "*ERR_INVALID_SYNTAX"
                If reply <> "" Then Return reply
                session = "SETTINGS,ALL"
                Return "*READY," & READY_SIZE
            Case "*SET,FIRMWARE,BEGIN"
                reply = Check(f, 4)
                If reply <> "" Then Return reply
                session = "FIRMWARE"
                Return "*READY," & READY_SIZE
            Case "*SET,REALTIME,SYSRTC"
                reply = Check(f, 10)
                If reply = "" AndAlso Not DateTime.TryParseExact(String.Join(",", f, 3, 6), "d,M,yyyy,H,m,s", CultureInfo.InvariantCulture, DateTimeStyles.None, clock) Then reply = "*ERR_INVALID_SYNTAX"
                If reply <> "" Then Return reply
                Console.WriteLine("Clock set to " & clock.ToString("yyyy-MM-dd HH:mm:ss"))
                Return "*OK"
            Case "*SET,MISC,SYSRESTART"
                reply = Check(f, 4)
                If reply <> "" Then Return reply
                Settings_In_Effect = Settings
                Console.WriteLine("Restarting")
                Return "*OK"
            Case Else
                Return "*ERR_UNKNOWN_COMMAND"
        End Select
    End Function

    ''' <summary>"" when the command has count fields and ends with a valid password, else the error reply.</summary>
    Private Function Check(f As String(), count As Integer) As String
        If f.Length <> count Then Return "*ERR_INVALID_SYNTAX"
        ' Settings 51 and 52 are the control-panel user and administrator passwords: 51,5,"text".
        Dim passwords = If(Settings_In_Effect, {}).Where(Function(line) line.StartsWith("51,") OrElse line.StartsWith("52,")).
            Select(Function(line) line.Substring(line.IndexOf(""""c) + 1).TrimEnd(""""c)).Where(Function(pw) pw <> "").ToList
        If passwords.Count = 0 Then passwords.Add("1234")
        If Not passwords.Contains(f(count - 1)) Then Return "*ERR_INVALID_PASSWORD"
        Return ""
    End Function

    Private Function End_Upload(session As String, upload As String) As String
        If session = "SETTINGS,ALL" Then
            Settings = upload.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Console.WriteLine("Settings written: " & Settings.Length & " lines")
            Return "*OK"
        End If

        Dim records = upload.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim data_bytes As Integer = 0, record_type As Integer = -1
        For Each record In records
            If record_type = 1 Then
                Console.WriteLine("Firmware rejected: record after the end-of-file record")
                Return "*ERR_INVALID_SYNTAX"
            End If
            record_type = Hex_Record_Type(record)
            If record_type < 0 Then
                Console.WriteLine("Firmware rejected: bad record " & record)
                Return "*ERR_INVALID_SYNTAX"
            End If
            If record_type = 0 Then data_bytes += Convert.ToByte(record.Substring(1, 2), 16)
        Next
        If record_type <> 1 Then
            Console.WriteLine("Firmware rejected: no end-of-file record")
            Return "*ERR_INVALID_SYNTAX"
        End If
        Console.WriteLine("Firmware received: " & upload.Length & " characters, " & records.Length & " Intel HEX records, " & data_bytes & " data bytes")
        Return "*OK"
    End Function

    ''' <summary>
    ''' The type (0 to 5) of an Intel HEX record ":LLAAAATT" + LL data bytes + checksum, all in hex
    ''' pairs, whose bytes add up to 0 modulo 256; -1 when the text is not such a record.
    ''' </summary>
    Private Function Hex_Record_Type(record As String) As Integer
        If record.Length < 11 OrElse record(0) <> ":"c OrElse record.Length Mod 2 = 0 OrElse Not record.Skip(1).All(AddressOf Uri.IsHexDigit) Then Return -1
        Dim bytes = Enumerable.Range(0, record.Length \ 2).Select(Function(i) Convert.ToByte(record.Substring(1 + 2 * i, 2), 16)).ToArray
        If bytes(0) + 5 <> bytes.Length OrElse bytes.Sum(Function(b) CInt(b)) Mod 256 <> 0 OrElse bytes(3) > 5 Then Return -1
        Return bytes(3)
    End Function
End Module
