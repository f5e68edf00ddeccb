''' <summary>
''' The caller fills RA_Grid with one row per user (number, recipient 1, recipient 2), shows the
''' form and reads the rows back when Frm_RemoteAlarm_User_Response is 1.
''' </summary>
Public Class Form_Remote_Alarming
    Public Frm_RemoteAlarm_User_Response As Integer

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Frm_RemoteAlarm_User_Response = 1
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Frm_RemoteAlarm_User_Response = 2
        Me.Close()
    End Sub
End Class
