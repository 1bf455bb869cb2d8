<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateTimeControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.NMin = New System.Windows.Forms.NumericUpDown
        Me.DP = New System.Windows.Forms.DateTimePicker
        Me.NHour = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbAMPM = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NHour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.NMin, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DP, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NHour, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbAMPM, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(210, 23)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'NMin
        '
        Me.NMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NMin.Location = New System.Drawing.Point(135, 2)
        Me.NMin.Margin = New System.Windows.Forms.Padding(2)
        Me.NMin.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NMin.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NMin.Name = "NMin"
        Me.NMin.Size = New System.Drawing.Size(36, 20)
        Me.NMin.TabIndex = 3
        Me.NMin.Value = New Decimal(New Integer() {59, 0, 0, 0})
        '
        'DP
        '
        Me.DP.CustomFormat = ""
        Me.DP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DP.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DP.Location = New System.Drawing.Point(2, 2)
        Me.DP.Margin = New System.Windows.Forms.Padding(2)
        Me.DP.Name = "DP"
        Me.DP.Size = New System.Drawing.Size(80, 20)
        Me.DP.TabIndex = 0
        Me.DP.Value = New Date(2007, 12, 31, 0, 0, 0, 0)
        '
        'NHour
        '
        Me.NHour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NHour.Location = New System.Drawing.Point(86, 2)
        Me.NHour.Margin = New System.Windows.Forms.Padding(2)
        Me.NHour.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.NHour.Name = "NHour"
        Me.NHour.Size = New System.Drawing.Size(37, 20)
        Me.NHour.TabIndex = 1
        Me.NHour.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(125, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(8, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = ":"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbAMPM
        '
        Me.CmbAMPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAMPM.FormattingEnabled = True
        Me.CmbAMPM.Items.AddRange(New Object() {"AM", "PM"})
        Me.CmbAMPM.Location = New System.Drawing.Point(174, 1)
        Me.CmbAMPM.Margin = New System.Windows.Forms.Padding(1)
        Me.CmbAMPM.Name = "CmbAMPM"
        Me.CmbAMPM.Size = New System.Drawing.Size(35, 21)
        Me.CmbAMPM.TabIndex = 4
        '
        'DateTimeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DateTimeControl"
        Me.Size = New System.Drawing.Size(210, 23)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DP As System.Windows.Forms.DateTimePicker
    Friend WithEvents NHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents CmbAMPM As System.Windows.Forms.ComboBox

End Class
