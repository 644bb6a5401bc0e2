<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitorMain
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
        Me.plotterControl1 = New WindowsApplication1.PlotterControl()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.setupUI1 = New WindowsApplication1.SetupUI()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusbar1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusbar2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tabPage2.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'plotterControl1
        '
        Me.plotterControl1.Location = New System.Drawing.Point(-5, -2)
        Me.plotterControl1.Name = "plotterControl1"
        Me.plotterControl1.Size = New System.Drawing.Size(940, 501)
        Me.plotterControl1.TabIndex = 0
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.setupUI1)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(931, 475)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Setup"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'setupUI1
        '
        Me.setupUI1.Location = New System.Drawing.Point(-4, 0)
        Me.setupUI1.Name = "setupUI1"
        Me.setupUI1.Size = New System.Drawing.Size(892, 501)
        Me.setupUI1.TabIndex = 1
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.plotterControl1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Location = New System.Drawing.Point(0, 3)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(939, 501)
        Me.tabControl1.TabIndex = 7
        '
        'statusStrip1
        '
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusbar1, Me.statusbar2})
        Me.statusStrip1.Location = New System.Drawing.Point(0, 504)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.Size = New System.Drawing.Size(934, 22)
        Me.statusStrip1.TabIndex = 8
        Me.statusStrip1.Text = "statusStrip1"
        '
        'statusbar1
        '
        Me.statusbar1.Margin = New System.Windows.Forms.Padding(20, 3, 20, 2)
        Me.statusbar1.Name = "statusbar1"
        Me.statusbar1.Size = New System.Drawing.Size(48, 17)
        Me.statusbar1.Text = "Status: "
        Me.statusbar1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'statusbar2
        '
        Me.statusbar2.Name = "statusbar2"
        Me.statusbar2.Size = New System.Drawing.Size(21, 17)
        Me.statusbar2.Text = "idle"
        '
        'MonitorMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 526)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.tabControl1)
        Me.Name = "MonitorMain"
        Me.Text = "MonitorMain"
        Me.tabPage2.ResumeLayout(False)
        Me.tabControl1.ResumeLayout(False)
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents plotterControl1 As PlotterControl
    Private tabPage2 As System.Windows.Forms.TabPage
    Private setupUI1 As SetupUI
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Private statusStrip1 As System.Windows.Forms.StatusStrip
    Private statusbar1 As System.Windows.Forms.ToolStripStatusLabel
    Private statusbar2 As System.Windows.Forms.ToolStripStatusLabel
End Class
