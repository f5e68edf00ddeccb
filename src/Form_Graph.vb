' Runs a three-step wizard in which the user picks logger channels, a time window and layout
' options, then draws the recorded values as paged charts. Load fills a tree of enabled loggers
' and channels, and double-clicking a channel copies its display text and database id into
' Grid_Graph. Button_Next and Button_Prev move CurrentState between 0 (channel selection), 1 (time
' period and appearance) and 2 (graph view). On leaving state 1, Update_Graph rebuilds all charts
' from the grid, DateFrom, DateTo and the grouping options, but only when an input handler has set
' ParametersChanged since the last build. The page, print, copy and save buttons then act on
' Chartarray(Current_Charts_Page).
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlServerCe
Imports System.IO

Public Class Form_Graph

    ''' <summary>
    ''' These are the values of Chart_Area_Info.Graph_type. They tell whether an entry's ArrayIndex
    ''' points into Analog_Chart_Areas or into Digital_Chart_Areas.
    ''' </summary>
    Private Const Graph_Type_Analog As Integer = 0
    Private Const Graph_Type_Digital As Integer = 1
    ''' <summary>
    ''' Describes one plotted area in drawing order. Graph_type picks the analog or digital table
    ''' and ArrayIndex is the position in that table. Update_Graph appends entries to Chart_Areas in
    ''' the order areas are created while it walks the grid rows, and lays out the pages in that
    ''' order.
    ''' </summary>
    Private Structure Chart_Area_Info
        Dim Graph_type As Integer
        Dim ArrayIndex As Integer
    End Structure
    ''' <summary>
    ''' Holds the settings of one channel, read from ChannelInfoValueTypeAnalog. id is the
    ''' ChannelInfo id used in the record query. ChannelName comes from grid column 0 and becomes
    ''' the series name. MaxAlarmValue and MinAlarmValue are filled only when the matching Use flag
    ''' is true.
    ''' </summary>
    Private Structure Analog_Channel_Info
        Dim id As Integer
        Dim ChannelName As String
        Dim FractionalPartPrecision As Byte
        Dim UseMaxAlarm As Boolean
        Dim UseMinAlarm As Boolean
        Dim MaxAlarmValue As Double
        Dim MinAlarmValue As Double
    End Structure
    ''' <summary>
    ''' Describes one analog area, in which all channels in Channels share one Y axis titled with
    ''' UnitsDescription. When grouping is on, this description is the key used to find an existing
    ''' area for a new channel.
    ''' </summary>
    Private Structure Analog_Graph
        Dim UnitsDescription As String
        Dim Channels() As Analog_Channel_Info
    End Structure
    Private Structure Digital_Channel_Info
        Dim id As Integer
        Dim ChannelName As String
    End Structure
    ''' <summary>
    ''' Describes one digital area, whose two descriptions label Y positions 0 and 1. Update_Graph
    ''' makes a new entry for every digital channel, so Channels holds exactly one element.
    ''' </summary>
    Private Structure Digital_Graph
        Dim LowStateDescription As String
        Dim HighStateDescription As String
        Dim Channels() As Digital_Channel_Info
    End Structure
    ''' <summary>
    ''' Holds the wizard step: 0 is channel selection, 1 is time period and appearance, and 2 is the
    ''' graph view. Button_Next and Button_Prev both switch on this value.
    ''' </summary>
    Private CurrentState As Integer
    ''' <summary>
    ''' Set by the handlers of every wizard input. Button_Next checks it in state 1 and calls
    ''' Update_Graph only when it is true, so stepping back and forward with no change keeps the
    ''' charts that were already built.
    ''' </summary>
    Private ParametersChanged As Boolean
    ''' <summary>
    ''' Update_Graph sets these three arrays to Nothing and refills them on every call. Nothing
    ''' means that no area of that kind exists yet, and the ReDim code tests for it before growing
    ''' an array.
    ''' </summary>
    Private Analog_Chart_Areas() As Analog_Graph
    Private Digital_Chart_Areas() As Digital_Graph
    Private Chart_Areas() As Chart_Area_Info
    ''' <summary>
    ''' These are the inclusive bounds of the plotted window, set in state 1 of Button_Next so that
    ''' DateFrom is never after DateTo. They feed both the record queries and the X axis limits.
    ''' </summary>
    Private DateFrom As Date
    Private DateTo As Date

    ''' <summary>
    ''' Holds one Chart per page. Every chart sits at the same spot in GroupBox_Graph, and only
    ''' Chartarray(Current_Charts_Page) is visible. Current_Charts_Page is a zero-based index into
    ''' this array.
    ''' </summary>
    Private Chartarray() As Chart
    Private Current_Charts_Page As Integer
    ''' <summary>
    ''' This text is copied into Titles(0) of every chart. It keeps its value across rebuilds and is
    ''' changed only through Button_Set_Graph_Title.
    ''' </summary>
    Private Graph_Title As String


    ''' <summary>
    ''' Sets the controls for step 0, then fills the tree and the grouping combo box. Each tree
    ''' node's Name carries a database id as text: a logger node holds its DataLoggerInfo id and a
    ''' channel node holds its ChannelInfo id. TreeView_Graph_DoubleClick copies the channel id into
    ''' the grid.
    ''' </summary>
    Private Sub Form_Graph_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim dbSQLCEcmd As New SqlCeCommand
        Dim dbSQLCEcmd2 As New SqlCeCommand
        Dim dbSQLCEReader As SqlCeDataReader
        Dim dbSQLCEReader2 As SqlCeDataReader
        Dim temp As String
        Dim i As Integer
        Dim j As Integer

        ''Σκεύασμα των στοιχείων ελέγχου και αρχικοποίησή τους
        GroupBox_TimePeriod.Visible = False
        GroupBox_Appearance.Visible = False
        GroupBox_ChannelSelection.Visible = True
        GroupBox_Graph.Visible = False
        GroupBox_GraphProperties.Visible = True
        CurrentState = 0
        Button_Prev.Enabled = False
        Button_Next.Enabled = True

        '' Πολλαπλασιασμός Δένδρου
        TreeView_Graph.BeginUpdate()
        ' A single root node is created, and every logger is added under Nodes(0). The
        ' double-click handler walks only that level and the level below it.
        TreeView_Graph.Nodes.Add(Publics.Multilang_Message(3))
        dbSQLCEcmd.CommandText = "SELECT Name, id FROM DataLoggerInfo WHERE Enabled=1 ORDER BY Name ASC"
        dbSQLCEReader = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd)
        i = 0
        Do While dbSQLCEReader.Read

            If dbSQLCEReader.IsDBNull(0) Then
                temp = Publics.Multilang_Message(4)
            Else
                temp = dbSQLCEReader.GetSqlString(0)
            End If
            ' i counts the logger nodes added so far, so Nodes(i) is the node just added; this
            ' holds because nodes are only appended here. A logger with a null name gets message 4
            ' as its text but still keeps its id.
            TreeView_Graph.Nodes(0).Nodes.Add(temp)
            TreeView_Graph.Nodes(0).Nodes(i).Name = dbSQLCEReader.GetSqlInt32(1).ToString

            dbSQLCEcmd2.Parameters.Clear()
            ' Only enabled channels with a ValueType other than 0 are listed, ordered by name. The
            ' logger id is read back from the node Name set just above, so that Name must be
            ' assigned before this query runs.
            dbSQLCEcmd2.CommandText = "SELECT ChannelName, ChannelNumber, id FROM ChannelInfo WHERE Enabled=1 AND ValueType<>0 AND DataLoggerInfo_id=@lid ORDER BY ChannelName ASC"
            dbSQLCEcmd2.Parameters.Add("@lid", SqlDbType.Int).Value = CInt(TreeView_Graph.Nodes(0).Nodes(i).Name)
            dbSQLCEReader2 = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd2)
            j = 0
            Do While dbSQLCEReader2.Read
                If dbSQLCEReader2.IsDBNull(0) Then
                    ' A channel without a name is shown as its channel number in brackets after
                    ' message 71. For example, channel number 5 appears as "[<message 71> 5]".
                    temp = "[" + Publics.Multilang_Message(71) + " " + dbSQLCEReader2.GetSqlInt16(1).ToString + "]"
                Else
                    temp = dbSQLCEReader2.GetSqlString(0)
                End If
                TreeView_Graph.Nodes(0).Nodes(i).Nodes.Add(temp)
                TreeView_Graph.Nodes(0).Nodes(i).Nodes(j).Name = dbSQLCEReader2.GetSqlInt32(2).ToString

                j = j + 1
            Loop

            ' The inner reader is closed and disposed before the next logger's query reuses
            ' dbSQLCEcmd2. The outer reader stays open across all of those inner queries.
            dbSQLCEReader2.Close()
            dbSQLCEReader2.Dispose()

            i = i + 1
        Loop
        dbSQLCEReader.Close()
        dbSQLCEReader.Dispose()
        TreeView_Graph.EndUpdate()
        ' Items 1 to 3 give how many chart areas go on one page, and Update_Graph uses
        ' SelectedIndex + 1. The default, which is the last item, puts three areas on a page.
        ' Setting SelectedIndex here raises SelectedIndexChanged, whose handler sets
        ' ParametersChanged.
        ComboBox_Grouped_Graphs_Count.Items.Add("1")
        ComboBox_Grouped_Graphs_Count.Items.Add("2")
        ComboBox_Grouped_Graphs_Count.Items.Add("3")
        ComboBox_Grouped_Graphs_Count.SelectedIndex = ComboBox_Grouped_Graphs_Count.Items.Count - 1
        Graph_Title = Publics.Multilang_Message(195)
    End Sub

    ''' <summary>
    ''' Adds the selected channel to Grid_Graph as a row holding the display text "logger - channel"
    ''' and the channel id. Only second-level nodes are searched, so double-clicking the root or a
    ''' logger adds nothing. A channel whose id is already in grid column 1 is not added a second
    ''' time.
    ''' </summary>
    Private Sub TreeView_Graph_DoubleClick(sender As Object, e As System.EventArgs) Handles TreeView_Graph.DoubleClick
        Dim i As Integer
        Dim j As Integer
        Dim selectedNode As TreeNode
        Dim selectedchannel As TreeNode
        Dim found As Boolean
        Dim k As Integer
        If TreeView_Graph.GetNodeCount(False) > 0 Then
            j = 0
            ' j and i track the logger and channel positions. The GoTo leaves both loops at once
            ' with them still pointing at the selected channel, which the code after st1 reads.
            ' found starts False, so nothing is added when no channel is selected.
            For Each selectedNode In TreeView_Graph.Nodes(0).Nodes
                i = 0
                For Each selectedchannel In TreeView_Graph.Nodes(0).Nodes(j).Nodes
                    If selectedchannel.IsSelected Then
                        found = True
                        GoTo st1
                    End If
                    i = i + 1
                Next
                j = j + 1
            Next
        End If
st1:
        If found Then
            found = True
            ' found is reused here and turns False if any grid row already holds this channel id.
            ' For example, an id of "17" in row 2 blocks a second row with "17".
            If Grid_Graph.Rows.Count > 0 Then
                For k = 0 To Grid_Graph.Rows.Count - 1
                    If Grid_Graph.Item(1, k).Value.ToString = TreeView_Graph.Nodes(0).Nodes(j).Nodes(i).Name Then
                        found = False
                    End If
                Next
            End If
            If found Then
                Grid_Graph.Rows.Add({TreeView_Graph.Nodes(0).Nodes(j).Text + " - " + TreeView_Graph.Nodes(0).Nodes(j).Nodes(i).Text, TreeView_Graph.Nodes(0).Nodes(j).Nodes(i).Name})
                ' Any added row makes the built charts stale, so the next pass through step 1
                ' rebuilds them.
                ParametersChanged = True
            End If
        End If
    End Sub



    ''' <summary>
    ''' Moves the wizard forward. The button is disabled in state 2, so only states 0 and 1 are
    ''' handled.
    ''' </summary>
    Private Sub Button_Next_Click(sender As System.Object, e As System.EventArgs) Handles Button_Next.Click
        Dim temp1 As DateTime

        Select Case CurrentState

            Case 0
                ' With no channel chosen, message 189 is shown and the state stays at 0.
                If Grid_Graph.Rows.Count = 0 Then
                    MsgBox(Publics.Multilang_Message(189), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Publics.Multilang_Message(86))
                Else
                    CurrentState = 1
                    Button_Prev.Enabled = True
                    Button_Next.Enabled = True
                    GroupBox_ChannelSelection.Visible = False
                    GroupBox_TimePeriod.Visible = True
                    GroupBox_Appearance.Visible = True
                End If

            Case 1
                ' The date part comes from the date picker, taken at midnight, and the time of day
                ' from the separate time picker, added as hours, minutes and seconds. For example,
                ' a time of 14:05:30 gives midnight plus 14 h, 5 min and 30 s. Fractions of a
                ' second are dropped.
                DateFrom = DateTimePicker_GraphFromDate.Value.Date
                DateFrom = DateAdd(DateInterval.Hour, DateTimePicker_GraphFromTime.Value.Hour, DateFrom)
                DateFrom = DateAdd(DateInterval.Minute, DateTimePicker_GraphFromTime.Value.Minute, DateFrom)
                DateFrom = DateAdd(DateInterval.Second, DateTimePicker_GraphFromTime.Value.Second, DateFrom)

                DateTo = DateTimePicker_GraphToDate.Value.Date
                DateTo = DateAdd(DateInterval.Hour, DateTimePicker_GraphToTime.Value.Hour, DateTo)
                DateTo = DateAdd(DateInterval.Minute, DateTimePicker_GraphToTime.Value.Minute, DateTo)
                DateTo = DateAdd(DateInterval.Second, DateTimePicker_GraphToTime.Value.Second, DateTo)

                ' Reversed bounds are swapped so that the BETWEEN queries and the axis limits
                ' always receive DateFrom before DateTo.
                If DateFrom > DateTo Then
                    temp1 = DateTo
                    DateTo = DateFrom
                    DateFrom = temp1
                End If


                ' A zero-length window shows message 190 and leaves the wizard in state 1.
                ' Otherwise the charts are rebuilt if needed and the graph view is shown.
                If DateFrom = DateTo Then
                    MsgBox(Publics.Multilang_Message(190), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Publics.Multilang_Message(86))
                Else
                    If ParametersChanged Then
                        Update_Graph()
                        ParametersChanged = False
                    End If
                    CurrentState = 2
                    Button_Prev.Enabled = True
                    Button_Next.Enabled = False
                    GroupBox_GraphProperties.Visible = False
                    GroupBox_Graph.Visible = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The four picker handlers only mark the charts as stale. DateFrom and DateTo are recomputed
    ''' from the pickers on the next Next click in state 1.
    ''' </summary>
    Private Sub DateTimePicker_GraphFromDate_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker_GraphFromDate.ValueChanged
        ParametersChanged = True
    End Sub

    Private Sub DateTimePicker_GraphFromTime_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker_GraphFromTime.ValueChanged
        ParametersChanged = True
    End Sub

    Private Sub DateTimePicker_GraphToDate_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker_GraphToDate.ValueChanged
        ParametersChanged = True
    End Sub

    Private Sub DateTimePicker_GraphToTime_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker_GraphToTime.ValueChanged
        ParametersChanged = True
    End Sub

    ''' <summary>
    ''' Rebuilds the charts in two passes. The first pass reads each grid row's channel type and
    ''' details and sorts the channels into Analog_Chart_Areas, Digital_Chart_Areas and the ordered
    ''' Chart_Areas list. The second pass disposes the old charts and creates one Chart per page.
    ''' For each Chart_Areas entry it adds a chart area and a legend, plus one series per channel,
    ''' with points bound from the record tables between DateFrom and DateTo.
    ''' </summary>
    Private Sub Update_Graph()

        Dim dbSQLCEcmd As New SqlCeCommand
        Dim dbSQLCEcmd2 As New SqlCeCommand
        Dim dbSQLCEReader As SqlCeDataReader
        Dim dbSQLCEReader2 As SqlCeDataReader
        Dim i, j, k As Integer
        Dim ValType As Byte
        Dim latestDatagraph As Integer
        Dim LegendDockedToChartArea As String
        Dim AlignChartArea As String
        Dim Legends() As Legend
        Dim PageHasArea As Boolean
        Dim labels() As CustomLabel
        Dim labels_count As Integer
        Dim BackColor_Value As Color = Color.FromArgb(211, 223, 240)
        Dim BorderlineColor_value As Color = Color.FromArgb(26, 59, 105)
        Dim Title0_ShadowColor As Color = Color.FromArgb(48, 0, 0, 0)
        Dim Title0_ForeColor As Color
        Dim LowStateDescr, HighStateDescr, Unitsdescr As String
        Dim LegendBackColor As Color = Color.FromArgb(0, 0, 0, 0)
        Title0_ForeColor = Color.FromArgb(26, 59, 10)


        ' temp(0) and temp(1) carry the page number and the page count that message 191 formats at
        ' the end.
        Dim temp(2) As String
        ' Clearing the three tables makes every call start from the current grid contents only.
        Chart_Areas = Nothing
        Analog_Chart_Areas = Nothing
        Digital_Chart_Areas = Nothing
        For j = 0 To Grid_Graph.Rows.Count - 1
            ''Βρίσκω τον τύπο του καναλιού
            dbSQLCEcmd.Parameters.Clear()
            dbSQLCEcmd.CommandText = "SELECT ValueType FROM ChannelInfo WHERE id=@id"
            dbSQLCEcmd.Parameters.Add("@id", SqlDbType.Int).Value = CInt(Grid_Graph.Item(1, j).Value.ToString)
            dbSQLCEReader = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd)
            ' ValueType 1 is handled as analog and 2 as digital. A channel with another value, or
            ' one missing from ChannelInfo, gets no area. A missing row in the analog or digital
            ' detail table also leaves the channel out.
            If dbSQLCEReader.Read Then
                ValType = dbSQLCEReader.GetSqlByte(0)
                If ValType = 1 Then
                    dbSQLCEcmd2.Parameters.Clear()
                    dbSQLCEcmd2.CommandText = "SELECT UnitsDescription, FractionalPartPrecision, UseMaxAlarm, MaxAlarmValue, UseMinAlarm, MinAlarmValue FROM ChannelInfoValueTypeAnalog WHERE ChannelInfo_id=@cid"
                    dbSQLCEcmd2.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_Graph.Item(1, j).Value.ToString)
                    dbSQLCEReader2 = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd2)
                    If dbSQLCEReader2.Read Then
                        If dbSQLCEReader2.IsDBNull(0) Then
                            Unitsdescr = ""
                        Else
                            Unitsdescr = dbSQLCEReader2.GetSqlString(0)
                        End If

                        ' The first analog channel opens a new area whatever the grouping flag
                        ' says.
                        If Analog_Chart_Areas Is Nothing Then
                            '' Νεο Analog graph
                            ReDim Analog_Chart_Areas(0)
                            Analog_Chart_Areas(0).UnitsDescription = Unitsdescr
                            latestDatagraph = 0
                            If Chart_Areas Is Nothing Then
                                ReDim Chart_Areas(0)
                            Else
                                ReDim Preserve Chart_Areas(UBound(Chart_Areas) + 1)
                            End If
                            Chart_Areas(UBound(Chart_Areas)).Graph_type = Graph_Type_Analog
                            Chart_Areas(UBound(Chart_Areas)).ArrayIndex = latestDatagraph
                        Else
                            ' With grouping on, channels with the same units text share one area.
                            ' For example, rows in °C, %, °C give two areas, one for °C with two
                            ' channels and one for % with one channel, and two Chart_Areas
                            ' entries. With grouping off, the same rows give three areas.
                            If CheckBox_Analog_Grouping_flag.Checked Then
                                ''Ψάξε αν υπαρηει Analog_graph με ίδιο unitsDescription... αν υπάρχει βάλε αυτό το κανάλι εκεί. Διαφορετικά φτιανε νέο graph
                                i = UBound(Analog_Chart_Areas)
                                ' i keeps the old upper bound. If the loop ends without a match, k
                                ' finishes at i + 1, so k > i means no match was found and k is
                                ' also the next free index. A match jumps out with k no larger
                                ' than i.
                                For k = 0 To UBound(Analog_Chart_Areas)
                                    If Analog_Chart_Areas(k).UnitsDescription = Unitsdescr Then
                                        latestDatagraph = k
                                        GoTo GotGraph_Analog_Group
                                    End If
                                Next

GotGraph_Analog_Group:
                                If k > i Then
                                    ''Analog Graph δεν βρέθηκε, φτιανε νέο
                                    ReDim Preserve Analog_Chart_Areas(k)
                                    Analog_Chart_Areas(k).UnitsDescription = Unitsdescr
                                    latestDatagraph = k
                                    If Chart_Areas Is Nothing Then
                                        ReDim Chart_Areas(0)
                                    Else
                                        ReDim Preserve Chart_Areas(UBound(Chart_Areas) + 1)
                                    End If
                                    Chart_Areas(UBound(Chart_Areas)).Graph_type = Graph_Type_Analog
                                    Chart_Areas(UBound(Chart_Areas)).ArrayIndex = latestDatagraph
                                End If
                            Else
                                ''Φτιανε νέο graph
                                latestDatagraph = UBound(Analog_Chart_Areas) + 1
                                ' Without grouping, every analog channel after the first gets its
                                ' own area appended at the end.
                                ReDim Preserve Analog_Chart_Areas(latestDatagraph)
                                Analog_Chart_Areas(latestDatagraph).UnitsDescription = Unitsdescr
                                If Chart_Areas Is Nothing Then
                                    ReDim Chart_Areas(0)
                                Else
                                    ReDim Preserve Chart_Areas(UBound(Chart_Areas) + 1)
                                End If
                                Chart_Areas(UBound(Chart_Areas)).Graph_type = Graph_Type_Analog
                                Chart_Areas(UBound(Chart_Areas)).ArrayIndex = latestDatagraph
                            End If
                        End If
                        ' k becomes this channel's slot in the chosen area's Channels array, which
                        ' is 0 for a new area.
                        If Analog_Chart_Areas(latestDatagraph).Channels Is Nothing Then
                            ReDim Analog_Chart_Areas(latestDatagraph).Channels(0)
                            k = 0
                        Else
                            k = UBound(Analog_Chart_Areas(latestDatagraph).Channels) + 1
                            ReDim Preserve Analog_Chart_Areas(latestDatagraph).Channels(k)
                        End If
                        ' The id is taken from the grid column 1 text and converted to Integer by
                        ' the assignment.
                        Analog_Chart_Areas(latestDatagraph).Channels(k).id = Grid_Graph.Item(1, j).Value.ToString
                        Analog_Chart_Areas(latestDatagraph).Channels(k).ChannelName = Grid_Graph.Item(0, j).Value.ToString

                        ' The precision is read straight from the detail row. Each alarm value is
                        ' read only when its Use flag is true; otherwise the Value field keeps the
                        ' structure default.
                        Analog_Chart_Areas(latestDatagraph).Channels(k).FractionalPartPrecision = dbSQLCEReader2.GetSqlByte(1)
                        If dbSQLCEReader2.GetSqlBoolean(2) = True Then
                            Analog_Chart_Areas(latestDatagraph).Channels(k).UseMaxAlarm = True
                            Analog_Chart_Areas(latestDatagraph).Channels(k).MaxAlarmValue = dbSQLCEReader2.GetSqlDouble(3)
                        Else
                            Analog_Chart_Areas(latestDatagraph).Channels(k).UseMaxAlarm = False
                        End If
                        If dbSQLCEReader2.GetSqlBoolean(4) = True Then
                            Analog_Chart_Areas(latestDatagraph).Channels(k).UseMinAlarm = True
                            Analog_Chart_Areas(latestDatagraph).Channels(k).MinAlarmValue = dbSQLCEReader2.GetSqlDouble(5)
                        Else
                            Analog_Chart_Areas(latestDatagraph).Channels(k).UseMinAlarm = False
                        End If
                    End If
                    ' The detail reader is closed before the next row opens a new reader on
                    ' dbSQLCEcmd2.
                    dbSQLCEReader2.Close()
                Else
                    ' Every digital channel gets a new area. A null low or high state description
                    ' falls back to message 11 or message 10.
                    If ValType = 2 Then
                        dbSQLCEcmd2.Parameters.Clear()
                        dbSQLCEcmd2.CommandText = "SELECT LowStateDescription, HighStateDescription FROM ChannelInfoValueTypeDigital WHERE ChannelInfo_id=@cid"
                        dbSQLCEcmd2.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_Graph.Item(1, j).Value.ToString)
                        dbSQLCEReader2 = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd2)
                        If dbSQLCEReader2.Read Then
                            If dbSQLCEReader2.IsDBNull(0) Then
                                LowStateDescr = Publics.Multilang_Message(11)
                            Else
                                LowStateDescr = dbSQLCEReader2.GetSqlString(0)
                            End If
                            If dbSQLCEReader2.IsDBNull(1) Then
                                HighStateDescr = Publics.Multilang_Message(10)
                            Else
                                HighStateDescr = dbSQLCEReader2.GetSqlString(1)
                            End If

                            If Digital_Chart_Areas Is Nothing Then
                                ReDim Digital_Chart_Areas(0)
                                Digital_Chart_Areas(0).LowStateDescription = LowStateDescr
                                Digital_Chart_Areas(0).HighStateDescription = HighStateDescr
                                latestDatagraph = 0
                            Else
                                latestDatagraph = UBound(Digital_Chart_Areas) + 1
                                ReDim Preserve Digital_Chart_Areas(latestDatagraph)
                                Digital_Chart_Areas(latestDatagraph).LowStateDescription = LowStateDescr
                                Digital_Chart_Areas(latestDatagraph).HighStateDescription = HighStateDescr
                            End If

                            ''πάντα θα φτιανει νέο graph
                            If Chart_Areas Is Nothing Then
                                ReDim Chart_Areas(0)
                            Else
                                ReDim Preserve Chart_Areas(UBound(Chart_Areas) + 1)
                            End If
                            ' Chart_Areas mixes both kinds in creation order, so analog and
                            ' digital areas are interleaved as they were first met in the grid.
                            Chart_Areas(UBound(Chart_Areas)).Graph_type = Graph_Type_Digital
                            Chart_Areas(UBound(Chart_Areas)).ArrayIndex = latestDatagraph

                            If Digital_Chart_Areas(latestDatagraph).Channels Is Nothing Then
                                ReDim Digital_Chart_Areas(latestDatagraph).Channels(0)
                                k = 0
                            Else
                                k = UBound(Digital_Chart_Areas(latestDatagraph).Channels) + 1
                                ReDim Preserve Digital_Chart_Areas(latestDatagraph).Channels(k)
                            End If
                            Digital_Chart_Areas(latestDatagraph).Channels(k).id = Grid_Graph.Item(1, j).Value.ToString
                            Digital_Chart_Areas(latestDatagraph).Channels(k).ChannelName = Grid_Graph.Item(0, j).Value.ToString
                        End If
                        dbSQLCEReader2.Close()
                    End If
                End If
            End If
            ' The type reader is closed at the end of every row, whether or not the row produced
            ' an area.
            dbSQLCEReader.Close()
        Next
        ' Charts from an earlier build are disposed before the new ones are made.
        If (Chartarray IsNot Nothing) Then
            For j = 0 To Chartarray.Count - 1
                Chartarray(j).Dispose()
            Next
            Chartarray = Nothing
        End If

        ' Nothing here means no grid row produced an area, so no chart is created and the page
        ' navigator is hidden further down.
        If Chart_Areas IsNot Nothing Then
            For j = 0 To Chart_Areas.Count - 1
                ' A new page starts at every multiple of SelectedIndex + 1. For example, with five
                ' areas and "3" selected (index 2), j = 0 and j = 3 start pages, so page 1 holds
                ' areas 0 to 2 and page 2 holds areas 3 and 4. latestDatagraph is reused from here
                ' on as the index of the current page chart.
                If j Mod (ComboBox_Grouped_Graphs_Count.SelectedIndex + 1) = 0 Then
                    If Chartarray Is Nothing Then
                        ReDim Chartarray(0)
                        k = 0
                    Else
                        k = UBound(Chartarray) + 1
                        ReDim Preserve Chartarray(k)
                    End If
                    ' Every page chart gets the same position, size and styling, and starts
                    ' hidden. Only the first chart is shown once the loop ends.
                    Chartarray(k) = New Chart
                    Chartarray(k).Location = New System.Drawing.Point(12, 25)
                    Chartarray(k).Size = New System.Drawing.Size(1039, 545)
                    Chartarray(k).BackColor = BackColor_Value
                    Chartarray(k).BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom
                    Chartarray(k).Palette = DataVisualization.Charting.ChartColorPalette.BrightPastel
                    Chartarray(k).BorderlineColor = BorderlineColor_value

                    Chartarray(k).BorderlineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    Chartarray(k).BorderlineWidth = 2
                    Chartarray(k).BorderSkin.SkinStyle = DataVisualization.Charting.BorderSkinStyle.Emboss
                    Chartarray(k).BorderSkin.BackColor = Color.Gray
                    Chartarray(k).Visible = False


                    ' The only title is at index 0, which Button_Set_Graph_Title later rewrites on
                    ' every chart.
                    Chartarray(k).Titles.Add("Title0")
                    Chartarray(k).Titles(0).Font = New System.Drawing.Font("" + Font.SystemFontName + "", 14.0!, System.Drawing.FontStyle.Bold)
                    Chartarray(k).Titles(0).ForeColor = Title0_ForeColor
                    Chartarray(k).Titles(0).Text = Graph_Title
                    Chartarray(k).Titles(0).ShadowColor = Title0_ShadowColor
                    Chartarray(k).Titles(0).ShadowOffset = 3


                    ' Printing defaults to landscape for every page.
                    Chartarray(k).Printing.PrintDocument.DefaultPageSettings.Landscape = True
                    GroupBox_Graph.Controls.Add(Chartarray(k))
                    latestDatagraph = k
                    ' PageHasArea is reset for each new page, so the first area on a page has
                    ' nothing to align with.
                    PageHasArea = False

                End If

                If Chart_Areas(j).Graph_type = Graph_Type_Analog Then
                    ' Area names are "A" or "D" plus the table index, for example A0, A1 and D0.
                    ' They are unique within a chart because each index of a kind appears once in
                    ' Chart_Areas. The same name is also given to the area's legend and set on
                    ' each of its series.
                    LegendDockedToChartArea = "A" + Chart_Areas(j).ArrayIndex.ToString
                    Chartarray(latestDatagraph).ChartAreas.Add(LegendDockedToChartArea)
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).InnerPlotPosition.Auto = True

                    ' Every area after the first on a page aligns with the area added just before
                    ' it, vertically and in all aspects, so the stacked X axes line up.
                    If PageHasArea Then
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AlignWithChartArea = AlignChartArea
                    Else
                        PageHasArea = True
                    End If

                    ' Legends grows by one slot per area across all pages. The slot is filled once
                    ' the area has been set up.
                    If (Legends Is Nothing) Then
                        ReDim Legends(0)
                    Else
                        ReDim Preserve Legends(UBound(Legends) + 1)
                    End If
                    AlignChartArea = LegendDockedToChartArea
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AlignmentStyle = DataVisualization.Charting.AreaAlignmentStyles.All
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AlignmentOrientation = DataVisualization.Charting.AreaAlignmentOrientations.Vertical

                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).BackColor = System.Drawing.Color.OldLace
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom

                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.LabelStyle.Format = "G"
                    ' The X range is fixed to DateFrom through DateTo as OLE Automation dates,
                    ' matching the DateTime X values. Every area and page therefore shows the same
                    ' window, even where records are sparse or missing.
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.Minimum = DateFrom.ToOADate
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.Maximum = DateTo.ToOADate


                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.LineColor = System.Drawing.Color.Gray
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.MajorGrid.LineColor = System.Drawing.Color.LightGray

                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.LineColor = System.Drawing.Color.Gray
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.MajorGrid.LineColor = System.Drawing.Color.LightGray
                    ' The Y axis title is the area's units text, rotated to read vertically.
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.Title = Analog_Chart_Areas(Chart_Areas(j).ArrayIndex).UnitsDescription
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.TitleAlignment = System.Drawing.StringAlignment.Center
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.TextOrientation = DataVisualization.Charting.TextOrientation.Rotated270

                    ' The cursor settings let the user click and drag to select ranges on both
                    ' axes, with steps of one second on X.
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.AutoScroll = True
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.AxisType = DataVisualization.Charting.AxisType.Primary
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.Interval = 1
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IntervalOffset = 0
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IsUserEnabled = True
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IsUserSelectionEnabled = True
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.LineColor = System.Drawing.Color.Red
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.LineWidth = 1
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.SelectionColor = System.Drawing.Color.PaleGoldenrod

                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.AutoScroll = True
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.AxisType = DataVisualization.Charting.AxisType.Primary
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.Interval = 1
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IntervalOffset = 0
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Auto
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Auto
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IsUserEnabled = True
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IsUserSelectionEnabled = True
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.LineColor = System.Drawing.Color.Red
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.LineWidth = 1
                    Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.SelectionColor = System.Drawing.Color.PaleGoldenrod


                    ''Εισαγωγή του Legend του chart area
                    Legends(UBound(Legends)) = New Legend(LegendDockedToChartArea)
                    ' The legend sits above its area and outside it, centred, with a transparent
                    ' back colour (alpha 0). It lists only the series that name it as their
                    ' Legend.
                    Legends(UBound(Legends)).IsDockedInsideChartArea = False
                    Legends(UBound(Legends)).DockedToChartArea = LegendDockedToChartArea
                    Legends(UBound(Legends)).Alignment = System.Drawing.StringAlignment.Center
                    Legends(UBound(Legends)).Docking = DataVisualization.Charting.Docking.Top
                    Legends(UBound(Legends)).BackColor = LegendBackColor
                    Chartarray(latestDatagraph).Legends.Add(Legends(UBound(Legends)))


                    ''Φόρτωση Δεδομένων
                    ValType = Chart_Areas(j).ArrayIndex
                    For i = 0 To UBound(Analog_Chart_Areas(ValType).Channels)

                        dbSQLCEcmd.Parameters.Clear()
                        ' One query runs per channel and returns records whose timestamp lies in
                        ' the inclusive window, ordered by id. dbSQLCEcmd is cleared and refilled
                        ' on each pass, so the reader must be closed before the next channel's
                        ' query.
                        dbSQLCEcmd.CommandText = "SELECT RecordTimeStamp, RecordValue FROM ChannelRecordsValueTypeAnalog WHERE ChannelInfo_id=@cid AND RecordTimeStamp BETWEEN @df AND @dt ORDER BY id ASC"
                        dbSQLCEcmd.Parameters.Add("@cid", SqlDbType.Int).Value = Analog_Chart_Areas(ValType).Channels(i).id
                        dbSQLCEcmd.Parameters.Add("@df", SqlDbType.DateTime).Value = DateFrom
                        dbSQLCEcmd.Parameters.Add("@dt", SqlDbType.DateTime).Value = DateTo
                        dbSQLCEReader2 = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd)

                        ' The series is named with the grid display text. It is drawn as a fast
                        ' line in this area and appears in this area's legend.
                        Chartarray(latestDatagraph).Series.Add(Analog_Chart_Areas(ValType).Channels(i).ChannelName)
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).IsXValueIndexed = False
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).IsValueShownAsLabel = False
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).BorderWidth = 3
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).ChartArea = LegendDockedToChartArea
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).XValueType = DataVisualization.Charting.ChartValueType.DateTime
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).YValueType = DataVisualization.Charting.ChartValueType.Double
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).Legend = LegendDockedToChartArea
                        ' X values come from RecordTimeStamp and Y values from RecordValue of the
                        ' open reader.
                        Chartarray(latestDatagraph).Series(Analog_Chart_Areas(ValType).Channels(i).ChannelName).Points.DataBindXY(dbSQLCEReader2, "RecordTimeStamp", dbSQLCEReader2, "RecordValue")

                        dbSQLCEReader2.Close()
                    Next
                Else
                    If Chart_Areas(j).Graph_type = Graph_Type_Digital Then

                        ' Digital areas repeat the analog area setup, except that the Y axis gets
                        ' fixed state labels instead of a units title.
                        LegendDockedToChartArea = "D" + Chart_Areas(j).ArrayIndex.ToString
                        Chartarray(latestDatagraph).ChartAreas.Add(LegendDockedToChartArea)
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).InnerPlotPosition.Auto = True

                        If PageHasArea Then
                            Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AlignWithChartArea = AlignChartArea
                        Else
                            PageHasArea = True
                        End If

                        If (Legends Is Nothing) Then
                            ReDim Legends(0)
                        Else
                            ReDim Preserve Legends(UBound(Legends) + 1)
                        End If
                        AlignChartArea = LegendDockedToChartArea
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AlignmentStyle = DataVisualization.Charting.AreaAlignmentStyles.All
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AlignmentOrientation = DataVisualization.Charting.AreaAlignmentOrientations.Vertical


                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).BackColor = System.Drawing.Color.OldLace
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom


                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.LabelStyle.Format = "G"
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.Minimum = DateFrom.ToOADate
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.Maximum = DateTo.ToOADate


                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.LineColor = System.Drawing.Color.Gray
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.MajorGrid.LineColor = System.Drawing.Color.LightGray


                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisX.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.AutoScroll = True
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.AxisType = DataVisualization.Charting.AxisType.Primary
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.Interval = 1
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IntervalOffset = 0
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Seconds
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IsUserEnabled = True
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.IsUserSelectionEnabled = True
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.LineColor = System.Drawing.Color.Red
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.LineWidth = 1
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorX.SelectionColor = System.Drawing.Color.PaleGoldenrod

                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.AutoScroll = True
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.AxisType = DataVisualization.Charting.AxisType.Primary
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.Interval = 1
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IntervalOffset = 0
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Auto
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Auto
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IsUserEnabled = True
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.IsUserSelectionEnabled = True
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.LineColor = System.Drawing.Color.Red
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.LineWidth = 1
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).CursorY.SelectionColor = System.Drawing.Color.PaleGoldenrod

                        ValType = Chart_Areas(j).ArrayIndex

                        ' labels grows by two entries per digital area across the whole build.
                        If labels Is Nothing Then
                            ReDim labels(0)
                            labels_count = 0
                        Else
                            labels_count = UBound(labels) + 1
                            ReDim Preserve labels(labels_count)
                        End If


                        labels(labels_count) = New CustomLabel
                        ' The low description covers Y from -0.5 to 0.5, so it sits at state 0.
                        ' The high description covers 0.5 to 1.5, so it sits at state 1.
                        labels(labels_count).FromPosition = -0.5
                        labels(labels_count).ToPosition = 0.5
                        labels(labels_count).Text = Digital_Chart_Areas(ValType).LowStateDescription
                        labels(labels_count).RowIndex = 0
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.CustomLabels.Add(labels(labels_count))
                        labels_count = labels_count + 1
                        ReDim Preserve labels(labels_count)
                        labels(labels_count) = New CustomLabel
                        labels(labels_count).FromPosition = 0.5
                        labels(labels_count).ToPosition = 1.5
                        labels(labels_count).Text = Digital_Chart_Areas(ValType).HighStateDescription
                        labels(labels_count).RowIndex = 0
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.CustomLabels.Add(labels(labels_count))

                        ' Y is fixed to the range 0 to 1 with an interval of 1, so only the two
                        ' state positions get grid lines and labels.
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.Minimum = 0
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.Maximum = 1
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.Interval = 1
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.LineColor = System.Drawing.Color.Gray
                        Chartarray(latestDatagraph).ChartAreas(LegendDockedToChartArea).AxisY.MajorGrid.LineColor = System.Drawing.Color.LightGray
                        ''Εισαγωγή του Legend του chart area
                        Legends(UBound(Legends)) = New Legend(LegendDockedToChartArea)
                        Legends(UBound(Legends)).IsDockedInsideChartArea = False
                        Legends(UBound(Legends)).DockedToChartArea = LegendDockedToChartArea
                        Legends(UBound(Legends)).Alignment = System.Drawing.StringAlignment.Center
                        Legends(UBound(Legends)).Docking = DataVisualization.Charting.Docking.Top
                        Legends(UBound(Legends)).BackColor = LegendBackColor
                        Chartarray(latestDatagraph).Legends.Add(Legends(UBound(Legends)))


                        ''Φόρτωση Δεδομένων

                        For i = 0 To UBound(Digital_Chart_Areas(ValType).Channels)

                            dbSQLCEcmd.Parameters.Clear()
                            ' Follows the same query pattern as the analog channels but takes
                            ' RecordState as the Y value.
                            dbSQLCEcmd.CommandText = "SELECT RecordTimeStamp, RecordState FROM ChannelRecordsValueTypeDigital WHERE ChannelInfo_id=@cid AND RecordTimeStamp BETWEEN @df AND @dt ORDER BY id ASC"
                            dbSQLCEcmd.Parameters.Add("@cid", SqlDbType.Int).Value = Digital_Chart_Areas(ValType).Channels(i).id
                            dbSQLCEcmd.Parameters.Add("@df", SqlDbType.DateTime).Value = DateFrom
                            dbSQLCEcmd.Parameters.Add("@dt", SqlDbType.DateTime).Value = DateTo
                            dbSQLCEReader2 = dbSQLCEWRAPPER.SqlCeDataReader(dbSQLCEcmd)

                            Chartarray(latestDatagraph).Series.Add(Digital_Chart_Areas(ValType).Channels(i).ChannelName)
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).IsXValueIndexed = False
                            ' A step line holds each state until the next record instead of
                            ' sloping between them.
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).IsValueShownAsLabel = False
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).BorderWidth = 3
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).ChartArea = LegendDockedToChartArea
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).XValueType = DataVisualization.Charting.ChartValueType.DateTime
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).YValueType = DataVisualization.Charting.ChartValueType.Auto
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).Legend = LegendDockedToChartArea
                            Chartarray(latestDatagraph).Series(Digital_Chart_Areas(ValType).Channels(i).ChannelName).Points.DataBindXY(dbSQLCEReader2, "RecordTimeStamp", dbSQLCEReader2, "RecordState")
                            dbSQLCEReader2.Close()
                        Next

                    End If
                End If
            Next
            ' The first page is made visible. Reaching this line means Chart_Areas was not
            ' Nothing, so at least one page exists.
            Chartarray(0).Visible = True
        End If


        ' Every build starts on its first page. The page navigator is shown only when there are
        ' two or more pages; with one page the prev and next buttons are hidden with their group.
        Current_Charts_Page = 0
        If Not Chartarray Is Nothing AndAlso Chartarray.Count > 1 Then
            Button_Graph_page_prev.Enabled = False
            Button_Graph_page_next.Enabled = True
            GroupBox1.Visible = True
            ' Message 191 takes the current page, counted from 1, and the page count. For the
            ' first of two pages it gets "1" and "2".
            temp(0) = "1"
            temp(1) = Chartarray.Count.ToString
            GroupBox1.Text = Publics.Multilang_Message(191, temp)
        Else
            GroupBox1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Moves the wizard back one state. From state 2 the graph is hidden but kept, so Next can show
    ''' it again without a rebuild if nothing changed.
    ''' </summary>
    Private Sub Button_Prev_Click(sender As System.Object, e As System.EventArgs) Handles Button_Prev.Click
        Select Case CurrentState
            Case 1
                '' Αφορά το Button εντολή για Επιστροφή από το State 1 στο State 0
                CurrentState = 0
                Button_Prev.Enabled = False
                Button_Next.Enabled = True
                GroupBox_TimePeriod.Visible = False
                GroupBox_Appearance.Visible = False
                GroupBox_ChannelSelection.Visible = True
            Case 2
                '' Αφορά το Button εντολή για Επιστροφή από το State 2 στο State 1
                CurrentState = 1
                Button_Prev.Enabled = True
                Button_Next.Enabled = True
                GroupBox_Graph.Visible = False
                GroupBox_GraphProperties.Visible = True
                GroupBox_ChannelSelection.Visible = False
                GroupBox_TimePeriod.Visible = True
                GroupBox_Appearance.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Grouping changes which analog channels share an area, so the charts are marked as stale.
    ''' </summary>
    Private Sub CheckBox_Analog_Grouping_flag_CheckStateChanged(sender As Object, e As System.EventArgs) Handles CheckBox_Analog_Grouping_flag.CheckStateChanged
        ParametersChanged = True
    End Sub


    ''' <summary>
    ''' Removes the selected grid rows and marks the charts as stale. Nothing happens when no row is
    ''' selected.
    ''' </summary>
    Private Sub Button_Remove_Sel_Click(sender As System.Object, e As System.EventArgs) Handles Button_Remove_Sel.Click
        Dim i As Integer
        If Grid_Graph.SelectedRows.Count > 0 Then

            For i = 0 To Grid_Graph.SelectedRows.Count - 1
                Grid_Graph.Rows.RemoveAt(Grid_Graph.SelectedRows(i).Index)
            Next
            ParametersChanged = True
        End If
    End Sub

    Private Sub Button_Remove_All_Click(sender As System.Object, e As System.EventArgs) Handles Button_Remove_All.Click
        ' Clearing every row blocks the step to state 1 until a channel is added again.
        Grid_Graph.Rows.Clear()
        ParametersChanged = True
    End Sub

    Private Sub ComboBox_Grouped_Graphs_Count_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Grouped_Graphs_Count.SelectedIndexChanged
        ' SelectedIndex is -1 only when nothing is selected, and that case does not mark the
        ' charts as stale.
        If ComboBox_Grouped_Graphs_Count.SelectedIndex <> -1 Then
            ParametersChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the current page and shows the next one. The button is disabled on the last page and
    ''' re-enabled by the prev button, so Current_Charts_Page stays within Chartarray.
    ''' </summary>
    Private Sub Button_Graph_page_next_Click(sender As System.Object, e As System.EventArgs) Handles Button_Graph_page_next.Click
        Dim temp(2) As String

        Chartarray(Current_Charts_Page).Visible = False
        Current_Charts_Page = Current_Charts_Page + 1
        Chartarray(Current_Charts_Page).Visible = True

        Button_Graph_page_prev.Enabled = True
        If Current_Charts_Page = Chartarray.Count - 1 Then
            Button_Graph_page_next.Enabled = False
        End If
        temp(0) = (Current_Charts_Page + 1).ToString
        temp(1) = Chartarray.Count.ToString
        GroupBox1.Text = Publics.Multilang_Message(191, temp)
    End Sub

    ''' <summary>
    ''' Mirrors the next button: it is disabled on page 0, so the index never goes below 0.
    ''' </summary>
    Private Sub Button_Graph_page_prev_Click(sender As System.Object, e As System.EventArgs) Handles Button_Graph_page_prev.Click
        Dim temp(2) As String

        Chartarray(Current_Charts_Page).Visible = False
        Current_Charts_Page = Current_Charts_Page - 1
        Chartarray(Current_Charts_Page).Visible = True

        Button_Graph_page_next.Enabled = True
        If Current_Charts_Page = 0 Then
            Button_Graph_page_prev.Enabled = False
        End If
        temp(0) = (Current_Charts_Page + 1).ToString
        temp(1) = Chartarray.Count.ToString
        GroupBox1.Text = Publics.Multilang_Message(191, temp)
    End Sub

    ''' <summary>
    ''' The three print buttons act on the visible page only. Any exception is reported with its
    ''' message appended to message 192, 193 or 194.
    ''' </summary>
    Private Sub Button_print_page_setup_Click(sender As System.Object, e As System.EventArgs) Handles Button_print_page_setup.Click
        Try
            Chartarray(Current_Charts_Page).Printing.PageSetup()
        Catch ex As Exception
            MsgBox(Publics.Multilang_Message(192) & " " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Publics.Multilang_Message(86))
        End Try
    End Sub

    Private Sub Button_print_preview_Click(sender As System.Object, e As System.EventArgs) Handles Button_print_preview.Click
        Try
            Chartarray(Current_Charts_Page).Printing.PrintPreview()
        Catch ex As Exception
            MsgBox(Publics.Multilang_Message(193) & " " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Publics.Multilang_Message(86))
        End Try
    End Sub

    Private Sub Button_print_print_Click(sender As System.Object, e As System.EventArgs) Handles Button_print_print.Click
        Try
            ' Passing True shows the print dialog before printing.
            Chartarray(Current_Charts_Page).Printing.Print(True)
        Catch ex As Exception
            MsgBox(Publics.Multilang_Message(194) & " " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Publics.Multilang_Message(86))
        End Try
    End Sub

    ''' <summary>
    ''' Shows the title editor modally with the current title. On OK, the new text is stored in
    ''' Graph_Title and written to every existing chart, and later builds use it too.
    ''' </summary>
    Private Sub Button_Set_Graph_Title_Click(sender As System.Object, e As System.EventArgs) Handles Button_Set_Graph_Title.Click
        Dim k As Integer
        ' Form_RichTextBox_input is used through its default instance and is closed after its
        ' result has been read.
        Form_RichTextBox_input.RichTextBox1.Text = Graph_Title
        Form_RichTextBox_input.ShowDialog()

        If Form_RichTextBox_input.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Graph_Title = Form_RichTextBox_input.RichTextBox1.Text
            For k = 0 To Chartarray.Count - 1
                Chartarray(k).Titles(0).Text = Graph_Title
            Next
        End If
        Form_RichTextBox_input.Close()
    End Sub

    ''' <summary>
    ''' Renders the visible page as a BMP into a memory stream, then puts a Bitmap made from that
    ''' stream on the clipboard.
    ''' </summary>
    Private Sub Button_Copy_Click(sender As System.Object, e As System.EventArgs) Handles Button_Copy.Click
        Dim m As New MemoryStream()
        Chartarray(Current_Charts_Page).SaveImage(m, Imaging.ImageFormat.Bmp)
        Clipboard.SetDataObject(New Bitmap(m))
    End Sub

    Private Sub Button_Save_Click(sender As System.Object, e As System.EventArgs) Handles Button_Save.Click
        ' Displays a SaveFileDialog so the user can save the chart image
        Dim saveFileDialog1 As New SaveFileDialog()
        Dim format As ChartImageFormat

        ' FilterIndex is 1-based, so 2 preselects JPEG. The three EMF entries share one extension
        ' and are told apart only by FilterIndex.
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|EMF-Plus (*.emf)|*.emf|EMF-Dual (*.emf)|*.emf|EMF (*.emf)|*.emf|PNG (*.png)|*.png|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif"
        saveFileDialog1.FilterIndex = 2
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The format is chosen by file extension, and a name that matches none keeps Bmp. For
            ' .emf, filter 3 gives EmfPlus, filter 4 gives EmfDual and any other index, for
            ' example 5, gives plain Emf.
            format = ChartImageFormat.Bmp
            If (saveFileDialog1.FileName.EndsWith("bmp")) Then
                format = ChartImageFormat.Bmp
            ElseIf (saveFileDialog1.FileName.EndsWith("jpg")) Then
                format = ChartImageFormat.Jpeg
            ElseIf (saveFileDialog1.FileName.EndsWith("emf") AndAlso saveFileDialog1.FilterIndex = 3) Then
                format = ChartImageFormat.EmfPlus
            ElseIf (saveFileDialog1.FileName.EndsWith("emf") AndAlso saveFileDialog1.FilterIndex = 4) Then
                format = ChartImageFormat.EmfDual
            ElseIf (saveFileDialog1.FileName.EndsWith("emf")) Then
                format = ChartImageFormat.Emf
            ElseIf (saveFileDialog1.FileName.EndsWith("gif")) Then
                format = ChartImageFormat.Gif
            ElseIf (saveFileDialog1.FileName.EndsWith("png")) Then
                format = ChartImageFormat.Png
            ElseIf (saveFileDialog1.FileName.EndsWith("tif")) Then
                format = ChartImageFormat.Tiff
            End If
            ' Saves only the page that is currently visible.
            Chartarray(Current_Charts_Page).SaveImage(saveFileDialog1.FileName, format)
        End If
    End Sub

    Private Sub Button_Return_Click(sender As System.Object, e As System.EventArgs) Handles Button_Return.Click
        ' Closes the form and leaves the wizard.
        Me.Close()
    End Sub
End Class
