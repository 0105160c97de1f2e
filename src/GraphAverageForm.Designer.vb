<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphAverageForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphAverageForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.XStartLabel = New System.Windows.Forms.Label()
        Me.XUnitsLabel1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Trial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Average = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.XEndLabel = New System.Windows.Forms.Label()
        Me.XUnitsLabel2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FromLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.XStartLabel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.XUnitsLabel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ToLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.XEndLabel, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.XUnitsLabel2, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(288, 262)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FromLabel
        '
        Me.FromLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FromLabel.AutoSize = True
        Me.FromLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FromLabel.Location = New System.Drawing.Point(3, 3)
        Me.FromLabel.Name = "FromLabel"
        Me.FromLabel.Size = New System.Drawing.Size(42, 13)
        Me.FromLabel.TabIndex = 5
        Me.FromLabel.Text = " From:"
        '
        'XStartLabel
        '
        Me.XStartLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.XStartLabel.AutoSize = True
        Me.XStartLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XStartLabel.Location = New System.Drawing.Point(57, 3)
        Me.XStartLabel.Name = "XStartLabel"
        Me.XStartLabel.Size = New System.Drawing.Size(53, 13)
        Me.XStartLabel.TabIndex = 0
        Me.XStartLabel.Text = "0000.00"
        '
        'XUnitsLabel1
        '
        Me.XUnitsLabel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.XUnitsLabel1.AutoSize = True
        Me.XUnitsLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XUnitsLabel1.Location = New System.Drawing.Point(116, 3)
        Me.XUnitsLabel1.Name = "XUnitsLabel1"
        Me.XUnitsLabel1.Size = New System.Drawing.Size(27, 13)
        Me.XUnitsLabel1.TabIndex = 2
        Me.XUnitsLabel1.Text = "sec"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Trial, Me.Average})
        Me.TableLayoutPanel1.SetColumnSpan(Me.DataGridView1, 3)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 49)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(282, 210)
        Me.DataGridView1.TabIndex = 6
        '
        'Trial
        '
        Me.Trial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Trial.DefaultCellStyle = DataGridViewCellStyle2
        Me.Trial.HeaderText = "Trial"
        Me.Trial.Name = "Trial"
        Me.Trial.ReadOnly = True
        '
        'Average
        '
        Me.Average.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Average.DefaultCellStyle = DataGridViewCellStyle3
        Me.Average.HeaderText = "Average (meters/s/s)"
        Me.Average.Name = "Average"
        Me.Average.ReadOnly = True
        Me.Average.Width = 80
        '
        'ToLabel
        '
        Me.ToLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ToLabel.AutoSize = True
        Me.ToLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToLabel.Location = New System.Drawing.Point(3, 23)
        Me.ToLabel.Name = "ToLabel"
        Me.ToLabel.Size = New System.Drawing.Size(30, 13)
        Me.ToLabel.TabIndex = 4
        Me.ToLabel.Text = " To:"
        '
        'XEndLabel
        '
        Me.XEndLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.XEndLabel.AutoSize = True
        Me.XEndLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XEndLabel.Location = New System.Drawing.Point(57, 23)
        Me.XEndLabel.Name = "XEndLabel"
        Me.XEndLabel.Size = New System.Drawing.Size(53, 13)
        Me.XEndLabel.TabIndex = 1
        Me.XEndLabel.Text = "0000.00"
        '
        'XUnitsLabel2
        '
        Me.XUnitsLabel2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.XUnitsLabel2.AutoSize = True
        Me.XUnitsLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XUnitsLabel2.Location = New System.Drawing.Point(116, 23)
        Me.XUnitsLabel2.Name = "XUnitsLabel2"
        Me.XUnitsLabel2.Size = New System.Drawing.Size(27, 13)
        Me.XUnitsLabel2.TabIndex = 3
        Me.XUnitsLabel2.Text = "sec"
        '
        'GraphAverageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GraphAverageForm"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AverageValuesForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents XStartLabel As Windows.Forms.Label
    Friend WithEvents FromLabel As Windows.Forms.Label
    Friend WithEvents XEndLabel As Windows.Forms.Label
    Friend WithEvents XUnitsLabel1 As Windows.Forms.Label
    Friend WithEvents XUnitsLabel2 As Windows.Forms.Label
    Friend WithEvents ToLabel As Windows.Forms.Label
    Friend WithEvents DataGridView1 As Windows.Forms.DataGridView
    Friend WithEvents Trial As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Average As Windows.Forms.DataGridViewTextBoxColumn
End Class
