<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_List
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_List))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox_ListProperties = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox_Title = New System.Windows.Forms.RichTextBox()
        Me.GroupBox_ChannelSelection = New System.Windows.Forms.GroupBox()
        Me.Grid_List = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button_Remove_All = New System.Windows.Forms.Button()
        Me.ImageList_sz16 = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView_List = New System.Windows.Forms.TreeView()
        Me.Button_Remove_Sel = New System.Windows.Forms.Button()
        Me.GroupBox_TimePeriod = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker_ListToDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_ListToTime = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker_ListFromDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_ListFromTime = New System.Windows.Forms.DateTimePicker()
        Me.Button_Return = New System.Windows.Forms.Button()
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_print_print = New System.Windows.Forms.Button()
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_print_preview = New System.Windows.Forms.Button()
        Me.Button_print_page_setup = New System.Windows.Forms.Button()
        Me.GroupBox_ListProperties.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox_ChannelSelection.SuspendLayout()
        CType(Me.Grid_List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_TimePeriod.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_ListProperties
        '
        Me.GroupBox_ListProperties.Controls.Add(Me.GroupBox6)
        Me.GroupBox_ListProperties.Controls.Add(Me.GroupBox_ChannelSelection)
        resources.ApplyResources(Me.GroupBox_ListProperties, "GroupBox_ListProperties")
        Me.GroupBox_ListProperties.Name = "GroupBox_ListProperties"
        Me.GroupBox_ListProperties.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RichTextBox_Title)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'RichTextBox_Title
        '
        resources.ApplyResources(Me.RichTextBox_Title, "RichTextBox_Title")
        Me.RichTextBox_Title.Name = "RichTextBox_Title"
        '
        'GroupBox_ChannelSelection
        '
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Grid_List)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Label2)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.PictureBox2)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Label1)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.PictureBox1)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Button_Remove_All)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.TreeView_List)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Button_Remove_Sel)
        resources.ApplyResources(Me.GroupBox_ChannelSelection, "GroupBox_ChannelSelection")
        Me.GroupBox_ChannelSelection.Name = "GroupBox_ChannelSelection"
        Me.GroupBox_ChannelSelection.TabStop = False
        '
        'Grid_List
        '
        Me.Grid_List.AllowUserToAddRows = False
        Me.Grid_List.AllowUserToDeleteRows = False
        Me.Grid_List.AllowUserToResizeColumns = False
        Me.Grid_List.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid_List.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid_List.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid_List.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid_List.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Grid_List, "Grid_List")
        Me.Grid_List.MultiSelect = False
        Me.Grid_List.Name = "Grid_List"
        Me.Grid_List.ReadOnly = True
        Me.Grid_List.RowHeadersVisible = False
        Me.Grid_List.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Button_Remove_All
        '
        resources.ApplyResources(Me.Button_Remove_All, "Button_Remove_All")
        Me.Button_Remove_All.ImageList = Me.ImageList_sz16
        Me.Button_Remove_All.Name = "Button_Remove_All"
        Me.Button_Remove_All.UseVisualStyleBackColor = True
        '
        'ImageList_sz16
        '
        Me.ImageList_sz16.ImageStream = CType(resources.GetObject("ImageList_sz16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_sz16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_sz16.Images.SetKeyName(0, "ok2.png")
        Me.ImageList_sz16.Images.SetKeyName(1, "cancel.png")
        Me.ImageList_sz16.Images.SetKeyName(2, "remove-icon-th.png")
        Me.ImageList_sz16.Images.SetKeyName(3, "plus-icon-th.png")
        Me.ImageList_sz16.Images.SetKeyName(4, "check1.png")
        '
        'TreeView_List
        '
        resources.ApplyResources(Me.TreeView_List, "TreeView_List")
        Me.TreeView_List.Name = "TreeView_List"
        '
        'Button_Remove_Sel
        '
        resources.ApplyResources(Me.Button_Remove_Sel, "Button_Remove_Sel")
        Me.Button_Remove_Sel.ImageList = Me.ImageList_sz16
        Me.Button_Remove_Sel.Name = "Button_Remove_Sel"
        Me.Button_Remove_Sel.UseVisualStyleBackColor = True
        '
        'GroupBox_TimePeriod
        '
        Me.GroupBox_TimePeriod.Controls.Add(Me.GroupBox3)
        Me.GroupBox_TimePeriod.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.GroupBox_TimePeriod, "GroupBox_TimePeriod")
        Me.GroupBox_TimePeriod.Name = "GroupBox_TimePeriod"
        Me.GroupBox_TimePeriod.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DateTimePicker_ListToDate)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker_ListToTime)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'DateTimePicker_ListToDate
        '
        resources.ApplyResources(Me.DateTimePicker_ListToDate, "DateTimePicker_ListToDate")
        Me.DateTimePicker_ListToDate.Name = "DateTimePicker_ListToDate"
        '
        'DateTimePicker_ListToTime
        '
        Me.DateTimePicker_ListToTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.DateTimePicker_ListToTime, "DateTimePicker_ListToTime")
        Me.DateTimePicker_ListToTime.Name = "DateTimePicker_ListToTime"
        Me.DateTimePicker_ListToTime.ShowUpDown = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DateTimePicker_ListFromDate)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker_ListFromTime)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'DateTimePicker_ListFromDate
        '
        resources.ApplyResources(Me.DateTimePicker_ListFromDate, "DateTimePicker_ListFromDate")
        Me.DateTimePicker_ListFromDate.Name = "DateTimePicker_ListFromDate"
        '
        'DateTimePicker_ListFromTime
        '
        Me.DateTimePicker_ListFromTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.DateTimePicker_ListFromTime, "DateTimePicker_ListFromTime")
        Me.DateTimePicker_ListFromTime.Name = "DateTimePicker_ListFromTime"
        Me.DateTimePicker_ListFromTime.ShowUpDown = True
        '
        'Button_Return
        '
        resources.ApplyResources(Me.Button_Return, "Button_Return")
        Me.Button_Return.ImageList = Me.ImageList_sz20
        Me.Button_Return.Name = "Button_Return"
        Me.Button_Return.UseVisualStyleBackColor = True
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
        'Button_print_print
        '
        Me.Button_print_print.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_print_print, "Button_print_print")
        Me.Button_print_print.ImageList = Me.ImageList3
        Me.Button_print_print.Name = "Button_print_print"
        Me.Button_print_print.UseVisualStyleBackColor = True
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
        'Button_print_preview
        '
        Me.Button_print_preview.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_print_preview, "Button_print_preview")
        Me.Button_print_preview.ImageList = Me.ImageList3
        Me.Button_print_preview.Name = "Button_print_preview"
        Me.Button_print_preview.UseVisualStyleBackColor = True
        '
        'Button_print_page_setup
        '
        Me.Button_print_page_setup.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_print_page_setup, "Button_print_page_setup")
        Me.Button_print_page_setup.ImageList = Me.ImageList3
        Me.Button_print_page_setup.Name = "Button_print_page_setup"
        Me.Button_print_page_setup.UseVisualStyleBackColor = True
        '
        'Form_List
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button_print_print)
        Me.Controls.Add(Me.Button_print_preview)
        Me.Controls.Add(Me.Button_print_page_setup)
        Me.Controls.Add(Me.GroupBox_TimePeriod)
        Me.Controls.Add(Me.Button_Return)
        Me.Controls.Add(Me.GroupBox_ListProperties)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form_List"
        Me.GroupBox_ListProperties.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox_ChannelSelection.ResumeLayout(False)
        CType(Me.Grid_List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_TimePeriod.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_ListProperties As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_TimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker_ListToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_ListToTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker_ListFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_ListFromTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox_ChannelSelection As System.Windows.Forms.GroupBox
    Friend WithEvents Grid_List As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Remove_All As System.Windows.Forms.Button
    Friend WithEvents TreeView_List As System.Windows.Forms.TreeView
    Friend WithEvents Button_Remove_Sel As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz16 As System.Windows.Forms.ImageList
    Friend WithEvents Button_Return As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz20 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox_Title As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_print_print As System.Windows.Forms.Button
    Friend WithEvents Button_print_preview As System.Windows.Forms.Button
    Friend WithEvents Button_print_page_setup As System.Windows.Forms.Button
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
