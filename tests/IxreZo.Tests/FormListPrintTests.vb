Imports System.Drawing.Printing
Imports System.Reflection

Public Class FormListPrintTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Finish()
    End Sub

    ''' <summary>The window's own print document.</summary>
    Private Shared Function Print_Document(form As Form) As PrintDocument
        ' PrintDoc1 is not public, so it is read through reflection; the tests attach handlers and
        ' a controller to this same object.
        Return CType(form.GetType.GetProperty("PrintDoc1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), PrintDocument)
    End Function

    ''' <summary>Runs Form_List's own print job over the range through the preview controller and gives its pages as PNG bytes.</summary>
    Private Shared Function Print_Pages(form As Form_List, from As Date, [to] As Date) As Byte()()
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' Setting the range fields directly skips the date pickers, so the range can carry times
        ' of day such as 9:00 to 12:00.
        GetType(Form_List).GetField("List_DateFrom", flags).SetValue(form, from)
        GetType(Form_List).GetField("List_DateTo", flags).SetValue(form, [to])
        Return Print_Pages(form)
    End Function

    ''' <summary>Runs the window's own print job through the preview controller and gives its pages as PNG bytes.</summary>
    Private Shared Function Print_Pages(form As Form) As Byte()()
        Dim document = Print_Document(form)
        ' A PreviewPrintController draws each page into an image instead of sending it to a
        ' printer.
        Dim controller As New PreviewPrintController
        document.PrintController = controller
        document.Print()
        ' Each page image becomes PNG bytes, so two jobs that draw the same things give equal
        ' arrays and any change in the drawing makes them differ.
        Return controller.GetPreviewPageInfo().Select(Function(page)
                                                          Dim png As New MemoryStream
                                                          page.Image.Save(png, Drawing.Imaging.ImageFormat.Png)
                                                          Return png.ToArray
                                                      End Function).ToArray
    End Function

    <Fact>
    Public Sub Printed_list_draws_the_records_of_the_range_with_the_channel_units()
        Open_Fresh()
        Execute("INSERT INTO ChannelInfoValueTypeAnalog (ChannelInfo_id) VALUES (0)")
        Dim channel = CInt(Scalar("SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=@p0", Add_Logger("Logger", "SN-1", 1)))
        Execute("UPDATE ChannelInfo SET Enabled=1, ValueType=1 WHERE id=@p0", channel)
        Execute("UPDATE ChannelInfoValueTypeAnalog SET UnitsDescription='kPa' WHERE ChannelInfo_id=@p0", channel)
        ' 13:00 lies after the 12:00 end of the printed range.
        For Each time In {#1/1/2026 10:00:00 AM#, #1/1/2026 11:00:00 AM#, #1/1/2026 1:00:00 PM#}
            Execute("INSERT INTO ChannelRecordsValueTypeAnalog (ChannelInfo_id, RecordTimeStamp, RecordValue) VALUES (@p0, @p1, 1.5)", channel, time)
        Next

        Using form As New Form_List
            form.Show()
            ' The row gives a display name and the channel id as text; the printed list covers the
            ' channels in this grid.
            form.Grid_List.Rows.Add("Logger - Channel", channel.ToString)
            Dim pages = Print_Pages(form, #1/1/2026 9:00:00 AM#, #1/1/2026 12:00:00 PM#)
            ' One channel with two records in range fits on a single page.
            Assert.Single(pages)

            Execute("DELETE FROM ChannelRecordsValueTypeAnalog WHERE RecordTimeStamp=@p0", #1/1/2026 1:00:00 PM#)
            ' Deleting the 13:00 record leaves the pages identical, which shows that records
            ' outside the range were never drawn.
            Assert.Equal(pages, Print_Pages(form, #1/1/2026 9:00:00 AM#, #1/1/2026 12:00:00 PM#))
            Execute("UPDATE ChannelRecordsValueTypeAnalog SET RecordValue=2.5 WHERE RecordTimeStamp=@p0", #1/1/2026 11:00:00 AM#)
            Dim changed_value = Print_Pages(form, #1/1/2026 9:00:00 AM#, #1/1/2026 12:00:00 PM#)
            ' Changing a value inside the range changes the drawing, so the records are read from
            ' the database for each job.
            Assert.NotEqual(pages, changed_value)
            Execute("UPDATE ChannelInfoValueTypeAnalog SET UnitsDescription='bar' WHERE ChannelInfo_id=@p0", channel)
            ' The units description is also read again at print time, so renaming it changes the
            ' page.
            Assert.NotEqual(changed_value, Print_Pages(form, #1/1/2026 9:00:00 AM#, #1/1/2026 12:00:00 PM#))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Print_after_a_preview_in_the_same_window_reaches_the_printer()
        Open_Fresh()
        Dim channel = CInt(Scalar("SELECT id FROM ChannelInfo WHERE DataLoggerInfo_id=@p0", Add_Logger("Logger", "SN-1", 1)))
        Using form As New Form_List
            form.Show()
            form.Grid_List.Rows.Add("Logger - Channel", channel.ToString)
            form.DateTimePicker_ListFromDate.Value = #1/1/2026#
            form.DateTimePicker_ListToDate.Value = #1/2/2026#
            Dim previews As New List(Of Boolean)
            Dim document = Print_Document(form)
            ' Each printed page adds whether it went to the preview or to the printer.
            AddHandler document.PrintPage, Sub() previews.Add(document.PrintController.IsPreview)

            On_Next_Dialog(Of PrintPreviewDialog)(Sub(dialog)
                                                      ' Refresh makes the preview draw its pages, which
                                                      ' runs the PrintPage handler, before the dialog is
                                                      ' closed.
                                                      dialog.Refresh()
                                                      dialog.Close()
                                                  End Sub)
            form.Button_print_preview.PerformClick()
            Assert.Equal({True}, previews)
            previews.Clear()
            ' The print dialog is accepted so the job goes to the printer; IsPreview must now be
            ' False, so the preview's controller is not left on the document.
            On_Next_Dialog(Of Form)(Sub(dialog) dialog.AcceptButton.PerformClick(), "DialogForm")
            form.Button_print_print.PerformClick()
            Assert.Equal({False}, previews)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A_job_cut_short_leaves_the_next_one_whole()
        Open_Fresh()
        Dim logger = Add_Logger("Logger", "SN-1", 2)
        Using form As New Form_List
            form.Show()
            ' The logger's two channel ids come back joined by commas and are split into one grid
            ' row each.
            For Each channel In Scalar("SELECT group_concat(id) FROM ChannelInfo WHERE DataLoggerInfo_id=@p0", logger).Split(","c)
                Execute("UPDATE ChannelInfo SET Enabled=1, ValueType=1 WHERE id=@p0", channel)
                form.Grid_List.Rows.Add("Logger - Channel " & channel, channel)
            Next
            Dim whole = Print_Pages(form, #1/1/2026#, #1/2/2026#)
            ' Each channel prints on its own page.
            Assert.Equal(2, whole.Length)

            ' Setting Cancel in PrintPage stops the job after the current page, so the cut job
            ' gives one page.
            Dim cancel As PrintPageEventHandler = Sub(sender, e) e.Cancel = True
            AddHandler Print_Document(form).PrintPage, cancel
            Assert.Single(Print_Pages(form, #1/1/2026#, #1/2/2026#))
            RemoveHandler Print_Document(form).PrintPage, cancel
            ' With the handler removed, the next job must print both pages exactly as before, so
            ' no page position or state from the cancelled job carries over.
            Assert.Equal(whole, Print_Pages(form, #1/1/2026#, #1/2/2026#))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Print_list_prints_the_visible_columns_of_its_grid()
        Open_Fresh()
        ' AllowUserToAddRows is False so neither grid has the empty new row; the two grids differ
        ' only by the hidden id column.
        Dim shown As New DataGridView With {.AllowUserToAddRows = False}, hidden As New DataGridView With {.AllowUserToAddRows = False}
        shown.Columns.Add("Name", "Name")
        shown.Columns.Add("UnitSN", "Serial number")
        hidden.Columns.Add("id", "Id")
        hidden.Columns.Add("Name", "Name")
        hidden.Columns.Add("UnitSN", "Serial number")
        hidden.Columns(0).Visible = False
        shown.Rows.Add("Cold room", "SN-1")
        hidden.Rows.Add("7", "Cold room", "SN-1")

        Using form As New Form_Print_Lists With {.DataGrid_to_use = shown}
            form.Show()
            Dim pages = Print_Pages(form)
            form.DataGrid_to_use = hidden
            ' Equal pages show that the hidden column is not printed and that the visible ones are
            ' laid out as in the grid without it.
            Assert.Equal(pages, Print_Pages(form))
            form.Close()
        End Using
    End Sub
End Class
