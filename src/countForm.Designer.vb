<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class countForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.dgvCount = New System.Windows.Forms.DataGridView()
        Me.dfCountName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfCountValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvCount
        '
        Me.dgvCount.AllowUserToAddRows = False
        Me.dgvCount.AllowUserToDeleteRows = False
        Me.dgvCount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCount.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dfCountName, Me.dfCountValue})
        Me.dgvCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCount.Location = New System.Drawing.Point(0, 0)
        Me.dgvCount.Name = "dgvCount"
        Me.dgvCount.ReadOnly = True
        Me.dgvCount.RowHeadersVisible = False
        Me.dgvCount.Size = New System.Drawing.Size(584, 661)
        Me.dgvCount.TabIndex = 0
        '
        'dfCountName
        '
        Me.dfCountName.HeaderText = "항목"
        Me.dfCountName.Name = "dfCountName"
        Me.dfCountName.ReadOnly = True
        Me.dfCountName.Width = 440
        '
        'dfCountValue
        '
        Me.dfCountValue.HeaderText = "금일 수량"
        Me.dfCountValue.Name = "dfCountValue"
        Me.dfCountValue.ReadOnly = True
        Me.dfCountValue.Width = 120
        '
        'countForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 661)
        Me.Controls.Add(Me.dgvCount)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "countForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "금일 포장 수량"
        CType(Me.dgvCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvCount As DataGridView
    Friend WithEvents dfCountName As DataGridViewTextBoxColumn
    Friend WithEvents dfCountValue As DataGridViewTextBoxColumn
End Class
