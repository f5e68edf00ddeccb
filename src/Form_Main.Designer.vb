<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip_Main = New System.Windows.Forms.MenuStrip()
        Me.Menu_Configuration = New System.Windows.Forms.ToolStripMenuItem("Configuration")
        Me.Menu_New_Configuration = New System.Windows.Forms.ToolStripMenuItem("New configuration")
        Me.Menu_Read_Configuration = New System.Windows.Forms.ToolStripMenuItem("Read configuration from a data logger")
        Me.Menu_Load_Configuration = New System.Windows.Forms.ToolStripMenuItem("Load configuration from a file")
        Me.Menu_Records = New System.Windows.Forms.ToolStripMenuItem("Records")
        Me.Menu_Records_List = New System.Windows.Forms.ToolStripMenuItem("Records list")
        Me.Menu_Graph = New System.Windows.Forms.ToolStripMenuItem("Graph")
        Me.Menu_Print_List = New System.Windows.Forms.ToolStripMenuItem("Print list")
        Me.Menu_Data_Logger = New System.Windows.Forms.ToolStripMenuItem("Data logger")
        Me.Menu_Firmware_Update = New System.Windows.Forms.ToolStripMenuItem("Firmware update")
        Me.Grid_DataLoggers = New System.Windows.Forms.DataGridView()
        Me.Column_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_UnitSN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_AppFV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Connection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip_Main.SuspendLayout()
        CType(Me.Grid_DataLoggers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip_Main
        '
        Me.MenuStrip_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Configuration, Me.Menu_Records, Me.Menu_Data_Logger})
        Me.Menu_Configuration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_New_Configuration, Me.Menu_Read_Configuration, Me.Menu_Load_Configuration})
        Me.Menu_Records.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Records_List, Me.Menu_Graph, Me.Menu_Print_List})
        Me.Menu_Data_Logger.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Firmware_Update})
        '
        'Grid_DataLoggers
        '
        Me.Grid_DataLoggers.AllowUserToAddRows = False
        Me.Grid_DataLoggers.AllowUserToDeleteRows = False
        Me.Grid_DataLoggers.ReadOnly = True
        Me.Grid_DataLoggers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_DataLoggers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Name, Me.Column_UnitSN, Me.Column_AppFV, Me.Column_Connection})
        Me.Column_Name.HeaderText = "Name"
        Me.Column_Name.Width = 200
        Me.Column_UnitSN.HeaderText = "Serial number"
        Me.Column_UnitSN.Width = 120
        Me.Column_AppFV.HeaderText = "Application version"
        Me.Column_AppFV.Width = 120
        Me.Column_Connection.HeaderText = "Connection"
        Me.Column_Connection.Width = 260
        '
        'Form_Main
        '
        Me.ClientSize = New System.Drawing.Size(760, 400)
        Me.Controls.Add(Me.Grid_DataLoggers)
        Me.Controls.Add(Me.MenuStrip_Main)
        Me.MainMenuStrip = Me.MenuStrip_Main
        Me.Name = "Form_Main"
        Me.Text = "IxreZo"
        Me.MenuStrip_Main.ResumeLayout(False)
        CType(Me.Grid_DataLoggers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MenuStrip_Main As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_New_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Read_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Load_Configuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Records As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Records_List As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Graph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Print_List As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Logger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Firmware_Update As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Grid_DataLoggers As System.Windows.Forms.DataGridView
    Friend WithEvents Column_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_UnitSN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_AppFV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Connection As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
