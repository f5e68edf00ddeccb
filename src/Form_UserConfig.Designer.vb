<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_UserConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_UserConfig))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox_voice_call_retries = New System.Windows.Forms.ComboBox()
        Me.CheckBox_flg_cancel_vc = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_email2 = New System.Windows.Forms.TextBox()
        Me.TextBox_email1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Tel2 = New System.Windows.Forms.TextBox()
        Me.TextBox_Tel1 = New System.Windows.Forms.TextBox()
        Me.TextBox_VCPINretype = New System.Windows.Forms.TextBox()
        Me.TextBox_VCPIN = New System.Windows.Forms.TextBox()
        Me.TextBox_VCID = New System.Windows.Forms.TextBox()
        Me.TextBox_Passwordretype = New System.Windows.Forms.TextBox()
        Me.TextBox_Password = New System.Windows.Forms.TextBox()
        Me.TextBox_ID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.TextBox_Passwordretype)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.ComboBox_voice_call_retries)
        Me.GroupBox1.Controls.Add(Me.CheckBox_flg_cancel_vc)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox_email2)
        Me.GroupBox1.Controls.Add(Me.TextBox_email1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox_Tel2)
        Me.GroupBox1.Controls.Add(Me.TextBox_Tel1)
        Me.GroupBox1.Controls.Add(Me.TextBox_VCPINretype)
        Me.GroupBox1.Controls.Add(Me.TextBox_VCPIN)
        Me.GroupBox1.Controls.Add(Me.TextBox_VCID)
        Me.GroupBox1.Controls.Add(Me.TextBox_Password)
        Me.GroupBox1.Controls.Add(Me.TextBox_ID)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'ComboBox_voice_call_retries
        '
        resources.ApplyResources(Me.ComboBox_voice_call_retries, "ComboBox_voice_call_retries")
        Me.ComboBox_voice_call_retries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_voice_call_retries.FormattingEnabled = True
        Me.ComboBox_voice_call_retries.Name = "ComboBox_voice_call_retries"
        Me.ToolTip1.SetToolTip(Me.ComboBox_voice_call_retries, resources.GetString("ComboBox_voice_call_retries.ToolTip"))
        '
        'CheckBox_flg_cancel_vc
        '
        resources.ApplyResources(Me.CheckBox_flg_cancel_vc, "CheckBox_flg_cancel_vc")
        Me.CheckBox_flg_cancel_vc.Name = "CheckBox_flg_cancel_vc"
        Me.ToolTip1.SetToolTip(Me.CheckBox_flg_cancel_vc, resources.GetString("CheckBox_flg_cancel_vc.ToolTip"))
        Me.CheckBox_flg_cancel_vc.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'TextBox_email2
        '
        resources.ApplyResources(Me.TextBox_email2, "TextBox_email2")
        Me.TextBox_email2.Name = "TextBox_email2"
        Me.ToolTip1.SetToolTip(Me.TextBox_email2, resources.GetString("TextBox_email2.ToolTip"))
        '
        'TextBox_email1
        '
        resources.ApplyResources(Me.TextBox_email1, "TextBox_email1")
        Me.TextBox_email1.Name = "TextBox_email1"
        Me.ToolTip1.SetToolTip(Me.TextBox_email1, resources.GetString("TextBox_email1.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'TextBox_Tel2
        '
        resources.ApplyResources(Me.TextBox_Tel2, "TextBox_Tel2")
        Me.TextBox_Tel2.Name = "TextBox_Tel2"
        Me.ToolTip1.SetToolTip(Me.TextBox_Tel2, resources.GetString("TextBox_Tel2.ToolTip"))
        '
        'TextBox_Tel1
        '
        resources.ApplyResources(Me.TextBox_Tel1, "TextBox_Tel1")
        Me.TextBox_Tel1.Name = "TextBox_Tel1"
        Me.ToolTip1.SetToolTip(Me.TextBox_Tel1, resources.GetString("TextBox_Tel1.ToolTip"))
        '
        'TextBox_VCPINretype
        '
        resources.ApplyResources(Me.TextBox_VCPINretype, "TextBox_VCPINretype")
        Me.TextBox_VCPINretype.Name = "TextBox_VCPINretype"
        Me.ToolTip1.SetToolTip(Me.TextBox_VCPINretype, resources.GetString("TextBox_VCPINretype.ToolTip"))
        '
        'TextBox_VCPIN
        '
        resources.ApplyResources(Me.TextBox_VCPIN, "TextBox_VCPIN")
        Me.TextBox_VCPIN.Name = "TextBox_VCPIN"
        Me.ToolTip1.SetToolTip(Me.TextBox_VCPIN, resources.GetString("TextBox_VCPIN.ToolTip"))
        '
        'TextBox_VCID
        '
        resources.ApplyResources(Me.TextBox_VCID, "TextBox_VCID")
        Me.TextBox_VCID.Name = "TextBox_VCID"
        Me.ToolTip1.SetToolTip(Me.TextBox_VCID, resources.GetString("TextBox_VCID.ToolTip"))
        '
        'TextBox_Passwordretype
        '
        resources.ApplyResources(Me.TextBox_Passwordretype, "TextBox_Passwordretype")
        Me.TextBox_Passwordretype.Name = "TextBox_Passwordretype"
        Me.ToolTip1.SetToolTip(Me.TextBox_Passwordretype, resources.GetString("TextBox_Passwordretype.ToolTip"))
        '
        'TextBox_Password
        '
        resources.ApplyResources(Me.TextBox_Password, "TextBox_Password")
        Me.TextBox_Password.Name = "TextBox_Password"
        Me.ToolTip1.SetToolTip(Me.TextBox_Password, resources.GetString("TextBox_Password.ToolTip"))
        '
        'TextBox_ID
        '
        resources.ApplyResources(Me.TextBox_ID, "TextBox_ID")
        Me.TextBox_ID.Name = "TextBox_ID"
        Me.ToolTip1.SetToolTip(Me.TextBox_ID, resources.GetString("TextBox_ID.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ImageList = Me.ImageList_sz20
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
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
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.ImageList = Me.ImageList_sz20
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Form_UserConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_UserConfig"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Password As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_ID As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_VCPIN As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_VCID As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Passwordretype As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Tel2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Tel1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_VCPINretype As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_email2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_email1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_flg_cancel_vc As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList_sz20 As System.Windows.Forms.ImageList
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ComboBox_voice_call_retries As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
