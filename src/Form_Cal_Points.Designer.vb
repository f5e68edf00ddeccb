<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Cal_Points
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Cal_Points))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button_Remove_All = New System.Windows.Forms.Button()
        Me.ImageList_sz16 = New System.Windows.Forms.ImageList(Me.components)
        Me.Cal_Points_Grid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Remove_Sel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_Add_Calpoint = New System.Windows.Forms.Button()
        Me.TextBox_Correctedval = New System.Windows.Forms.TextBox()
        Me.TextBox_Sysval = New System.Windows.Forms.TextBox()
        Me.ImageList_sz20 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Cal_Points_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button_Remove_All)
        Me.GroupBox3.Controls.Add(Me.Cal_Points_Grid)
        Me.GroupBox3.Controls.Add(Me.Button_Remove_Sel)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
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
        'Cal_Points_Grid
        '
        Me.Cal_Points_Grid.AllowUserToAddRows = False
        Me.Cal_Points_Grid.AllowUserToDeleteRows = False
        Me.Cal_Points_Grid.AllowUserToResizeColumns = False
        Me.Cal_Points_Grid.AllowUserToResizeRows = False
        Me.Cal_Points_Grid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Cal_Points_Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Cal_Points_Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Cal_Points_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        resources.ApplyResources(Me.Cal_Points_Grid, "Cal_Points_Grid")
        Me.Cal_Points_Grid.MultiSelect = False
        Me.Cal_Points_Grid.Name = "Cal_Points_Grid"
        Me.Cal_Points_Grid.ReadOnly = True
        Me.Cal_Points_Grid.RowHeadersVisible = False
        Me.Cal_Points_Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column1
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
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
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Button_Remove_Sel
        '
        resources.ApplyResources(Me.Button_Remove_Sel, "Button_Remove_Sel")
        Me.Button_Remove_Sel.ImageList = Me.ImageList_sz16
        Me.Button_Remove_Sel.Name = "Button_Remove_Sel"
        Me.Button_Remove_Sel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Button_Add_Calpoint)
        Me.GroupBox2.Controls.Add(Me.TextBox_Correctedval)
        Me.GroupBox2.Controls.Add(Me.TextBox_Sysval)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Button_Add_Calpoint
        '
        resources.ApplyResources(Me.Button_Add_Calpoint, "Button_Add_Calpoint")
        Me.Button_Add_Calpoint.ImageList = Me.ImageList_sz16
        Me.Button_Add_Calpoint.Name = "Button_Add_Calpoint"
        Me.Button_Add_Calpoint.UseVisualStyleBackColor = True
        '
        'TextBox_Correctedval
        '
        resources.ApplyResources(Me.TextBox_Correctedval, "TextBox_Correctedval")
        Me.TextBox_Correctedval.Name = "TextBox_Correctedval"
        '
        'TextBox_Sysval
        '
        resources.ApplyResources(Me.TextBox_Sysval, "TextBox_Sysval")
        Me.TextBox_Sysval.Name = "TextBox_Sysval"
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
        'Button5
        '
        Me.Button5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.ImageList = Me.ImageList_sz20
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.ImageList = Me.ImageList_sz20
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Form_Cal_Points
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Form_Cal_Points"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.Cal_Points_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cal_Points_Grid As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox_Sysval As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Correctedval As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_Add_Calpoint As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz20 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Remove_Sel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Remove_All As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ImageList_sz16 As System.Windows.Forms.ImageList
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
