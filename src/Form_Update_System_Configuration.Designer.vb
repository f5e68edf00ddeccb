<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Update_System_Configuration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Update_System_Configuration))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_USB = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_usb_vcomport = New System.Windows.Forms.ComboBox()
        Me.TabPage_RS232 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_rs232_baudrate = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_rs232_port = New System.Windows.Forms.ComboBox()
        Me.TabPage_TCP = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox_port = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ip_address = New System.Windows.Forms.TextBox()
        Me.GroupBox_parameters = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_installed_systems = New System.Windows.Forms.ComboBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ProgressBar_status = New System.Windows.Forms.ProgressBar()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label_status = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_Connect = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage_USB.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage_RS232.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage_TCP.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox_parameters.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage_USB)
        Me.TabControl1.Controls.Add(Me.TabPage_RS232)
        Me.TabControl1.Controls.Add(Me.TabPage_TCP)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage_USB
        '
        resources.ApplyResources(Me.TabPage_USB, "TabPage_USB")
        Me.TabPage_USB.Controls.Add(Me.GroupBox3)
        Me.TabPage_USB.Name = "TabPage_USB"
        Me.TabPage_USB.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.ComboBox_usb_vcomport)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'ComboBox_usb_vcomport
        '
        resources.ApplyResources(Me.ComboBox_usb_vcomport, "ComboBox_usb_vcomport")
        Me.ComboBox_usb_vcomport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_usb_vcomport.FormattingEnabled = True
        Me.ComboBox_usb_vcomport.Name = "ComboBox_usb_vcomport"
        '
        'TabPage_RS232
        '
        resources.ApplyResources(Me.TabPage_RS232, "TabPage_RS232")
        Me.TabPage_RS232.Controls.Add(Me.GroupBox2)
        Me.TabPage_RS232.Controls.Add(Me.GroupBox1)
        Me.TabPage_RS232.Name = "TabPage_RS232"
        Me.TabPage_RS232.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.ComboBox_rs232_baudrate)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'ComboBox_rs232_baudrate
        '
        resources.ApplyResources(Me.ComboBox_rs232_baudrate, "ComboBox_rs232_baudrate")
        Me.ComboBox_rs232_baudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_rs232_baudrate.FormattingEnabled = True
        Me.ComboBox_rs232_baudrate.Name = "ComboBox_rs232_baudrate"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.ComboBox_rs232_port)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ComboBox_rs232_port
        '
        resources.ApplyResources(Me.ComboBox_rs232_port, "ComboBox_rs232_port")
        Me.ComboBox_rs232_port.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_rs232_port.FormattingEnabled = True
        Me.ComboBox_rs232_port.Name = "ComboBox_rs232_port"
        '
        'TabPage_TCP
        '
        resources.ApplyResources(Me.TabPage_TCP, "TabPage_TCP")
        Me.TabPage_TCP.Controls.Add(Me.GroupBox5)
        Me.TabPage_TCP.Controls.Add(Me.GroupBox4)
        Me.TabPage_TCP.Name = "TabPage_TCP"
        Me.TabPage_TCP.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.TextBox_port)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'TextBox_port
        '
        resources.ApplyResources(Me.TextBox_port, "TextBox_port")
        Me.TextBox_port.Name = "TextBox_port"
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.TextBox_ip_address)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'TextBox_ip_address
        '
        resources.ApplyResources(Me.TextBox_ip_address, "TextBox_ip_address")
        Me.TextBox_ip_address.Name = "TextBox_ip_address"
        '
        'GroupBox_parameters
        '
        resources.ApplyResources(Me.GroupBox_parameters, "GroupBox_parameters")
        Me.GroupBox_parameters.Controls.Add(Me.GroupBox10)
        Me.GroupBox_parameters.Controls.Add(Me.GroupBox9)
        Me.GroupBox_parameters.Controls.Add(Me.GroupBox8)
        Me.GroupBox_parameters.Controls.Add(Me.RadioButton2)
        Me.GroupBox_parameters.Controls.Add(Me.RadioButton1)
        Me.GroupBox_parameters.Name = "GroupBox_parameters"
        Me.GroupBox_parameters.TabStop = False
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.TextBox4)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'TextBox4
        '
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.Name = "TextBox4"
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.TabControl1)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.ComboBox_installed_systems)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ComboBox_installed_systems
        '
        resources.ApplyResources(Me.ComboBox_installed_systems, "ComboBox_installed_systems")
        Me.ComboBox_installed_systems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_installed_systems.FormattingEnabled = True
        Me.ComboBox_installed_systems.Name = "ComboBox_installed_systems"
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ProgressBar_status
        '
        resources.ApplyResources(Me.ProgressBar_status, "ProgressBar_status")
        Me.ProgressBar_status.Name = "ProgressBar_status"
        Me.ProgressBar_status.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'GroupBox11
        '
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Controls.Add(Me.Label_status)
        Me.GroupBox11.Controls.Add(Me.ProgressBar_status)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'Label_status
        '
        resources.ApplyResources(Me.Label_status, "Label_status")
        Me.Label_status.Name = "Label_status"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.ImageList = Me.ImageList_sz20
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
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
        'Button_Connect
        '
        resources.ApplyResources(Me.Button_Connect, "Button_Connect")
        Me.Button_Connect.ImageList = Me.ImageList_sz20
        Me.Button_Connect.Name = "Button_Connect"
        Me.Button_Connect.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        Me.SerialPort1.ReadBufferSize = 32768
        '
        'Form_Update_System_Configuration
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button_Connect)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox_parameters)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Form_Update_System_Configuration"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_USB.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage_RS232.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage_TCP.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox_parameters.ResumeLayout(False)
        Me.GroupBox_parameters.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_RS232 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_USB As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_TCP As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_usb_vcomport As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_rs232_baudrate As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_rs232_port As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_ip_address As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_port As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_parameters As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_installed_systems As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar_status As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_status As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button_Connect As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz20 As System.Windows.Forms.ImageList
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
