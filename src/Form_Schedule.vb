''' <summary>
''' Edits a weekly schedule of daily time windows, one row per weekday, stored in public arrays that
''' the caller must dimension and fill before the form loads and reads after it closes. Selecting a
''' grid row copies that day's first two periods into four masked text boxes. Button1 parses the
''' boxes back into the arrays, Button2 disables the row, and Button6 and Button5 copy and paste a
''' whole day through a private buffer. Every change rebuilds the grid through Update_Schedule.
''' Button3 and Button4 record Ok or Cancel in Frm_Schedule_User_Response and close the form.
''' </summary>
Public Class Form_Schedule
    ' configurazione schedule accenzione pompa
    Public Frm_Schedule_schedule_enabled(,) As Boolean
    ''' <summary>
    ''' Indexed as (day, period, 0 for start or 1 for end); only the time part is shown or parsed.
    ''' </summary>
    Public Frm_Schedule_schedule(,,) As Date
    ''' <summary>
    ''' Holds MsgBoxResult.Ok or Cancel after a button closes the form, and stays 0 if the form is
    ''' closed any other way.
    ''' </summary>
    Public Frm_Schedule_User_Response As Integer

    ''' <summary>
    ''' One day's enabled flags and times, kept between a copy (Button6) and a paste (Button5).
    ''' </summary>
    Private CopyPaste_schedule_enabled() As Boolean
    Private CopyPaste_schedule(,) As Date

    ''' <summary>
    ''' Update_Schedule(0) builds the grid and selects Sunday; the UBound calls fail unless the
    ''' caller has already dimensioned the public arrays.
    ''' </summary>
    Private Sub Form_Schedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Update_Schedule(0)

        ReDim CopyPaste_schedule_enabled(UBound(Frm_Schedule_schedule_enabled, 2))
        For x = 0 To UBound(CopyPaste_schedule_enabled)
            CopyPaste_schedule_enabled(x) = False
        Next
        ' Sized to one day of the schedule: periods by the start/end pair.
        ReDim CopyPaste_schedule(UBound(Frm_Schedule_schedule, 2), UBound(Frm_Schedule_schedule, 3))

    End Sub
    ''' <summary>
    ''' Rebuilds all seven rows from the arrays on every call, so edits show only after a call; idx
    ''' must be 0 to 6.
    ''' </summary>
    Private Sub Update_Schedule(ByVal idx As Integer)
        ' riempio la griglia
        Dim col(2) As String

        Schedule_Grid.Rows.Clear()

        For x = 0 To 6
            ' With Sunday as first day, x = 0 gives Sunday's name, so array day 0 is Sunday and
            ' day 6 is Saturday.
            col(0) = WeekdayName(x + 1, , FirstDayOfWeek.Sunday)
            For y = 1 To Schedule_Periods_Per_Day_max_count
                ' y is the grid column because col(0) holds the day name, so y - 1 is the period
                ' index; a disabled period shows an empty cell.
                If (Frm_Schedule_schedule_enabled(x, y - 1)) Then
                    col(y) = Frm_Schedule_schedule(x, y - 1, 0).ToString("HH:mm:ss") & " -> " & _
                                   Frm_Schedule_schedule(x, y - 1, 1).ToString("HH:mm:ss")
                Else
                    col(y) = ""
                End If
            Next
            Schedule_Grid.Rows.Add(col)
        Next

        ' selezione riga iniziale
        Schedule_Grid.Rows(idx).Selected = True

    End Sub
    ''' <summary>
    ''' Also fires while Update_Schedule clears, adds and selects rows, which keeps the boxes in
    ''' step with the rebuilt grid.
    ''' </summary>
    Private Sub Schedule_Grid_SelectionChanged(sender As Object, e As EventArgs) Handles Schedule_Grid.SelectionChanged
        ' selezione cambiata
        If (Schedule_Grid.SelectedRows.Count > 0) Then
            If (Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 0)) Then
                MaskedTextBox_Period0_From.Text = Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 0, 0).ToString("HH:mm:ss")
                MaskedTextBox_Period0_To.Text = Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 0, 1).ToString("HH:mm:ss")
            Else
                MaskedTextBox_Period0_From.Clear()
                MaskedTextBox_Period0_To.Clear()
            End If
            If (Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 1)) Then
                MaskedTextBox_Period1_From.Text = Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 1, 0).ToString("HH:mm:ss")
                MaskedTextBox_Period1_To.Text = Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 1, 1).ToString("HH:mm:ss")
            Else
                MaskedTextBox_Period1_From.Clear()
                MaskedTextBox_Period1_To.Clear()
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' aggiorno riga schedule
        Dim user_date As Date, user_date_2 As Date
        If (Schedule_Grid.SelectedRows.Count > 0) Then
            ' A period is enabled only if both boxes parse exactly as HH:mm:ss and the end is not
            ' before the start; 08:00:00 to 08:00:00 passes, 08:00:00 to 07:59:59 fails.
            If (Date.TryParseExact(MaskedTextBox_Period0_From.Text, "HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, user_date) AndAlso _
                Date.TryParseExact(MaskedTextBox_Period0_To.Text, "HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, user_date_2) AndAlso _
                Date.Compare(user_date_2, user_date) >= 0) Then
                Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 0) = True
                Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 0, 0) = user_date
                Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 0, 1) = user_date_2
            Else
                ' Any failure, including empty boxes, disables the period; its previous times stay
                ' in the array but are no longer shown.
                Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 0) = False
            End If
            If (Date.TryParseExact(MaskedTextBox_Period1_From.Text, "HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, user_date) AndAlso _
                Date.TryParseExact(MaskedTextBox_Period1_To.Text, "HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, user_date_2) AndAlso _
                Date.Compare(user_date_2, user_date) >= 0) Then
                Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 1) = True
                Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 1, 0) = user_date
                Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, 1, 1) = user_date_2
            Else
                Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 1) = False
            End If

            ' Selection moves to the next day so successive days can be entered in turn, and it
            ' stays on Saturday (row 6).
            Dim idx As Integer = Schedule_Grid.SelectedRows(0).Index
            If (idx < (Schedule_Grid.Rows.Count - 1)) Then idx += 1
            Update_Schedule(idx)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' cancello riga schedule
        If (Schedule_Grid.SelectedRows.Count > 0) Then
            ' Only the flags are cleared; the stored times remain and reappear if the period is
            ' re-enabled by a paste.
            Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 0) = False
            Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, 1) = False

            MaskedTextBox_Period0_From.Clear()
            MaskedTextBox_Period0_To.Clear()
            MaskedTextBox_Period1_From.Clear()
            MaskedTextBox_Period1_To.Clear()

            ' Keeps the same day selected, unlike saving or pasting, which advance to the next
            ' day.
            Update_Schedule(Schedule_Grid.SelectedRows(0).Index)

        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' OK pressed
        Frm_Schedule_User_Response = MsgBoxResult.Ok
        ' Closing a modal dialog does not dispose it, so the caller can still read the arrays.
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' cancel
        Frm_Schedule_User_Response = MsgBoxResult.Cancel
        ' Edits already written to the public arrays remain; only the response value tells the
        ' caller to ignore them.
        Me.Close()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' copia riga corrente in copypaste
        If (Schedule_Grid.SelectedRows.Count > 0) Then
            ' Copies every period of the day, disabled ones included, so a paste reproduces the
            ' row exactly.
            For x = 0 To UBound(Frm_Schedule_schedule, 2)
                CopyPaste_schedule_enabled(x) = Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, x)
                For y = 0 To UBound(Frm_Schedule_schedule, 3)
                    CopyPaste_schedule(x, y) = Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, x, y)
                Next
            Next
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' incolla copypaste in riga corrente e risalvo
        If (Schedule_Grid.SelectedRows.Count > 0) Then
            ' Before any copy, the buffer still holds its Load state, so pasting disables every
            ' period of the row.
            For x = 0 To UBound(Frm_Schedule_schedule, 2)
                Frm_Schedule_schedule_enabled(Schedule_Grid.SelectedRows(0).Index, x) = CopyPaste_schedule_enabled(x)
                For y = 0 To UBound(Frm_Schedule_schedule, 3)
                    Frm_Schedule_schedule(Schedule_Grid.SelectedRows(0).Index, x, y) = CopyPaste_schedule(x, y)
                Next
            Next

            Dim idx As Integer = Schedule_Grid.SelectedRows(0).Index
            ' Advancing after each paste lets one copied day be pasted down the following days
            ' with repeated clicks.
            If (idx < (Schedule_Grid.Rows.Count - 1)) Then idx += 1
            Update_Schedule(idx)

        End If
    End Sub
End Class
