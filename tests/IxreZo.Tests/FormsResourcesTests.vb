''' <summary>
''' Opens each form that Makers builds, with any properties it needs set first. Each form must show
''' a non-empty title, and every control, walked breadth first from the form into group boxes, must
''' have a positive size and lie wholly inside its parent's client area. A failure names the form
''' and the control.
''' </summary>
Public Class FormsResourcesTests

    ''' <summary>Each form as its caller makes it; the constructor loads the form's resources.</summary>
    Friend Shared ReadOnly Makers As Func(Of Form)() = {
        Function() New Form_List,
        Function() New Form_Graph,
        Function() New Form_Update_System_Configuration,
        Function() New Form_Cal_Points,
        Function() New Form_UserConfig With {.Frm_UserCfg_user_settings = New Form_Settings.System_user_settings With {.Tel_number = New String(1) {}, .Email_address = New String(1) {}}},
        Function() New Form_Print_Lists,
        Function() New Form_Schedule With {.Frm_Schedule_schedule_enabled = New Boolean(6, 1) {}, .Frm_Schedule_schedule = New Date(6, 1, 1) {}},
        Function() New frm_voice_description}

    <Fact>
    Public Sub Forms_show_with_their_texts_and_every_control_inside_its_container()
        Open_Fresh()
        For Each make In Makers
            Using form = make()
                form.Show()
                Assert.NotEqual("", form.Text)
                Dim controls As New Queue(Of Control)(form.Controls.Cast(Of Control))
                While controls.Count > 0
                    Dim c = controls.Dequeue()
                    ' Only GroupBox children are queued, so controls inside other containers such
                    ' as tab pages are not checked.
                    Assert.True(c.Parent.ClientRectangle.Contains(c.Bounds) AndAlso c.Width > 0 AndAlso c.Height > 0, form.Name & "." & c.Name)
                    If TypeOf c Is GroupBox Then
                        For Each child As Control In c.Controls : controls.Enqueue(child) : Next
                    End If
                End While
                form.Close()
            End Using
        Next
    End Sub
End Class
