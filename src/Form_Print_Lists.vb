Public Class Form_Print_Lists

    Public DataGrid_to_use As DataGridView
    Private WithEvents PrintDoc1 As New Printing.PrintDocument
    Private PageSetupdlg As New PageSetupDialog
    Friend WithEvents PrintPreviewdlg As New PrintPreviewDialog
    Friend WithEvents Printdlg As New PrintDialog

    Private Sub Form_Print_Lists_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '############print#####VB.Net##########################################################################################################################

        'Set Page orientation to landscape
        PrintDoc1.DefaultPageSettings.Landscape = True

        'Hook up dialogs with print document.
        PageSetupdlg.Document = PrintDoc1
        ' All dialogs share PrintDoc1, so the landscape setting and the margins from page setup
        ' also apply to preview and print.
        PrintPreviewdlg.Document = PrintDoc1
        Printdlg.Document = PrintDoc1

        Printdlg.AllowPrintToFile = False
        ' PrintPage always runs from the first record, so page ranges are not offered.
        Printdlg.AllowSomePages = False

    End Sub

    Private Sub Button_print_page_setup_Click(sender As Object, e As EventArgs) Handles Button_print_page_setup.Click
        '############print#####VB.Net#############################################################################################################

        Try
            PageSetupdlg.ShowDialog()
        Catch ex As Exception
            MsgBox(Multilang_Message(192) & " " & ex.Message, _
            MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Multilang_Message(86))
        End Try

    End Sub

    Private Sub Button_print_preview_Click(sender As Object, e As EventArgs) Handles Button_print_preview.Click
        '############print#####VB.Net##########################################################################################################################

        ' Mono's preview and print dialogs leave their print controller on the document; the one
        ' there before is put back, so the next preview or print makes its own kind of pages.
        Dim controller = PrintDoc1.PrintController
        Try
            'Call this method to display a print preview.
            PrintPreviewdlg.ShowDialog()
        Catch ex As Exception
            MsgBox(Multilang_Message(193) & " " & ex.Message, _
            MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Multilang_Message(86))
        End Try
        PrintDoc1.PrintController = controller

    End Sub

    Private Sub Button_print_print_Click(sender As Object, e As EventArgs) Handles Button_print_print.Click
        '############print#####VB.Net##########################################################################################################################

        Dim controller = PrintDoc1.PrintController
        Try

            'Call this method to print the document.
            If Printdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' PrintPage is raised again for as long as it sets HasMorePages.
                PrintDoc1.Print()
            End If

        Catch ex As Exception
            MsgBox(Multilang_Message(193) & " " & ex.Message, _
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Multilang_Message(86))
        End Try
        PrintDoc1.PrintController = controller

    End Sub

    Private Sub Button_Return_Click(sender As Object, e As EventArgs) Handles Button_Return.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set by BeginPrint, so a job that was cancelled or failed partway does not carry its row and
    ''' page into the next one.
    ''' </summary>
    Private fNewPrintJob As Boolean

    Private Sub PrintDoc1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDoc1.BeginPrint
        fNewPrintJob = True
    End Sub

    Private Sub PrintDoc1_PrintPage(ByVal sender As System.Object,
                                         ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                                         Handles PrintDoc1.PrintPage
        '############print#####VB.Net##########################################################################################################################

        'Read listData line by line, and print it out.

        Static fPrintStarted As Boolean = False
        Static intCurrentRow As Integer
        Static intPageNo As Integer

        Static fFirstPage As Boolean
        Static intMaxRowsPerPage As Integer
        Static SingleCellWidth() As SizeF
        Static intColumn As Integer
        ' The grid indexes of the visible columns, in order; print column j is grid column
        ' VisibleColumns(j).
        Static VisibleColumns As New List(Of Integer)

        Dim cell As Rectangle
        cell = Rectangle.Empty

        Dim drawFormat As New StringFormat

        If Not fPrintStarted Or fNewPrintJob Then
            fPrintStarted = True
            fNewPrintJob = False
            intCurrentRow = 0
            intPageNo = 1
            fFirstPage = True
        End If

        'Draw cell's alignment is center of line by default.
        drawFormat.FormatFlags = StringFormatFlags.NoWrap
        drawFormat.Trimming = StringTrimming.EllipsisCharacter
        drawFormat.LineAlignment = StringAlignment.Center



        Dim leftMargin As Object = e.MarginBounds.X
        Dim topMargin As Object = e.MarginBounds.Y
        Dim PageHeader As String

        Dim fontH As Single
        Dim drawHeaderFont As New Font(Me.Font.SystemFontName, Me.Font.Size + 2, FontStyle.Bold)

        'Draw header in the first line.
        PageHeader = RichTextBox_Title.Text
        cell.X = CInt(leftMargin)
        cell.Y = CInt(topMargin)
        cell.Width = e.MarginBounds.Width
        fontH = e.Graphics.MeasureString("X", drawHeaderFont).Height
        cell.Height = fontH
        e.Graphics.FillRectangle(Brushes.LightGray, cell)
        e.Graphics.DrawRectangle(Pens.DarkGray, cell)

        drawFormat.Alignment = StringAlignment.Center
        e.Graphics.DrawString(PageHeader, drawHeaderFont, Brushes.Black, cell, drawFormat)


        'Calculate each column's width in the first page.
        fontH = e.Graphics.MeasureString("X", Font).Height
        ' The grid starts two text lines below the top of the header bar.
        topMargin += fontH * 2

        leftMargin = e.MarginBounds.X
        If fFirstPage Then

            fFirstPage = False
            Erase SingleCellWidth


            VisibleColumns.Clear()
            For j As Integer = 0 To DataGrid_to_use.ColumnCount - 1
                If DataGrid_to_use.Columns(j).Visible Then VisibleColumns.Add(j)
            Next
            ' From here on intColumn is the last column index, not the column count.
            intColumn = VisibleColumns.Count - 1


            ReDim SingleCellWidth(intColumn) ' Redim ColWidth array.

            For j As Integer = 0 To intColumn

                SingleCellWidth(j) = New SizeF


            Next



            Dim totalcellwidth As Integer 'Calculate the total width of all columns.
            totalcellwidth = 0
            For j As Integer = 0 To intColumn

                totalcellwidth += DataGrid_to_use.Columns(VisibleColumns(j)).Width

            Next

            For j As Integer = 0 To intColumn

                'Calculate the brushes width(in percent of total) based on total brushes width.

                SingleCellWidth(j).Height = e.Graphics.MeasureString("XX/XX/XXXX XX:XX:XX XX", Me.Font).Height


                ' Scales each grid width to the margin width, less one unit per column, then adds
                ' that unit back. With widths 100, 200 and 100, a margin width of 1000 gives (1000
                ' - 3) = 997, so 200 * 997 / 400 + 1 = 499.5, and the three columns add up to
                ' exactly 1000.
                SingleCellWidth(j).Width = CSng(DataGrid_to_use.Columns(VisibleColumns(j)).Width) * (e.MarginBounds.Width - (intColumn + 1)) / totalcellwidth
                SingleCellWidth(j).Width += 1
                ' level of decrementing column height and width to reach near original documentprint size 
                SingleCellWidth(j).Height += 1

            Next

            fontH = e.Graphics.MeasureString("X", Me.Font).Height * 2


            'Documentprint maxcells per page based on the first page.
            Dim usableHeight As Single
            ' Leaves room for the header area above and two text lines for the page number below.
            usableHeight = e.MarginBounds.Height - (CSng(topMargin) - e.MarginBounds.Y + fontH)
            ' Integer division gives whole lines, minus one for the heading line. With 500 usable
            ' height and 20 per line: 500 \ 20 - 1 = 24, so the page has the heading line plus 24
            ' records.
            intMaxRowsPerPage = CInt(usableHeight \ SingleCellWidth(0).Height - 1)

        End If

        Dim lineIndex, col, prevCol As Integer

        For col = 0 To intColumn
            ' Define current cell's height and width.
            cell.Height = SingleCellWidth(col).Height
            cell.Width = SingleCellWidth(col).Width


            cell.X = CInt(leftMargin)
            For prevCol = 0 To col - 1
                cell.X += SingleCellWidth(prevCol).Width

            Next

            cell.Y = CInt(topMargin)
            ' The rules are drawn for the full page height even when fewer records remain.
            For lineIndex = 0 To intMaxRowsPerPage
                If lineIndex = 0 Then e.Graphics.FillRectangle(Brushes.LightGray, cell)

                e.Graphics.DrawRectangle(Pens.DarkGray, cell)
                cell.Y += SingleCellWidth(col).Height

            Next
        Next
        Dim end_flag As Boolean
        end_flag = False

        cell.Y = CInt(topMargin)
        For lineIndex = 0 To intMaxRowsPerPage
            If lineIndex = 0 Then
                drawFormat.Alignment = StringAlignment.Center

            ElseIf lineIndex = 1 Then
                drawFormat.Alignment = StringAlignment.Near


            End If

            For col = 0 To intColumn
                'Calculate text's location in the cell.
                cell.Height = SingleCellWidth(col).Height
                cell.Width = SingleCellWidth(col).Width


                cell.X = CInt(leftMargin)

                For prevCol = 0 To col - 1
                    cell.X += SingleCellWidth(prevCol).Width

                Next


                'Draw text in cells.
                If lineIndex = 0 Then
                    e.Graphics.DrawString(DataGrid_to_use.Columns(VisibleColumns(col)).HeaderText, Me.Font,
                                      Brushes.Black, cell, drawFormat)
                Else
                    e.Graphics.DrawString(DataGrid_to_use.Item(VisibleColumns(col), intCurrentRow).Value.ToString, Me.Font,
                                       Brushes.Black, cell, drawFormat)

                End If
            Next

            cell.Y += SingleCellWidth(0).Height
            If lineIndex > 0 Then intCurrentRow += 1

            ' With an empty grid this is true right after the heading line, so one page with
            ' headings only is printed.
            If intCurrentRow >= DataGrid_to_use.RowCount Then ' printing of grid completed. No more rows to print
                end_flag = True

                Exit For

            End If
        Next

        If end_flag Then
            ' Resetting this lets the next preview or print start again at row 0 and page 1, and
            ' measure the columns afresh.
            fPrintStarted = False
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

        'Print page numbering at the bottom of the page
        cell.Height = e.Graphics.MeasureString("X", Me.Font).Height
        leftMargin = e.MarginBounds.X
        topMargin = e.MarginBounds.Y + e.MarginBounds.Height - cell.Height
        cell.X = CInt(leftMargin)
        cell.Y = CInt(topMargin)
        cell.Width = e.MarginBounds.Width
        drawFormat.Alignment = StringAlignment.Center
        e.Graphics.DrawString(Multilang_Message(201) & " " & intPageNo.ToString, Me.Font,
                           Brushes.Black, cell, drawFormat)

        ' Counted after drawing, so the first page shows 1.
        intPageNo += 1
        drawHeaderFont.Dispose()
        drawFormat.Dispose()

    End Sub

End Class
