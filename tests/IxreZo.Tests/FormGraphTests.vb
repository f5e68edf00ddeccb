''' <summary>
''' Drives the graph window through its two Next steps. Channels are picked by double-clicking their
''' tree nodes, a date range and layout are set, and the charts are built as page controls inside
''' GroupBox_Graph. Show_Graph fills one logger with an analog and a digital channel and returns the
''' shown form, and Pages finds the built pages. The tests check which records are plotted, how
''' areas split into pages and how the page buttons move between them. Dispose calls Finish so the
''' save test's dialog timers end with it.
''' </summary>
Public Class FormGraphTests
    Implements IDisposable

    ''' <summary>
    ''' One fixed day, so the record times and the expected X values come from the same date.
    ''' </summary>
    Private ReadOnly Day As New Date(2026, 3, 2)

    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    ''' <summary>
    ''' A logger whose channel 1 is analog (records at 9, 10, 11 and 12 o'clock) and channel 2
    ''' digital (records at 9:30, 10:30, 11:30); the form adds both from its tree and is moved on to
    ''' the chart view for 10:00 to 11:30 with the given number of areas per page.
    ''' </summary>
    Private Function Show_Graph(areasPerPageIndex As Integer) As Form_Graph
        Open_Fresh()
        Dim id = Add_Logger("Lab", "SN-1", 2)
        ' ValueType is set to the channel number, giving channel 1 type 1 and channel 2 type 2,
        ' which matches the analog and digital record tables filled below.
        Execute("UPDATE ChannelInfo SET Enabled=1, ValueType=ChannelNumber, ChannelName=CASE ChannelNumber WHEN 1 THEN 'Temperature' ELSE 'Door' END WHERE DataLoggerInfo_id=@p0", id)
        For h = 9 To 12
            ' The inner SELECT takes the id of channel 1; with a single logger in the database
            ' that is one row. Values are h * 1.5, so 10:00 gives 15.0 and 11:00 gives 16.5.
            Execute("INSERT INTO ChannelRecordsValueTypeAnalog (ChannelInfo_id, RecordTimeStamp, RecordValue) SELECT id, @p0, @p1 FROM ChannelInfo WHERE ChannelNumber=1", Day.AddHours(h), h * 1.5)
            ' Digital states follow h Mod 2: 9:30 is 1, 10:30 is 0 and 11:30 is 1.
            If h < 12 Then Execute("INSERT INTO ChannelRecordsValueTypeDigital (ChannelInfo_id, RecordTimeStamp, RecordState) SELECT id, @p0, @p1 FROM ChannelInfo WHERE ChannelNumber=2", Day.AddHours(h + 0.5), h Mod 2)
        Next

        Dim form As New Form_Graph
        form.Show()
        For Each channel As TreeNode In form.TreeView_Graph.Nodes(0).Nodes(0).Nodes
            form.TreeView_Graph.SelectedNode = channel
            ' OnDoubleClick is protected, so it is invoked through reflection on the tree, with
            ' the channel selected, the way a user's double-click would add it.
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.TreeView_Graph, {EventArgs.Empty})
        Next
        ' The first Next moves on to the range and layout fields set below; the second builds the
        ' charts.
        form.Button_Next.PerformClick()
        form.DateTimePicker_GraphFromDate.Value = Day
        form.DateTimePicker_GraphFromTime.Value = Day.AddHours(10)
        form.DateTimePicker_GraphToDate.Value = Day
        form.DateTimePicker_GraphToTime.Value = Day.AddHours(11.5)
        ' Index 2 gives one page holding both areas and index 0 two pages of one area each, as the
        ' tests show.
        form.ComboBox_Grouped_Graphs_Count.SelectedIndex = areasPerPageIndex
        form.Button_Next.PerformClick()
        Return form
    End Function

    Private Shared Function Pages(form As Form_Graph) As List(Of Chart)
        ' Chart_Graph also sits in the group box, so it is left out and only the built pages
        ' remain.
        Return form.GroupBox_Graph.Controls.OfType(Of Chart).Where(Function(c) c IsNot form.Chart_Graph).ToList
    End Function

    <Fact>
    Public Sub Graph_shows_the_records_of_the_chosen_range()
        Using form = Show_Graph(2)
            Dim page = Assert.Single(Pages(form))
            Assert.True(page.Visible)
            ' The digital area is listed before the analog one.
            Assert.Equal({"D0", "A0"}, page.ChartAreas.Select(Function(a) a.Name))
            Dim analog = page.Series("Lab - Temperature")
            ' The range is 10:00 to 11:30, so the 9:00 and 12:00 records are left out; X values
            ' are OLE Automation dates.
            Assert.Equal({Day.AddHours(10).ToOADate, Day.AddHours(11).ToOADate}, analog.Points.Select(Function(p) p.XValue))
            Assert.Equal({15.0, 16.5}, analog.Points.Select(Function(p) p.YValues(0)))
            Dim digital = page.Series("Lab - Door")
            Assert.Equal(SeriesChartType.StepLine, digital.ChartType)
            ' 11:30 equals the end of the range and is kept, so the end is inclusive.
            Assert.Equal({Day.AddHours(10.5).ToOADate, Day.AddHours(11.5).ToOADate}, digital.Points.Select(Function(p) p.XValue))
            Assert.Equal({0.0, 1.0}, digital.Points.Select(Function(p) p.YValues(0)))
        End Using
    End Sub

    <Fact>
    Public Sub Graph_pages_hold_the_chosen_number_of_areas_and_turn()
        Using form = Show_Graph(0)
            Dim charts = Pages(form)
            Assert.Equal(2, charts.Count)
            form.Button_Graph_page_next.PerformClick()
            ' Turning the page hides the first chart and shows the second, which holds only the
            ' analog area.
            Assert.False(charts(0).Visible)
            Assert.True(charts(1).Visible)
            Assert.Equal("A0", charts(1).ChartAreas.Single.Name)
            ' Next is disabled on the last page, and Prev shows the first page again.
            Assert.False(form.Button_Graph_page_next.Enabled)
            form.Button_Graph_page_prev.PerformClick()
            Assert.True(charts(0).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub A_rebuild_into_one_page_saves_that_page()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".png")
        Using form = Show_Graph(0)
            form.Button_Graph_page_next.PerformClick()
            ' Going back from the second page and rebuilding with index 1 must give a single
            ' visible page, even though the old view was showing its second page.
            form.Button_Prev.PerformClick()
            form.ComboBox_Grouped_Graphs_Count.SelectedIndex = 1
            form.Button_Next.PerformClick()
            Assert.True(Assert.Single(Pages(form)).Visible)
            ' The file dialog answer is queued before Save because the click waits in the modal
            ' dialog until it closes.
            On_Next_File_Dialog(file)
            form.Button_Save.PerformClick()
        End Using
        Assert.True(IO.File.Exists(file))
        IO.File.Delete(file)
    End Sub
End Class
