''' <summary>
''' Lets the user edit a list of calibration pairs, each pairing a system value with a corrected
''' value. The caller fills Frm_Cal_Points_Calibration_Points and Frm_Cal_Points_Calpointcount
''' before showing the form, and reads them back after it closes. The array must already be
''' dimensioned by the caller, since the form never resizes it. The add and remove handlers change
''' only the array and the count, then call Update_Calpoints to rebuild the grid. Grid rows
''' therefore always match array indexes 0 to count-1. The closing buttons set
''' Frm_Cal_Points_User_Response.
''' </summary>
Public Class Form_Cal_Points
    Public Frm_Cal_Points_Calibration_Points() As Form_Settings.AI_cal_point
    Public Frm_Cal_Points_Calpointcount As Byte
    Public Frm_Cal_Points_User_Response As Integer

    Private Sub Form_Cal_Points_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'show cal points
        Update_Calpoints()
    End Sub

    Private Sub Update_Calpoints()
        'shows DB cal points
        Cal_Points_Grid.Rows.Clear()
        If Frm_Cal_Points_Calpointcount > 0 Then
            For n = 1 To Frm_Cal_Points_Calpointcount
                ' The first column is a 1-based position for display, while the array is 0-based,
                ' so row n shows element n-1.
                Cal_Points_Grid.Rows.Add(n, Frm_Cal_Points_Calibration_Points(n - 1).System_val, Frm_Cal_Points_Calibration_Points(n - 1).Corrected_val)
            Next
        End If

        'manage plus button
        If Frm_Cal_Points_Calpointcount >= Calibration_Points_max_count Then Button_Add_Calpoint.Enabled = False Else Button_Add_Calpoint.Enabled = True
    End Sub

#Region "ADD CAL POINT"
    ''' <summary>
    ''' New points are appended at the end and are never sorted.
    ''' </summary>
    Private Sub Button_Add_Calpoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Add_Calpoint.Click
        'user want to add new cal point , reading from boxes
        If IsNumeric(TextBox_Sysval.Text) And IsNumeric(TextBox_Correctedval.Text) Then
            'check if repeated 
            If Frm_Cal_Points_Calpointcount > 0 Then
                For n = 0 To Frm_Cal_Points_Calpointcount - 1
                    ' This is an exact Double comparison, so 5 and 5.0 count as a duplicate but
                    ' 5.0001 does not.
                    If Frm_Cal_Points_Calibration_Points(n).System_val = CDbl(TextBox_Sysval.Text) Then
                        MsgBox(Multilang_Message(131), MsgBoxStyle.Critical, Multilang_Message(86))
                        Exit Sub
                    End If
                Next
            End If
            'adding to buffer
            Frm_Cal_Points_Calpointcount += 1
            ' After the increment, count-1 is the new slot; for example, count 3 becomes 4 and the
            ' point is written to index 3. The add button is disabled at
            ' Calibration_Points_max_count, so the caller's array needs at least that many
            ' elements.
            Frm_Cal_Points_Calibration_Points(Frm_Cal_Points_Calpointcount - 1).System_val = CDbl(TextBox_Sysval.Text)
            Frm_Cal_Points_Calibration_Points(Frm_Cal_Points_Calpointcount - 1).Corrected_val = CDbl(TextBox_Correctedval.Text)
            Update_Calpoints()
        Else

            MsgBox(Multilang_Message(132), MsgBoxStyle.Critical, Multilang_Message(86))
            Exit Sub
        End If
    End Sub
#End Region

#Region "REMOVE CAL POINT"
    Private Sub Button_Remove_Sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove_Sel.Click
        'delete selected cal point
        If Cal_Points_Grid.SelectedRows.Count > 0 Then
            ' The grid row index equals the array index because Update_Calpoints adds rows in
            ' array order.
            If Cal_Points_Grid.SelectedRows.Item(0).Index = Frm_Cal_Points_Calpointcount - 1 Then
                'only decrease count
            Else
                'decrease position values 
                For n = Cal_Points_Grid.SelectedRows.Item(0).Index + 1 To Frm_Cal_Points_Calpointcount - 1
                    ' This shifts every later entry down by one. For example, removing index 1 of
                    ' 4 copies 2 to 1 and 3 to 2. The old copy left at index 3 falls outside the
                    ' new count and is ignored.
                    Frm_Cal_Points_Calibration_Points(n - 1) = Frm_Cal_Points_Calibration_Points(n)
                Next
            End If
            Frm_Cal_Points_Calpointcount -= 1
            Update_Calpoints()
        End If
    End Sub

    Private Sub Button_Remove_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove_All.Click
        'delete all cal points
        If Frm_Cal_Points_Calpointcount > 0 Then
            ' Only the count is reset; old entries stay in the array but are beyond the count, so
            ' nothing reads them.
            Frm_Cal_Points_Calpointcount = 0
            Update_Calpoints()
        End If
    End Sub
#End Region


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Closing a modal dialog keeps the instance, so the caller can still read the buffer, count
        ' and response; 1 marks the OK button.
        Frm_Cal_Points_User_Response = 1
        Me.Close()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' 2 lets the caller tell this button apart from Button4's 1.
        Frm_Cal_Points_User_Response = 2
        Me.Close()
    End Sub
End Class
