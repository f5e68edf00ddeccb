''' <summary>
''' The caller fills ComboBox_rings_to_answer, sets the text boxes and ticks the boxes of the flags
''' that are on, shows the form and reads them back when Frm_PSTN_VM_1_User_Response is 1.
''' </summary>
Public Class Form_im_PSTN_VM_1_config
    Public Frm_PSTN_VM_1_User_Response As Integer

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Frm_PSTN_VM_1_User_Response = 1
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Frm_PSTN_VM_1_User_Response = 2
        Me.Close()
    End Sub
End Class
