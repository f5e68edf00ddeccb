<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Print_Lists
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Print_Lists))
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox_Title = New System.Windows.Forms.RichTextBox()
        Me.Button_Return = New System.Windows.Forms.Button()
        Me.Button_print_print = New System.Windows.Forms.Button()
        Me.Button_print_preview = New System.Windows.Forms.Button()
        Me.Button_print_page_setup = New System.Windows.Forms.Button()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "document-print-preview-th.png")
        Me.ImageList3.Images.SetKeyName(1, "document-print-th.png")
        Me.ImageList3.Images.SetKeyName(2, "document-properties-th.png")
        Me.ImageList3.Images.SetKeyName(3, "doc-title.png")
        Me.ImageList3.Images.SetKeyName(4, "documnet-save-th.png")
        Me.ImageList3.Images.SetKeyName(5, "edit-copy-th.png")
        '
        'ImageList_sz20
        '
        Me.ImageList_sz20.ImageStream = CType(resources.GetObject("ImageList_sz20.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_sz20.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_sz20.Images.SetKeyName(0, "ok2.png")
        Me.ImageList_sz20.Images.SetKeyName(1, "cancel.png")
        Me.ImageList_sz20.Images.SetKeyName(2, "remove-icon-th.png")
        Me.ImageList_sz20.Images.SetKeyName(3, "plus-icon-th.png")
        Me.ImageList_sz20.Images.SetKeyName(4, "check1.png")
        Me.ImageList_sz20.Images.SetKeyName(5, "1194994554718174540filesave.svg.thumb.png")
        Me.ImageList_sz20.Images.SetKeyName(6, "reset-2-color-th.png")
        Me.ImageList_sz20.Images.SetKeyName(7, "13498058381938458744Back Button.svg.thumb.png")
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.RichTextBox_Title)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'RichTextBox_Title
        '
        resources.ApplyResources(Me.RichTextBox_Title, "RichTextBox_Title")
        Me.RichTextBox_Title.Name = "RichTextBox_Title"
        '
        'Button_Return
        '
        resources.ApplyResources(Me.Button_Return, "Button_Return")
        Me.Button_Return.ImageList = Me.ImageList_sz20
        Me.Button_Return.Name = "Button_Return"
        Me.Button_Return.UseVisualStyleBackColor = True
        '
        'Button_print_print
        '
        resources.ApplyResources(Me.Button_print_print, "Button_print_print")
        Me.Button_print_print.FlatAppearance.BorderSize = 0
        Me.Button_print_print.ImageList = Me.ImageList3
        Me.Button_print_print.Name = "Button_print_print"
        Me.Button_print_print.UseVisualStyleBackColor = True
        '
        'Button_print_preview
        '
        resources.ApplyResources(Me.Button_print_preview, "Button_print_preview")
        Me.Button_print_preview.FlatAppearance.BorderSize = 0
        Me.Button_print_preview.ImageList = Me.ImageList3
        Me.Button_print_preview.Name = "Button_print_preview"
        Me.Button_print_preview.UseVisualStyleBackColor = True
        '
        'Button_print_page_setup
        '
        resources.ApplyResources(Me.Button_print_page_setup, "Button_print_page_setup")
        Me.Button_print_page_setup.FlatAppearance.BorderSize = 0
        Me.Button_print_page_setup.ImageList = Me.ImageList3
        Me.Button_print_page_setup.Name = "Button_print_page_setup"
        Me.Button_print_page_setup.UseVisualStyleBackColor = True
        '
        'Form_Print_Lists
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Button_Return)
        Me.Controls.Add(Me.Button_print_print)
        Me.Controls.Add(Me.Button_print_preview)
        Me.Controls.Add(Me.Button_print_page_setup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_Print_Lists"
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents Button_print_print As System.Windows.Forms.Button
    Friend WithEvents Button_print_preview As System.Windows.Forms.Button
    Friend WithEvents Button_print_page_setup As System.Windows.Forms.Button
    Friend WithEvents Button_Return As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz20 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox_Title As System.Windows.Forms.RichTextBox
End Class
