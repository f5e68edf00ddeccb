<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Remote_Alarming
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RA_Grid = New System.Windows.Forms.DataGridView()
        Me.Column_User = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Recipient1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column_Recipient2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        CType(Me.RA_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.RA_Grid)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Size = New System.Drawing.Size(396, 210)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.RA_Grid.AllowUserToAddRows = False
        Me.RA_Grid.AllowUserToDeleteRows = False
        Me.RA_Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_User, Me.Column_Recipient1, Me.Column_Recipient2})
        Me.RA_Grid.Location = New System.Drawing.Point(8, 42)
        Me.RA_Grid.Size = New System.Drawing.Size(380, 160)
        Me.Column_User.HeaderText = "User"
        Me.Column_User.ReadOnly = True
        Me.Column_Recipient1.Width = 110
        Me.Column_Recipient2.Width = 110
        Me.Button_OK.Location = New System.Drawing.Point(224, 224)
        Me.Button_OK.Size = New System.Drawing.Size(86, 28)
        Me.Button_OK.Text = "OK"
        Me.Button_Cancel.Location = New System.Drawing.Point(318, 224)
        Me.Button_Cancel.Size = New System.Drawing.Size(86, 28)
        Me.Button_Cancel.Text = "Cancel"
        '
        'Form_Remote_Alarming
        '
        Me.ClientSize = New System.Drawing.Size(412, 260)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Name = "Form_Remote_Alarming"
        CType(Me.RA_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RA_Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Column_User As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Recipient1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column_Recipient2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
