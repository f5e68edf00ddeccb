' Builds a tree of enabled data loggers and their channels from a SQL Server Compact database,
' lets the user move channels into a grid by double-clicking, and previews or prints the stored
' records of each grid channel within a chosen time range. Load fills the tree and binds one
' PrintDocument to the page setup, preview and print dialogs. The preview and print buttons set
' List_DateFrom and List_DateTo before opening a dialog. The dialog then drives PrintDoc1:
' BeginPrint raises bNewPrintJob, and PrintPage runs once per page, keeping its progress in static
' locals. Grid column 1 holds the channel id as text, and that id is the only link between grid
' rows and the database queries.
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Public Class Form_List

    ''' <summary>
    ''' Internal codes stored in iChannelType. ValueType 1 in ChannelInfo maps to
    ''' Channel_Type_Analog and ValueType 2 to Channel_Type_Digital, so these values differ from the
    ''' database ones.
    ''' </summary>
    Private Const Channel_Type_Analog As Integer = 0
    Private Const Channel_Type_Digital As Integer = 1

    ''' <summary>
    ''' The page setup, preview and print dialogs all share this one document, as assigned in Load,
    ''' so page settings chosen in page setup carry into preview and print.
    ''' </summary>
    Private WithEvents PrintDoc1 As New PrintDocument
    Dim PageSetupdlg As New PageSetupDialog
    Friend WithEvents PrintPreviewdlg As New PrintPreviewDialog
    Friend WithEvents Printdlg As New PrintDialog

    ''' <summary>
    ''' Set by the preview and print buttons just before a dialog opens, and always with From
    ''' earlier than To. PrintPage uses them as the inclusive BETWEEN bounds of every record query
    ''' and prints them in each page heading.
    ''' </summary>
    Private List_DateFrom As DateTime
    Private List_DateTo As DateTime
    ''' <summary>Set by BeginPrint; the first page of the job starts afresh.</summary>
    Private bNewPrintJob As Boolean

    ''' <summary>
    ''' Builds a three-level tree: one root node, a child for each enabled logger, and under each
    ''' logger a child for each enabled channel whose ValueType is not 0. Each node's Name holds its
    ''' database id as text. The double-click handler later copies that id into the grid.
    ''' </summary>
    Private Sub Form_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmdReadLists As New SqlCeCommand
        Dim cmdReadChannels As New SqlCeCommand

        ' Redraw stays suspended until EndUpdate, so the nodes are not repainted one by one while
        ' they are added.
        TreeView_List.BeginUpdate()
        TreeView_List.Nodes.Add(Multilang_Message(3))

        cmdReadLists.CommandText = "SELECT Name, id FROM DataLoggerInfo WHERE Enabled=1 ORDER BY Name ASC"
        Dim ReaderLists As SqlCeDataReader = dbSQLCEWRAPPER.SqlCeDataReader(cmdReadLists)
        ' i follows the index of the logger node just appended under the root. It matches Nodes(i)
        ' because logger nodes are added in reader order and nowhere else.
        Dim i As Integer = 0
        Dim sListName As String
        Do While ReaderLists.Read = True
            If ReaderLists.IsDBNull(0) = True Then
                sListName = Multilang_Message(4)
            Else
                sListName = ReaderLists.GetSqlString(0)
            End If
            TreeView_List.Nodes(0).Nodes.Add(sListName)
            ' The logger id stored here is read back with CInt as the @lid parameter of the
            ' channel query below.
            TreeView_List.Nodes(0).Nodes(i).Name = ReaderLists.GetSqlInt32(1).ToString

            cmdReadChannels.CommandText = "SELECT ChannelName, ChannelNumber, id FROM ChannelInfo WHERE Enabled=1 AND ValueType<>0 AND DataLoggerInfo_id=@lid ORDER BY ChannelName ASC"
            ' The same command object is reused for every logger. Clearing its parameters first
            ' keeps a single @lid parameter on the command.
            cmdReadChannels.Parameters.Clear()
            cmdReadChannels.Parameters.Add("@lid", SqlDbType.Int).Value = CInt(TreeView_List.Nodes(0).Nodes(i).Name)
            Dim ReaderChannels As SqlCeDataReader = dbSQLCEWRAPPER.SqlCeDataReader(cmdReadChannels)
            Dim j As Integer = 0
            Dim sChannel As String
            Do While ReaderChannels.Read = True
                If ReaderChannels.IsDBNull(0) = True Then
                    ' A channel with a null name is shown as bracketed message text followed by
                    ' its ChannelNumber; for channel number 3, the number 3 closes the bracket.
                    sChannel = "[" + Multilang_Message(71) + " " + ReaderChannels.GetSqlInt16(1).ToString + "]"
                Else
                    sChannel = ReaderChannels.GetSqlString(0)
                End If
                TreeView_List.Nodes(0).Nodes(i).Nodes.Add(sChannel)

                TreeView_List.Nodes(0).Nodes(i).Nodes(j).Name = ReaderChannels.GetSqlInt32(2).ToString
                j = j + 1
            Loop
            ' The channel reader is closed for each logger before the next pass opens a new one,
            ' while the logger reader stays open over the whole loop.
            ReaderChannels.Close()
            ReaderChannels.Dispose()

            i = i + 1
        Loop
        ReaderLists.Close()
        ReaderLists.Dispose()

        TreeView_List.EndUpdate()

        RichTextBox_Title.Text = Multilang_Message(196)

        ' Landscape is set on the document's default settings, so the page setup dialog opens with
        ' it and preview and print use it unless the user changes it.
        PrintDoc1.DefaultPageSettings.Landscape = True
        PageSetupdlg.Document = PrintDoc1
        PrintPreviewdlg.Document = PrintDoc1
        Printdlg.Document = PrintDoc1

        ' PrintPage always starts from the first grid row and page 1, so the print dialog offers
        ' no page range.
        Printdlg.AllowPrintToFile = False
        Printdlg.AllowSomePages = False
    End Sub

    ''' <summary>
    ''' Scans every logger's channels for the selected node, leaving m and k as the logger and
    ''' channel indexes. The GoTo leaves both loops with those indexes intact. If the root or a
    ''' logger node is selected, bChannelFound stays False and no row is added.
    ''' </summary>
    Private Sub TreeView_List_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView_List.DoubleClick
        Dim k As Integer = 0
        Dim m As Integer = 0
        Dim bChannelFound As Boolean = False
        ' With False, GetNodeCount counts only top-level nodes, so this only checks that the root
        ' node exists.
        If TreeView_List.GetNodeCount(False) > 0 Then
            m = 0
            For Each Nodex As TreeNode In TreeView_List.Nodes(0).Nodes
                k = 0
                For Each NodeChannel As TreeNode In TreeView_List.Nodes(0).Nodes(m).Nodes
                    If NodeChannel.IsSelected = True Then
                        bChannelFound = True
                        GoTo Do_Populate_Grid
                    End If
                    k = k + 1
                Next
                m = m + 1
            Next
        End If
Do_Populate_Grid:
        If bChannelFound = True Then
            Dim bDoPopulateChannel As Boolean = True
            ' A channel already in the grid, matched by its id in column 1, is not added again, so
            ' each channel id appears in at most one row.
            If Grid_List.Rows.Count > 0 Then
                Dim CountGRID As Integer
                For CountGRID = 0 To Grid_List.Rows.Count - 1
                    If Grid_List(1, CountGRID).Value.ToString() = TreeView_List.Nodes(0).Nodes(m).Nodes(k).Name Then
                        bDoPopulateChannel = False
                    End If
                Next
            End If

            If bDoPopulateChannel = True Then
                ' Column 0 gets display text made of the logger and channel names joined by " - ",
                ' and column 1 gets the channel id. PrintPage prints column 0 and queries by
                ' column 1.
                Grid_List.Rows.Add(TreeView_List.Nodes(0).Nodes(m).Text + " - " + TreeView_List.Nodes(0).Nodes(m).Nodes(k).Text, TreeView_List.Nodes(0).Nodes(m).Nodes(k).Name)
            End If
        End If
    End Sub

    Private Sub Button_Remove_Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove_Sel.Click
        If Grid_List.SelectedRows.Count > 0 Then
            Dim CountGrid As Integer
            For CountGrid = 0 To Grid_List.SelectedRows.Count - 1
                Grid_List.Rows.RemoveAt(Grid_List.SelectedRows(CountGrid).Index)
            Next
        End If
    End Sub

    ''' <summary>
    ''' An empty grid makes both print buttons stop with a message.
    ''' </summary>
    Private Sub Button_Remove_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove_All.Click
        Grid_List.Rows.Clear()
    End Sub

    ''' <summary>
    ''' The dialog edits PrintDoc1's page settings, because the document was attached in Load. Any
    ''' exception is shown in a message box.
    ''' </summary>
    Private Sub Button_print_page_setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_print_page_setup.Click
        Try
            PageSetupdlg.ShowDialog()
        Catch ex As Exception
            MsgBox(Multilang_Message(192) + " " + ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Multilang_Message(86))
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per page. The static locals carry progress between calls of one job: iRowCounter
    ''' is the grid row being printed, and ReaderRecords stays open across all pages of one channel.
    ''' bDoInitialize is set back to False at the end of every job, and BeginPrint marks each new
    ''' job, so the next preview or print restarts at row 0 and page 1 even after a job that was
    ''' cancelled or failed partway.
    ''' </summary>
    Private Sub PrintDoc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc1.PrintPage
        ' Static locals keep their values between calls, both across the pages of one job and from
        ' one job to the next. Only the initialize block and the end-of-job branches reset them.
        Static bDoInitialize As Boolean = False
        Static SQLReadCommand As New SqlCeCommand
        Static rColumnSize As New SizeF
        Static rLogSet_Bounds As New SizeF
        Static rRowSize As New SizeF
        Static ReaderRecords As SqlCeDataReader
        Static bEndPage As Boolean
        Static bFirstTimeReading As Boolean
        Static iPageNumber As Integer
        Static iRowCounter As Integer
        Static iChannelType As Integer
        Static sUnits As String
        Static iDecimals As Integer
        Static sStateFalse As String
        Static sStateTrue As String
        Static iRowsCount As Integer
        Static iColumnCount As Integer
        Dim cmdReadRecords As New SqlCeCommand
        Dim bReadSuccessful As Boolean
        Dim bByPassReading As Boolean
        Dim bNoMoreRecords As Boolean
        Dim iValueType As Integer
        Dim iTempValue1 As Single
        Dim iTempValue2 As Single
        Dim dTempValue1 As Double
        Dim iDecimal_Length As Integer
        Dim iDecimal_Length_Temp As Integer
        Dim Column_left_X As Integer
        Dim Column_right_X As Integer
        Dim RowTop_Y As Integer
        Dim iFirstColumn As Integer
        Dim iFirstRow As Integer
        Dim iColumn As Integer
        Dim iRow As Integer
        Dim dtRecordTimeStamp As DateTime
        Dim rRowRect2 As Rectangle = Rectangle.Empty
        Dim rModelSF As New StringFormat()
        Dim sStr(2) As String

        ' This block runs on the first call ever, after a job that ended normally (bDoInitialize
        ' back to False), or after BeginPrint raised bNewPrintJob.
        If bDoInitialize = False Or bNewPrintJob Then 'If first time check and declare starting values
            bDoInitialize = True
            bNewPrintJob = False
            ' A reader left open by a job cut short is closed before this job reads again.
            If ReaderRecords IsNot Nothing Then ReaderRecords.Close()

            iRowCounter = 0 'Start Row
            iPageNumber = 1 'Start Page
            bEndPage = False
        End If

        'Read Rows
        If Not bEndPage Then
            ' This part runs only when a new channel starts. bEndPage is True when the previous
            ' page stopped partway through a channel, with ReaderRecords left on its next
            ' unprinted record.
            bReadSuccessful = False

            ' Walks the grid from iRowCounter and skips rows whose channel id is missing from
            ' ChannelInfo, whose ValueType is neither 1 nor 2, or whose analog or digital detail
            ' row is missing. It stops at the first row whose settings load.
            Do While iRowCounter < Grid_List.Rows.Count
                SQLReadCommand.Parameters.Clear()
                SQLReadCommand.CommandText = "SELECT ValueType FROM ChannelInfo WHERE id=@cid"
                SQLReadCommand.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                ' ReaderRecords is briefly used for the ValueType query and closed below, before
                ' the record query reuses it.
                ReaderRecords = dbSQLCEWRAPPER.SqlCeDataReader(SQLReadCommand)
                If ReaderRecords.Read = False Then

                Else
                    ' Fetched with GetSqlByte, so the column is read as a byte value.
                    iValueType = ReaderRecords.GetSqlByte(0)
                    If iValueType = 1 Then
                        cmdReadRecords.Parameters.Clear()
                        cmdReadRecords.CommandText = "SELECT UnitsDescription, FractionalPartPrecision FROM ChannelInfoValueTypeAnalog WHERE ChannelInfo_id=@cid"
                        cmdReadRecords.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                        Dim readerX As SqlCeDataReader = dbSQLCEWRAPPER.SqlCeDataReader(cmdReadRecords)
                        If readerX.Read = False Then

                        Else
                            iChannelType = Channel_Type_Analog
                            If readerX.IsDBNull(0) = True Then
                                sUnits = ""
                            Else
                                sUnits = readerX.GetSqlString(0)
                            End If
                            ' iDecimals is the number of fractional digits. It feeds the "F"
                            ' format of printed values and of the width measurement, for example
                            ' "F2" for 2.
                            iDecimals = readerX.GetSqlByte(1)
                            bReadSuccessful = True
                        End If
                        readerX.Close()
                    Else
                        If iValueType = 2 Then
                            cmdReadRecords.Parameters.Clear()
                            cmdReadRecords.CommandText = "SELECT LowStateDescription, HighStateDescription FROM ChannelInfoValueTypeDigital WHERE ChannelInfo_id=@cid"
                            cmdReadRecords.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                            Dim readerX As SqlCeDataReader = dbSQLCEWRAPPER.SqlCeDataReader(cmdReadRecords)
                            If readerX.Read = False Then

                            Else
                                iChannelType = Channel_Type_Digital
                                If readerX.IsDBNull(0) = True Then
                                    ' Null state descriptions fall back to message texts, so both
                                    ' states always have something to print.
                                    sStateFalse = Multilang_Message(11)
                                Else
                                    sStateFalse = readerX.GetSqlString(0)
                                End If
                                If readerX.IsDBNull(1) = True Then
                                    sStateTrue = Multilang_Message(10)
                                Else
                                    sStateTrue = readerX.GetSqlString(1)
                                End If
                                bReadSuccessful = True
                            End If
                            readerX.Close()

                        End If
                    End If


                End If
                ReaderRecords.Close()
                ' The GoTo leaves the loop with iRowCounter still on the row just found, and the
                ' queries below use that row's channel id.
                If bReadSuccessful = True Then GoTo RecordsFound
                iRowCounter = iRowCounter + 1
            Loop
RecordsFound:
            ' No remaining grid row had loadable settings. The job ends, and the page is left with
            ' nothing drawn on it.
            If Not bReadSuccessful = True Then

                bDoInitialize = False
                e.HasMorePages = False
                Exit Sub

            End If

            ' Opens the record reader for the chosen channel, limited to the inclusive date range
            ' and ordered by id. The static reader stays open across every page of this channel.
            ' The first Read is done here, so bByPassReading tells whether any record exists, and
            ' the reader already sits on the first record.
            If iChannelType = Channel_Type_Analog Then

                SQLReadCommand.Parameters.Clear()
                SQLReadCommand.CommandText = "SELECT RecordTimeStamp, RecordValue FROM ChannelRecordsValueTypeAnalog WHERE ChannelInfo_id=@cid AND RecordTimeStamp BETWEEN @df AND @dt ORDER BY id ASC"
                SQLReadCommand.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                SQLReadCommand.Parameters.Add("@df", SqlDbType.DateTime).Value = List_DateFrom
                SQLReadCommand.Parameters.Add("@dt", SqlDbType.DateTime).Value = List_DateTo

                ReaderRecords = dbSQLCEWRAPPER.SqlCeDataReader(SQLReadCommand)
                bByPassReading = ReaderRecords.Read
                ' Makes the column and row layout below get measured only once per channel, on its
                ' first page. Later pages of the same channel reuse the static sizes.
                bFirstTimeReading = True
            Else

                SQLReadCommand.Parameters.Clear()
                SQLReadCommand.CommandText = "SELECT RecordTimeStamp, RecordState FROM ChannelRecordsValueTypeDigital WHERE ChannelInfo_id=@cid AND RecordTimeStamp BETWEEN @df AND @dt ORDER BY id ASC"
                SQLReadCommand.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                SQLReadCommand.Parameters.Add("@df", SqlDbType.DateTime).Value = List_DateFrom
                SQLReadCommand.Parameters.Add("@dt", SqlDbType.DateTime).Value = List_DateTo

                ReaderRecords = dbSQLCEWRAPPER.SqlCeDataReader(SQLReadCommand)
                bByPassReading = ReaderRecords.Read
                bFirstTimeReading = True
            End If
        Else
            ' On a continuing page, the reader still holds a record that has not been printed, so
            ' drawing goes on without a new query.
            bByPassReading = True
        End If

        ' Disallow wrapping, trim with ellipsis.
        rModelSF.FormatFlags = StringFormatFlags.NoWrap
        rModelSF.Trimming = StringTrimming.EllipsisCharacter

        ' Center lines vertically.
        rModelSF.LineAlignment = StringAlignment.Center

        ' Start at left and top margin.
        Column_left_X = e.MarginBounds.X
        RowTop_Y = e.MarginBounds.Y

        ' Header font.
        Dim HeaderFont As New Font(Font.SystemFontName, Font.Size + 2, FontStyle.Bold)

        ' Print box and text for the header.
        rRowRect2.X = Column_left_X
        rRowRect2.Y = RowTop_Y
        rRowRect2.Width = e.MarginBounds.Width
        ' Every page repeats the heading: the title in a gray box, the channel line, a units line
        ' for analog channels only, the date range line, and then one blank line.
        iTempValue1 = e.Graphics.MeasureString("X", HeaderFont).Height
        rRowRect2.Height = iTempValue1
        e.Graphics.FillRectangle(Brushes.LightGray, rRowRect2)
        e.Graphics.DrawRectangle(Pens.DarkGray, rRowRect2)
        rModelSF.Alignment = StringAlignment.Center
        e.Graphics.DrawString(RichTextBox_Title.Text, HeaderFont, Brushes.Black, rRowRect2, rModelSF)

        ' Move down to print the rest of the page below the header.
        RowTop_Y = RowTop_Y + iTempValue1

        ' Start at left margin.
        Column_left_X = e.MarginBounds.X

        ' Find the height of one row of text.
        rRowRect2.X = Column_left_X
        rRowRect2.Y = RowTop_Y
        rRowRect2.Width = e.MarginBounds.Width

        ' iTempValue1 now holds the height of one line in the form's Font. It is the step used for
        ' each heading line below.
        iTempValue1 = e.Graphics.MeasureString("X", Font).Height
        rRowRect2.Height = iTempValue1


        rModelSF.Alignment = StringAlignment.Near

        ' Grid column 0 is the "logger - channel" text set by the double-click handler.
        e.Graphics.DrawString(Multilang_Message(197) + " " + Grid_List(0, iRowCounter).Value.ToString, Font, Brushes.Black, rRowRect2, rModelSF)

        ' Move down to the next line.
        RowTop_Y = RowTop_Y + iTempValue1

        ' Start at left margin.
        Column_left_X = e.MarginBounds.X
        ' Only analog channels get a units line, so on a digital page the table starts one line
        ' higher.
        If iChannelType = Channel_Type_Analog Then
            rRowRect2.X = Column_left_X
            rRowRect2.Y = RowTop_Y
            rRowRect2.Width = e.MarginBounds.Width
            rRowRect2.Height = iTempValue1
            e.Graphics.DrawString(Multilang_Message(198) + " " + sUnits, Font, Brushes.Black, rRowRect2, rModelSF)
            RowTop_Y = RowTop_Y + iTempValue1

            ' Start at left margin.
            Column_left_X = e.MarginBounds.X
        End If

        rRowRect2.X = Column_left_X
        rRowRect2.Y = RowTop_Y
        rRowRect2.Width = e.MarginBounds.Width
        rRowRect2.Height = iTempValue1

        ' Both bounds are formatted with "G", the culture's short date and long time. They are
        ' passed to Multilang_Message as arguments, and a second line step then follows this line.
        sStr(0) = List_DateFrom.ToString("G")
        sStr(1) = List_DateTo.ToString("G")

        e.Graphics.DrawString(Multilang_Message(199, sStr), Font, Brushes.Black, rRowRect2, rModelSF)

        ' Move down two lines.
        RowTop_Y = RowTop_Y + iTempValue1 * 2

        ' Start at left margin.
        Column_left_X = e.MarginBounds.X

        ' True when the reader is on a record still to print. It is either the first record of a
        ' new channel or the record where the previous page stopped.
        If bByPassReading = True Then

            ' Calculate the column sizes.
            If bFirstTimeReading = True Then
                bFirstTimeReading = False
                If iChannelType = Channel_Type_Analog Then
                    ' The timestamp column width comes from a template of X characters, not from
                    ' the real timestamps.
                    rColumnSize = e.Graphics.MeasureString("XX/XX/XXXX XX:XX:XX XX", Font)

                    Dim readerX As SqlCeDataReader
                    cmdReadRecords.Parameters.Clear()
                    cmdReadRecords.CommandText = "SELECT MAX(RecordValue) FROM ChannelRecordsValueTypeAnalog WHERE ChannelInfo_id=@cid AND RecordTimeStamp BETWEEN @df AND @dt"
                    cmdReadRecords.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                    cmdReadRecords.Parameters.Add("@df", SqlDbType.DateTime).Value = List_DateFrom
                    cmdReadRecords.Parameters.Add("@dt", SqlDbType.DateTime).Value = List_DateTo

                    ' The value column width comes from the longer "F"-formatted text of the
                    ' range's MAX and MIN. With iDecimals 2, a max of 123.456 gives "123.46" (6
                    ' characters) and a min of -5 gives "-5.00" (5), so the length 6 is kept. At
                    ' least one record exists here, so both aggregates have a value.
                    readerX = dbSQLCEWRAPPER.SqlCeDataReader(cmdReadRecords)
                    readerX.Read()
                    dTempValue1 = readerX.GetSqlDouble(0)
                    iDecimal_Length = Len(dTempValue1.ToString("F" + iDecimals.ToString))
                    readerX.Close()

                    cmdReadRecords.Parameters.Clear()
                    cmdReadRecords.CommandText = "SELECT MIN(RecordValue) FROM ChannelRecordsValueTypeAnalog WHERE ChannelInfo_id=@cid AND RecordTimeStamp BETWEEN @df AND @dt"
                    cmdReadRecords.Parameters.Add("@cid", SqlDbType.Int).Value = CInt(Grid_List(1, iRowCounter).Value.ToString)
                    cmdReadRecords.Parameters.Add("@df", SqlDbType.DateTime).Value = List_DateFrom
                    cmdReadRecords.Parameters.Add("@dt", SqlDbType.DateTime).Value = List_DateTo

                    readerX = dbSQLCEWRAPPER.SqlCeDataReader(cmdReadRecords)
                    readerX.Read()
                    dTempValue1 = readerX.GetSqlDouble(0)
                    iDecimal_Length_Temp = Len(dTempValue1.ToString("F" + iDecimals.ToString))
                    readerX.Close()
                    If iDecimal_Length_Temp > iDecimal_Length Then iDecimal_Length = iDecimal_Length_Temp

                    ' Turns the length into an X template with the same digit layout. Length 6
                    ' with 2 decimals gives 6-2-1 = 3 X's, a point and 2 X's, that is "XXX.XX".
                    rLogSet_Bounds = e.Graphics.MeasureString(StrDup(iDecimal_Length - iDecimals - 1, "X") & "." & StrDup(iDecimals, "X"), Font)
                    ' rRowSize is only the width of two X characters, used as the gap between
                    ' column groups. Every measured size then gets one extra unit so text is not
                    ' clipped at the box edges.
                    rRowSize = e.Graphics.MeasureString(StrDup(2, "X"), Font)
                    'Add one pixel to the width and height.
                    rColumnSize.Width = rColumnSize.Width + 1
                    rColumnSize.Height = rColumnSize.Height + 1
                    rLogSet_Bounds.Width = rLogSet_Bounds.Width + 1
                    rLogSet_Bounds.Height = rLogSet_Bounds.Height + 1
                    rRowSize.Width = rRowSize.Width + 1
                    rRowSize.Height = rRowSize.Height + 1

                    ' Calculate number of rows that fit on the page.
                    iTempValue2 = e.Graphics.MeasureString("X", Font).Height * 2 '2 lines reserved for top and bottom
                    ' Rows per column are the space below the heading, less two reserved text
                    ' lines, divided by the row height, minus 1. With 700 of margin height, 100
                    ' used, 20-high lines and 21-high rows: 700-(100+40) = 560, 560\21 = 26, minus
                    ' 1 is 25. The loops run 0 To 25, so 26 rows are drawn.
                    iTempValue1 = e.MarginBounds.Height - ((RowTop_Y - e.MarginBounds.Y) + iTempValue2)
                    iRowsCount = iTempValue1 \ rColumnSize.Height - 1

                    ' Calculate number of columns that fit on the page.
                    iColumnCount = 0
                    ' Column groups are timestamp, value and gap. The first group is reserved up
                    ' front, each further full group adds one, and a last group without its gap
                    ' adds one more if it fits. With 1000 of width and groups of 150+80+20 = 250,
                    ' three more fit, so 0 To 3 draws four groups.
                    iTempValue1 = e.MarginBounds.Width - (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width)
                    Do While iTempValue1 >= rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width
                        iColumnCount = iColumnCount + 1
                        iTempValue1 = iTempValue1 - (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width)
                    Loop
                    If iTempValue1 >= rColumnSize.Width + rLogSet_Bounds.Width Then iColumnCount = iColumnCount + 1

                Else
                    ' Digital layout follows the same steps as analog, except that the value
                    ' column is as wide as the wider of the two state texts.
                    rColumnSize = e.Graphics.MeasureString("XX/XX/XXXX XX:XX:XX XX", Font)
                    'iTempValue1 is the low state width
                    iTempValue1 = e.Graphics.MeasureString(sStateFalse, Font).Width
                    'iTempValue2 is the high state width
                    iTempValue2 = e.Graphics.MeasureString(sStateTrue, Font).Width
                    If iTempValue1 >= iTempValue2 Then
                        rLogSet_Bounds = e.Graphics.MeasureString(sStateFalse, Font)
                    Else
                        rLogSet_Bounds = e.Graphics.MeasureString(sStateTrue, Font)
                    End If
                    rRowSize = e.Graphics.MeasureString(StrDup(2, "X"), Font)
                    'Add one pixel to the width and height.
                    rColumnSize.Width = rColumnSize.Width + 1
                    rColumnSize.Height = rColumnSize.Height + 1
                    rLogSet_Bounds.Width = rLogSet_Bounds.Width + 1
                    rLogSet_Bounds.Height = rLogSet_Bounds.Height + 1
                    rRowSize.Width = rRowSize.Width + 1
                    rRowSize.Height = rRowSize.Height + 1

                    ' Calculate number of rows that fit on the page.
                    iTempValue2 = e.Graphics.MeasureString("X", Font).Height * 2 '2 lines reserved for top and bottom
                    iTempValue1 = e.MarginBounds.Height - ((RowTop_Y - e.MarginBounds.Y) + iTempValue2)
                    iRowsCount = iTempValue1 \ rColumnSize.Height - 1

                    ' Calculate number of columns that fit on the page.
                    iColumnCount = 0
                    iTempValue1 = e.MarginBounds.Width - (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width)
                    Do While iTempValue1 >= rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width
                        iColumnCount = iColumnCount + 1
                        iTempValue1 = iTempValue1 - (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width)
                    Loop
                    If iTempValue1 >= rColumnSize.Width + rLogSet_Bounds.Width Then iColumnCount = iColumnCount + 1


                End If


            End If

            ' Print the boxes of every column.
            iFirstColumn = Column_left_X
            iFirstRow = RowTop_Y
            ' Boxes are drawn for every cell, whatever number of records is left, so the last page
            ' of a channel shows empty boxes after its last record.
            For iColumn = 0 To iColumnCount
                ' Each group starts iColumn times the group width from the left margin.
                ' Column_right_X is the left edge of the value box, right after the timestamp box.
                Column_left_X = iFirstColumn + iColumn * (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width)
                Column_right_X = iFirstColumn + iColumn * (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width) + rColumnSize.Width
                'For each line
                RowTop_Y = iFirstRow

                For iRow = 0 To iRowsCount
                    rRowRect2.Height = rColumnSize.Height
                    rRowRect2.X = Column_left_X
                    rRowRect2.Y = RowTop_Y
                    rRowRect2.Width = rColumnSize.Width
                    e.Graphics.DrawRectangle(Pens.DarkGray, rRowRect2)

                    rRowRect2.X = Column_right_X
                    rRowRect2.Width = rLogSet_Bounds.Width
                    e.Graphics.DrawRectangle(Pens.DarkGray, rRowRect2)
                    RowTop_Y = RowTop_Y + rColumnSize.Height
                Next
            Next

            ' Print the records into the boxes.
            bNoMoreRecords = False
            rModelSF.Alignment = StringAlignment.Near

            rRowRect2.Height = rColumnSize.Height

            ' Records fill the page column by column: top to bottom in one group, then the next
            ' group.
            For iColumn = 0 To iColumnCount
                Column_left_X = iFirstColumn + iColumn * (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width)
                Column_right_X = iFirstColumn + iColumn * (rColumnSize.Width + rLogSet_Bounds.Width + rRowSize.Width) + rColumnSize.Width
                RowTop_Y = iFirstRow

                For iRow = 0 To iRowsCount
                    If iChannelType = Channel_Type_Analog Then
                        'Reading Values Type Analog
                        dtRecordTimeStamp = ReaderRecords.GetSqlDateTime(0)
                        rRowRect2.X = Column_left_X
                        rRowRect2.Y = RowTop_Y
                        rRowRect2.Width = rColumnSize.Width
                        e.Graphics.DrawString(dtRecordTimeStamp.ToString("G"), Font, Brushes.Black, rRowRect2, rModelSF)

                        rRowRect2.X = Column_right_X
                        rRowRect2.Width = rLogSet_Bounds.Width
                        dTempValue1 = ReaderRecords.GetSqlDouble(1)
                        e.Graphics.DrawString(dTempValue1.ToString("F" + iDecimals.ToString), Font, Brushes.Black, rRowRect2, rModelSF)

                    Else
                        'Reading Values Type Digital
                        dtRecordTimeStamp = ReaderRecords.GetSqlDateTime(0)
                        rRowRect2.X = Column_left_X
                        rRowRect2.Y = RowTop_Y
                        rRowRect2.Width = rColumnSize.Width
                        e.Graphics.DrawString(dtRecordTimeStamp.ToString("G"), Font, Brushes.Black, rRowRect2, rModelSF)

                        rRowRect2.X = Column_right_X
                        rRowRect2.Width = rLogSet_Bounds.Width
                        If ReaderRecords.GetSqlBoolean(1) = True Then
                            e.Graphics.DrawString(sStateTrue, Font, Brushes.Black, rRowRect2, rModelSF)
                        Else
                            e.Graphics.DrawString(sStateFalse, Font, Brushes.Black, rRowRect2, rModelSF)
                        End If

                    End If

                    RowTop_Y = RowTop_Y + rColumnSize.Height

                    ' Each drawn record is followed by a Read. When Read returns False, the GoTo
                    ' leaves both loops. When the page fills first, the reader stays on an
                    ' unprinted record for the next page.
                    If Not ReaderRecords.Read() Then
                        bNoMoreRecords = True
                        GoTo Records_End
                    End If

                Next
            Next
Records_End:
            ' The channel ran out of records. The next page starts with the settings lookup for
            ' the following grid row, so each channel begins on a new page.
            If bNoMoreRecords = True Then
                'No more records: go to the next channel
                ReaderRecords.Close()
                iRowCounter = iRowCounter + 1
                If iRowCounter < Grid_List.Rows.Count Then
                    'End the page and specify that there are more pages to print.
                    bEndPage = False
                    e.HasMorePages = True
                Else
                    bDoInitialize = False
                    e.HasMorePages = False
                End If
            Else
                'Continue reading the records on the next page
                bEndPage = True

                ' bEndPage True makes the next call skip the settings lookup and reuse the open
                ' reader, the channel settings and the layout kept in the statics.
                e.HasMorePages = True
            End If


        Else
            'There are no results in this set.
            'Do this if there is no record Data

            rRowRect2.X = Column_left_X
            ' No record of this channel falls in the range. A message in the header font replaces
            ' the table, and the job moves on to the next grid row as in the normal end-of-records
            ' path.
            rRowRect2.Y = RowTop_Y
            rRowRect2.Width = e.MarginBounds.Width
            rRowRect2.Height = e.Graphics.MeasureString("X", HeaderFont).Height
            rModelSF.Alignment = StringAlignment.Near
            e.Graphics.DrawString(Multilang_Message(200), HeaderFont, Brushes.Black, rRowRect2, rModelSF)

            'Close the records reader
            ReaderRecords.Close()

            iRowCounter = iRowCounter + 1
            If iRowCounter < Grid_List.Rows.Count Then
                'End the page and specify that there are more pages to print.
                bEndPage = False
                e.HasMorePages = True
            Else
                bDoInitialize = False
                e.HasMorePages = False
            End If

        End If

        ' Show the page number.
        rRowRect2.Height = e.Graphics.MeasureString("X", Font).Height
        Column_left_X = e.MarginBounds.X
        ' The page number sits on the last text line inside the margins, within the two lines
        ' reserved when the rows were counted.
        RowTop_Y = e.MarginBounds.Y + e.MarginBounds.Height - rRowRect2.Height
        rRowRect2.X = Column_left_X
        rRowRect2.Y = RowTop_Y
        rRowRect2.Width = e.MarginBounds.Width
        rModelSF.Alignment = StringAlignment.Center
        e.Graphics.DrawString(Multilang_Message(201) + " " + iPageNumber.ToString, Font, Brushes.Black, rRowRect2, rModelSF)

        ' The count runs over the whole job across all channels. It is reset only in the
        ' initialize block.
        iPageNumber = iPageNumber + 1
        ' HeaderFont is created anew on every call, so it is disposed on every call.
        HeaderFont.Dispose()
    End Sub

    Private Sub PrintDoc1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc1.BeginPrint
        ' Raised at the start of each preview or print pass. PrintPage then restarts at the first
        ' grid row and page 1.
        bNewPrintJob = True
    End Sub

    Private Sub Button_print_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_print_preview.Click
        ' The dates must be set before the dialog renders pages, because PrintPage reads them on
        ' every page.
        If Grid_List.Rows.Count = 0 Then
            MsgBox(Multilang_Message(202), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Multilang_Message(86))
            Exit Sub
        End If
        ' The date comes from the date picker's date part, with the time picker's hour, minute and
        ' second added and its milliseconds dropped. A date at midnight plus a time of 14:05:30
        ' gives that day at 14:05:30.
        List_DateFrom = DateTimePicker_ListFromDate.Value.Date
        List_DateFrom = DateAdd(DateInterval.Hour, DateTimePicker_ListFromTime.Value.Hour, List_DateFrom)
        List_DateFrom = DateAdd(DateInterval.Minute, DateTimePicker_ListFromTime.Value.Minute, List_DateFrom)
        List_DateFrom = DateAdd(DateInterval.Second, DateTimePicker_ListFromTime.Value.Second, List_DateFrom)
        List_DateTo = DateTimePicker_ListToDate.Value.Date
        List_DateTo = DateAdd(DateInterval.Hour, DateTimePicker_ListToTime.Value.Hour, List_DateTo)
        List_DateTo = DateAdd(DateInterval.Minute, DateTimePicker_ListToTime.Value.Minute, List_DateTo)
        List_DateTo = DateAdd(DateInterval.Second, DateTimePicker_ListToTime.Value.Second, List_DateTo)

        ' Reversed bounds are swapped, so the BETWEEN queries always get From no later than To.
        If List_DateFrom > List_DateTo Then
            Dim dTempValue As DateTime
            dTempValue = List_DateTo
            List_DateTo = List_DateFrom
            List_DateFrom = dTempValue
        End If

        ' Equal bounds would cover a single instant, so they are refused with a message.
        If List_DateFrom = List_DateTo Then
            MsgBox(Multilang_Message(190), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Multilang_Message(86))
            Exit Sub
        End If

        ' Mono's preview and print dialogs leave their print controller on the document; the one
        ' there before is put back, so the next preview or print makes its own kind of pages.
        Dim controller = PrintDoc1.PrintController
        Try
            PrintPreviewdlg.ShowDialog()
        Catch ex As Exception
            MsgBox(Multilang_Message(193) + " " + ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Multilang_Message(86))
        End Try
        PrintDoc1.PrintController = controller
    End Sub

    Private Sub Button_print_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_print_print.Click
        ' Uses the same checks and date composition as the preview button, and PrintDoc1.Print
        ' runs only when the user confirms the print dialog.
        If Grid_List.Rows.Count = 0 Then
            MsgBox(Multilang_Message(202), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Multilang_Message(86))
            Exit Sub
        End If

        List_DateFrom = DateTimePicker_ListFromDate.Value.Date
        List_DateFrom = DateAdd(DateInterval.Hour, DateTimePicker_ListFromTime.Value.Hour, List_DateFrom)
        List_DateFrom = DateAdd(DateInterval.Minute, DateTimePicker_ListFromTime.Value.Minute, List_DateFrom)
        List_DateFrom = DateAdd(DateInterval.Second, DateTimePicker_ListFromTime.Value.Second, List_DateFrom)
        List_DateTo = DateTimePicker_ListToDate.Value.Date
        List_DateTo = DateAdd(DateInterval.Hour, DateTimePicker_ListToTime.Value.Hour, List_DateTo)
        List_DateTo = DateAdd(DateInterval.Minute, DateTimePicker_ListToTime.Value.Minute, List_DateTo)
        List_DateTo = DateAdd(DateInterval.Second, DateTimePicker_ListToTime.Value.Second, List_DateTo)

        If List_DateFrom > List_DateTo Then
            Dim dTempValue As DateTime
            dTempValue = List_DateTo
            List_DateTo = List_DateFrom
            List_DateFrom = dTempValue
        End If

        If List_DateFrom = List_DateTo Then
            MsgBox(Multilang_Message(190), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Multilang_Message(86))
            Exit Sub
        End If

        ' The controller is saved and restored around the dialog in the same way as in
        ' Button_print_preview_Click.
        Dim controller = PrintDoc1.PrintController
        Try
            If Printdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDoc1.Print()
            End If
        Catch ex As Exception
            MsgBox(Multilang_Message(193) + " " + ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Multilang_Message(86))
        End Try
        PrintDoc1.PrintController = controller
    End Sub

    Private Sub Button_Return_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Return.Click
        Me.Close()
    End Sub

End Class
