<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlotterControl
    Inherits System.Windows.Forms.TabPage

    'TabPage overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.bindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.bindingNavigator1 = New System.Windows.Forms.BindingNavigator(True)
        Me.dataGridView1 = New System.Windows.Forms.DataGridView()
        Me.chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.bindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bindingNavigator1
        '
        Me.bindingNavigator1.Location = New System.Drawing.Point(0, 0)
        Me.bindingNavigator1.Name = "bindingNavigator1"
        Me.bindingNavigator1.Size = New System.Drawing.Size(931, 25)
        Me.bindingNavigator1.TabIndex = 0
        '
        'dataGridView1
        '
        Me.dataGridView1.AllowUserToAddRows = False
        Me.dataGridView1.Location = New System.Drawing.Point(3, 28)
        Me.dataGridView1.Name = "dataGridView1"
        Me.dataGridView1.Size = New System.Drawing.Size(360, 440)
        Me.dataGridView1.TabIndex = 1
        '
        'chart1
        '
        Me.chart1.Location = New System.Drawing.Point(369, 28)
        Me.chart1.Name = "chart1"
        Me.chart1.Size = New System.Drawing.Size(560, 440)
        Me.chart1.TabIndex = 2
        '
        'PlotterControl
        '
        Me.Controls.Add(Me.chart1)
        Me.Controls.Add(Me.dataGridView1)
        Me.Controls.Add(Me.bindingNavigator1)
        Me.Text = "Plot"
        Me.UseVisualStyleBackColor = True
        CType(Me.bindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend bindingSource1 As System.Windows.Forms.BindingSource
    Friend bindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend dataGridView1 As System.Windows.Forms.DataGridView
    Friend chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
End Class
