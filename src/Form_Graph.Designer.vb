<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Graph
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Graph))
        Me.GroupBox_GraphProperties = New System.Windows.Forms.GroupBox()
        Me.GroupBox_ChannelSelection = New System.Windows.Forms.GroupBox()
        Me.Grid_Graph = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button_Remove_All = New System.Windows.Forms.Button()
        Me.ImageList_sz16 = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView_Graph = New System.Windows.Forms.TreeView()
        Me.Button_Remove_Sel = New System.Windows.Forms.Button()
        Me.GroupBox_TimePeriod = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker_GraphToDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_GraphToTime = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker_GraphFromDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_GraphFromTime = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox_Appearance = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Grouped_Graphs_Count = New System.Windows.Forms.ComboBox()
        Me.CheckBox_Analog_Grouping_flag = New System.Windows.Forms.CheckBox()
        Me.GroupBox_Graph = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_Copy = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button_Set_Graph_Title = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button_print_print = New System.Windows.Forms.Button()
        Me.Button_print_preview = New System.Windows.Forms.Button()
        Me.Button_print_page_setup = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button_Graph_page_next = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_Graph_page_prev = New System.Windows.Forms.Button()
        Me.Chart_Graph = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_Return = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button_Next = New System.Windows.Forms.Button()
        Me.Button_Prev = New System.Windows.Forms.Button()
        Me.GroupBox_GraphProperties.SuspendLayout()
        Me.GroupBox_ChannelSelection.SuspendLayout()
        CType(Me.Grid_Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_TimePeriod.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox_Appearance.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox_Graph.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Chart_Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_GraphProperties
        '
        Me.GroupBox_GraphProperties.Controls.Add(Me.GroupBox_ChannelSelection)
        Me.GroupBox_GraphProperties.Controls.Add(Me.GroupBox_TimePeriod)
        Me.GroupBox_GraphProperties.Controls.Add(Me.GroupBox_Appearance)
        resources.ApplyResources(Me.GroupBox_GraphProperties, "GroupBox_GraphProperties")
        Me.GroupBox_GraphProperties.Name = "GroupBox_GraphProperties"
        Me.GroupBox_GraphProperties.TabStop = False
        '
        'GroupBox_ChannelSelection
        '
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Grid_Graph)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Label2)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.PictureBox2)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Label1)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.PictureBox1)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Button_Remove_All)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.TreeView_Graph)
        Me.GroupBox_ChannelSelection.Controls.Add(Me.Button_Remove_Sel)
        resources.ApplyResources(Me.GroupBox_ChannelSelection, "GroupBox_ChannelSelection")
        Me.GroupBox_ChannelSelection.Name = "GroupBox_ChannelSelection"
        Me.GroupBox_ChannelSelection.TabStop = False
        '
        'Grid_Graph
        '
        Me.Grid_Graph.AllowUserToAddRows = False
        Me.Grid_Graph.AllowUserToDeleteRows = False
        Me.Grid_Graph.AllowUserToResizeColumns = False
        Me.Grid_Graph.AllowUserToResizeRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid_Graph.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grid_Graph.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid_Graph.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid_Graph.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.Grid_Graph, "Grid_Graph")
        Me.Grid_Graph.MultiSelect = False
        Me.Grid_Graph.Name = "Grid_Graph"
        Me.Grid_Graph.ReadOnly = True
        Me.Grid_Graph.RowHeadersVisible = False
        Me.Grid_Graph.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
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
        'TreeView_Graph
        '
        resources.ApplyResources(Me.TreeView_Graph, "TreeView_Graph")
        Me.TreeView_Graph.Name = "TreeView_Graph"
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
        Me.GroupBox3.Controls.Add(Me.DateTimePicker_GraphToDate)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker_GraphToTime)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'DateTimePicker_GraphToDate
        '
        resources.ApplyResources(Me.DateTimePicker_GraphToDate, "DateTimePicker_GraphToDate")
        Me.DateTimePicker_GraphToDate.Name = "DateTimePicker_GraphToDate"
        '
        'DateTimePicker_GraphToTime
        '
        Me.DateTimePicker_GraphToTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.DateTimePicker_GraphToTime, "DateTimePicker_GraphToTime")
        Me.DateTimePicker_GraphToTime.Name = "DateTimePicker_GraphToTime"
        Me.DateTimePicker_GraphToTime.ShowUpDown = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DateTimePicker_GraphFromDate)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker_GraphFromTime)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'DateTimePicker_GraphFromDate
        '
        resources.ApplyResources(Me.DateTimePicker_GraphFromDate, "DateTimePicker_GraphFromDate")
        Me.DateTimePicker_GraphFromDate.Name = "DateTimePicker_GraphFromDate"
        '
        'DateTimePicker_GraphFromTime
        '
        Me.DateTimePicker_GraphFromTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.DateTimePicker_GraphFromTime, "DateTimePicker_GraphFromTime")
        Me.DateTimePicker_GraphFromTime.Name = "DateTimePicker_GraphFromTime"
        Me.DateTimePicker_GraphFromTime.ShowUpDown = True
        '
        'GroupBox_Appearance
        '
        Me.GroupBox_Appearance.Controls.Add(Me.GroupBox4)
        Me.GroupBox_Appearance.Controls.Add(Me.CheckBox_Analog_Grouping_flag)
        resources.ApplyResources(Me.GroupBox_Appearance, "GroupBox_Appearance")
        Me.GroupBox_Appearance.Name = "GroupBox_Appearance"
        Me.GroupBox_Appearance.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ComboBox_Grouped_Graphs_Count)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'ComboBox_Grouped_Graphs_Count
        '
        Me.ComboBox_Grouped_Graphs_Count.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Grouped_Graphs_Count.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox_Grouped_Graphs_Count, "ComboBox_Grouped_Graphs_Count")
        Me.ComboBox_Grouped_Graphs_Count.Name = "ComboBox_Grouped_Graphs_Count"
        '
        'CheckBox_Analog_Grouping_flag
        '
        resources.ApplyResources(Me.CheckBox_Analog_Grouping_flag, "CheckBox_Analog_Grouping_flag")
        Me.CheckBox_Analog_Grouping_flag.Checked = True
        Me.CheckBox_Analog_Grouping_flag.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Analog_Grouping_flag.Name = "CheckBox_Analog_Grouping_flag"
        Me.CheckBox_Analog_Grouping_flag.UseVisualStyleBackColor = True
        '
        'GroupBox_Graph
        '
        Me.GroupBox_Graph.Controls.Add(Me.GroupBox7)
        Me.GroupBox_Graph.Controls.Add(Me.GroupBox6)
        Me.GroupBox_Graph.Controls.Add(Me.GroupBox5)
        Me.GroupBox_Graph.Controls.Add(Me.GroupBox1)
        Me.GroupBox_Graph.Controls.Add(Me.Chart_Graph)
        Me.GroupBox_Graph.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.GroupBox_Graph, "GroupBox_Graph")
        Me.GroupBox_Graph.Name = "GroupBox_Graph"
        Me.GroupBox_Graph.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button_Save)
        Me.GroupBox7.Controls.Add(Me.Button_Copy)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Button_Save
        '
        Me.Button_Save.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_Save, "Button_Save")
        Me.Button_Save.ImageList = Me.ImageList3
        Me.Button_Save.Name = "Button_Save"
        Me.ToolTip1.SetToolTip(Me.Button_Save, resources.GetString("Button_Save.ToolTip"))
        Me.Button_Save.UseVisualStyleBackColor = True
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
        'Button_Copy
        '
        Me.Button_Copy.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_Copy, "Button_Copy")
        Me.Button_Copy.ImageList = Me.ImageList3
        Me.Button_Copy.Name = "Button_Copy"
        Me.ToolTip1.SetToolTip(Me.Button_Copy, resources.GetString("Button_Copy.ToolTip"))
        Me.Button_Copy.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button_Set_Graph_Title)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Button_Set_Graph_Title
        '
        Me.Button_Set_Graph_Title.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_Set_Graph_Title, "Button_Set_Graph_Title")
        Me.Button_Set_Graph_Title.ImageList = Me.ImageList3
        Me.Button_Set_Graph_Title.Name = "Button_Set_Graph_Title"
        Me.ToolTip1.SetToolTip(Me.Button_Set_Graph_Title, resources.GetString("Button_Set_Graph_Title.ToolTip"))
        Me.Button_Set_Graph_Title.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button_print_print)
        Me.GroupBox5.Controls.Add(Me.Button_print_preview)
        Me.GroupBox5.Controls.Add(Me.Button_print_page_setup)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Button_print_print
        '
        Me.Button_print_print.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_print_print, "Button_print_print")
        Me.Button_print_print.ImageList = Me.ImageList3
        Me.Button_print_print.Name = "Button_print_print"
        Me.ToolTip1.SetToolTip(Me.Button_print_print, resources.GetString("Button_print_print.ToolTip"))
        Me.Button_print_print.UseVisualStyleBackColor = True
        '
        'Button_print_preview
        '
        Me.Button_print_preview.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_print_preview, "Button_print_preview")
        Me.Button_print_preview.ImageList = Me.ImageList3
        Me.Button_print_preview.Name = "Button_print_preview"
        Me.ToolTip1.SetToolTip(Me.Button_print_preview, resources.GetString("Button_print_preview.ToolTip"))
        Me.Button_print_preview.UseVisualStyleBackColor = True
        '
        'Button_print_page_setup
        '
        Me.Button_print_page_setup.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Button_print_page_setup, "Button_print_page_setup")
        Me.Button_print_page_setup.ImageList = Me.ImageList3
        Me.Button_print_page_setup.Name = "Button_print_page_setup"
        Me.ToolTip1.SetToolTip(Me.Button_print_page_setup, resources.GetString("Button_print_page_setup.ToolTip"))
        Me.Button_print_page_setup.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button_Graph_page_next)
        Me.GroupBox1.Controls.Add(Me.Button_Graph_page_prev)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button_Graph_page_next
        '
        resources.ApplyResources(Me.Button_Graph_page_next, "Button_Graph_page_next")
        Me.Button_Graph_page_next.ImageList = Me.ImageList2
        Me.Button_Graph_page_next.Name = "Button_Graph_page_next"
        Me.Button_Graph_page_next.UseVisualStyleBackColor = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "1195435734741708243kuba_arrow_button_set_2.svg.thumb.png")
        Me.ImageList2.Images.SetKeyName(1, "11954229651703455648kuba_arrow_button_set_1.svg.thumb.png")
        '
        'Button_Graph_page_prev
        '
        resources.ApplyResources(Me.Button_Graph_page_prev, "Button_Graph_page_prev")
        Me.Button_Graph_page_prev.ImageList = Me.ImageList2
        Me.Button_Graph_page_prev.Name = "Button_Graph_page_prev"
        Me.Button_Graph_page_prev.UseVisualStyleBackColor = True
        '
        'Chart_Graph
        '
        Me.Chart_Graph.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Chart_Graph.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.Chart_Graph.BackImageTransparentColor = System.Drawing.Color.White
        Me.Chart_Graph.BorderlineColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Chart_Graph.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart_Graph.BorderlineWidth = 2
        Me.Chart_Graph.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.Emboss
        ChartArea1.Name = "ChartArea1"
        Me.Chart_Graph.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart_Graph.Legends.Add(Legend1)
        resources.ApplyResources(Me.Chart_Graph, "Chart_Graph")
        Me.Chart_Graph.Name = "Chart_Graph"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart_Graph.Series.Add(Series1)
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
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1194985597722582485arrow-right-green_benji__01.svg.thumb.png")
        Me.ImageList1.Images.SetKeyName(1, "11949855931744447303arrow-left-green_benji_p_01.svg.thumb.png")
        '
        'Button_Return
        '
        resources.ApplyResources(Me.Button_Return, "Button_Return")
        Me.Button_Return.ImageList = Me.ImageList_sz20
        Me.Button_Return.Name = "Button_Return"
        Me.Button_Return.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button_Next
        '
        resources.ApplyResources(Me.Button_Next, "Button_Next")
        Me.Button_Next.ImageList = Me.ImageList1
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.UseVisualStyleBackColor = True
        '
        'Button_Prev
        '
        resources.ApplyResources(Me.Button_Prev, "Button_Prev")
        Me.Button_Prev.ImageList = Me.ImageList1
        Me.Button_Prev.Name = "Button_Prev"
        Me.Button_Prev.UseVisualStyleBackColor = True
        '
        'Form_Graph
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button_Next)
        Me.Controls.Add(Me.Button_Prev)
        Me.Controls.Add(Me.Button_Return)
        Me.Controls.Add(Me.GroupBox_Graph)
        Me.Controls.Add(Me.GroupBox_GraphProperties)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form_Graph"
        Me.GroupBox_GraphProperties.ResumeLayout(False)
        Me.GroupBox_ChannelSelection.ResumeLayout(False)
        CType(Me.Grid_Graph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_TimePeriod.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox_Appearance.ResumeLayout(False)
        Me.GroupBox_Appearance.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox_Graph.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Chart_Graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_GraphProperties As System.Windows.Forms.GroupBox
    Friend WithEvents Grid_Graph As System.Windows.Forms.DataGridView
    Friend WithEvents TreeView_Graph As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox_ChannelSelection As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Remove_All As System.Windows.Forms.Button
    Friend WithEvents Button_Remove_Sel As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz16 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox_TimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker_GraphToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_GraphFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_GraphFromTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_GraphToTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Graph As System.Windows.Forms.GroupBox
    Friend WithEvents Chart_Graph As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ImageList_sz20 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button_Return As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Analog_Grouping_flag As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_Appearance As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Grouped_Graphs_Count As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Graph_page_prev As System.Windows.Forms.Button
    Friend WithEvents Button_Graph_page_next As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_print_preview As System.Windows.Forms.Button
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents Button_print_page_setup As System.Windows.Forms.Button
    Friend WithEvents Button_print_print As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Set_Graph_Title As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Copy As System.Windows.Forms.Button
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    Friend WithEvents Button_Prev As System.Windows.Forms.Button

End Class
