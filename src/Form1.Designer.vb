<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.disconnectButton = New System.Windows.Forms.Button()
        Me.connectButton = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBoxConn = New System.Windows.Forms.GroupBox()
        Me.tbConnectedStatus = New System.Windows.Forms.TextBox()
        Me.rmcType = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.IPAddrValue = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnAutoPlotUpload = New System.Windows.Forms.Button()
        Me.btnStopAutoMode = New System.Windows.Forms.Button()
        Me.PlotDisplay = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbPlotStatus = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ConnectionTimer = New System.Windows.Forms.Timer(Me.components)
        Me.rdoPlotScan = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupFile = New System.Windows.Forms.GroupBox()
        Me.ComboBoxFileDataType = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbSaveToFile = New System.Windows.Forms.CheckBox()
        Me.txtPlotName = New System.Windows.Forms.TextBox()
        Me.txtPlotPath = New System.Windows.Forms.TextBox()
        Me.dgPlotItems = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBoxPlot = New System.Windows.Forms.GroupBox()
        Me.ComboBoxPlotConfig = New System.Windows.Forms.ComboBox()
        Me.ButtonSingleUpload = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.ButtonSaveToFile = New System.Windows.Forms.Button()
        Me.ButtonReadFromFile = New System.Windows.Forms.Button()
        Me.TextBoxSettingsFile = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBoxConn.SuspendLayout()
        CType(Me.PlotDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupFile.SuspendLayout()
        CType(Me.dgPlotItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPlot.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'disconnectButton
        '
        Me.disconnectButton.Location = New System.Drawing.Point(12, 127)
        Me.disconnectButton.Name = "disconnectButton"
        Me.disconnectButton.Size = New System.Drawing.Size(92, 21)
        Me.disconnectButton.TabIndex = 3
        Me.disconnectButton.Text = "Disconnect"
        Me.disconnectButton.UseVisualStyleBackColor = True
        '
        'connectButton
        '
        Me.connectButton.Location = New System.Drawing.Point(12, 100)
        Me.connectButton.Name = "connectButton"
        Me.connectButton.Size = New System.Drawing.Size(92, 21)
        Me.connectButton.TabIndex = 2
        Me.connectButton.Text = "Connect"
        Me.connectButton.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "IP Address:"
        '
        'GroupBoxConn
        '
        Me.GroupBoxConn.Controls.Add(Me.tbConnectedStatus)
        Me.GroupBoxConn.Controls.Add(Me.rmcType)
        Me.GroupBoxConn.Controls.Add(Me.Label18)
        Me.GroupBoxConn.Controls.Add(Me.Label9)
        Me.GroupBoxConn.Controls.Add(Me.IPAddrValue)
        Me.GroupBoxConn.Controls.Add(Me.disconnectButton)
        Me.GroupBoxConn.Controls.Add(Me.connectButton)
        Me.GroupBoxConn.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxConn.Name = "GroupBoxConn"
        Me.GroupBoxConn.Size = New System.Drawing.Size(115, 199)
        Me.GroupBoxConn.TabIndex = 23
        Me.GroupBoxConn.TabStop = False
        Me.GroupBoxConn.Text = "Connection"
        '
        'tbConnectedStatus
        '
        Me.tbConnectedStatus.ForeColor = System.Drawing.Color.Red
        Me.tbConnectedStatus.Location = New System.Drawing.Point(12, 161)
        Me.tbConnectedStatus.Name = "tbConnectedStatus"
        Me.tbConnectedStatus.Size = New System.Drawing.Size(90, 20)
        Me.tbConnectedStatus.TabIndex = 4
        Me.tbConnectedStatus.TabStop = False
        Me.tbConnectedStatus.Text = "DISCONNECTED"
        '
        'rmcType
        '
        Me.rmcType.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "RMCtype", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.rmcType.FormattingEnabled = True
        Me.rmcType.Items.AddRange(New Object() {"RMC70", "RMC150", "RMC200"})
        Me.rmcType.Location = New System.Drawing.Point(15, 32)
        Me.rmcType.Name = "rmcType"
        Me.rmcType.Size = New System.Drawing.Size(94, 21)
        Me.rmcType.TabIndex = 0
        Me.rmcType.Text = My.MySettings.Default.RMCtype
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 13)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "RMC Type:"
        '
        'IPAddrValue
        '
        Me.IPAddrValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "IPaddress", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.IPAddrValue.Location = New System.Drawing.Point(12, 70)
        Me.IPAddrValue.Name = "IPAddrValue"
        Me.IPAddrValue.Size = New System.Drawing.Size(95, 20)
        Me.IPAddrValue.TabIndex = 1
        Me.IPAddrValue.Text = My.MySettings.Default.IPaddress
        '
        'Timer1
        '
        '
        'btnAutoPlotUpload
        '
        Me.btnAutoPlotUpload.Enabled = False
        Me.btnAutoPlotUpload.Location = New System.Drawing.Point(8, 77)
        Me.btnAutoPlotUpload.Name = "btnAutoPlotUpload"
        Me.btnAutoPlotUpload.Size = New System.Drawing.Size(106, 29)
        Me.btnAutoPlotUpload.TabIndex = 6
        Me.btnAutoPlotUpload.Text = "Auto Plot Upload"
        Me.btnAutoPlotUpload.UseVisualStyleBackColor = True
        '
        'btnStopAutoMode
        '
        Me.btnStopAutoMode.Enabled = False
        Me.btnStopAutoMode.Location = New System.Drawing.Point(8, 112)
        Me.btnStopAutoMode.Name = "btnStopAutoMode"
        Me.btnStopAutoMode.Size = New System.Drawing.Size(106, 29)
        Me.btnStopAutoMode.TabIndex = 7
        Me.btnStopAutoMode.Text = "Stop Auto Mode"
        Me.btnStopAutoMode.UseVisualStyleBackColor = True
        '
        'PlotDisplay
        '
        ChartArea2.AxisX.Minimum = 0.0R
        ChartArea2.Name = "ChartArea1"
        Me.PlotDisplay.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.PlotDisplay.Legends.Add(Legend2)
        Me.PlotDisplay.Location = New System.Drawing.Point(545, 12)
        Me.PlotDisplay.Name = "PlotDisplay"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.CustomProperties = "IsXAxisQuantitative=False"
        Series1.Legend = "Legend1"
        Series1.Name = "Target Pos"
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Single]
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.CustomProperties = "IsXAxisQuantitative=False"
        Series2.Legend = "Legend1"
        Series2.Name = "Actual Pos"
        Series2.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Single]
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series3.CustomProperties = "IsXAxisQuantitative=False"
        Series3.Legend = "Legend1"
        Series3.Name = "Target Vel"
        Series3.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Single]
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.CustomProperties = "IsXAxisQuantitative=False"
        Series4.Legend = "Legend1"
        Series4.Name = "Actual Vel"
        Series4.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Single]
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series5.CustomProperties = "IsXAxisQuantitative=False"
        Series5.Legend = "Legend1"
        Series5.Name = "Ctrl Output"
        Series5.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Single]
        Me.PlotDisplay.Series.Add(Series1)
        Me.PlotDisplay.Series.Add(Series2)
        Me.PlotDisplay.Series.Add(Series3)
        Me.PlotDisplay.Series.Add(Series4)
        Me.PlotDisplay.Series.Add(Series5)
        Me.PlotDisplay.Size = New System.Drawing.Size(1023, 700)
        Me.PlotDisplay.TabIndex = 20
        Me.PlotDisplay.TabStop = False
        Me.PlotDisplay.Text = "Chart1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Plot Configuration"
        '
        'tbPlotStatus
        '
        Me.tbPlotStatus.Location = New System.Drawing.Point(6, 186)
        Me.tbPlotStatus.Name = "tbPlotStatus"
        Me.tbPlotStatus.Size = New System.Drawing.Size(104, 20)
        Me.tbPlotStatus.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Plot Status"
        '
        'ConnectionTimer
        '
        Me.ConnectionTimer.Interval = 300
        '
        'rdoPlotScan
        '
        Me.rdoPlotScan.AutoSize = True
        Me.rdoPlotScan.BackColor = System.Drawing.SystemColors.Control
        Me.rdoPlotScan.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.rdoPlotScan.Location = New System.Drawing.Point(8, 150)
        Me.rdoPlotScan.Name = "rdoPlotScan"
        Me.rdoPlotScan.Size = New System.Drawing.Size(105, 17)
        Me.rdoPlotScan.TabIndex = 8
        Me.rdoPlotScan.Text = "Scanning for plot"
        Me.rdoPlotScan.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Plot folder"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Plot File Name"
        '
        'GroupFile
        '
        Me.GroupFile.Controls.Add(Me.ComboBoxFileDataType)
        Me.GroupFile.Controls.Add(Me.Label6)
        Me.GroupFile.Controls.Add(Me.cbSaveToFile)
        Me.GroupFile.Controls.Add(Me.Label4)
        Me.GroupFile.Controls.Add(Me.txtPlotName)
        Me.GroupFile.Controls.Add(Me.Label3)
        Me.GroupFile.Controls.Add(Me.txtPlotPath)
        Me.GroupFile.Location = New System.Drawing.Point(163, 12)
        Me.GroupFile.Name = "GroupFile"
        Me.GroupFile.Size = New System.Drawing.Size(364, 199)
        Me.GroupFile.TabIndex = 48
        Me.GroupFile.TabStop = False
        Me.GroupFile.Text = "Save To File"
        '
        'ComboBoxFileDataType
        '
        Me.ComboBoxFileDataType.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "FileType", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ComboBoxFileDataType.FormattingEnabled = True
        Me.ComboBoxFileDataType.Items.AddRange(New Object() {"RMC Plot", "CSV"})
        Me.ComboBoxFileDataType.Location = New System.Drawing.Point(176, 31)
        Me.ComboBoxFileDataType.Name = "ComboBoxFileDataType"
        Me.ComboBoxFileDataType.Size = New System.Drawing.Size(94, 21)
        Me.ComboBoxFileDataType.TabIndex = 17
        Me.ComboBoxFileDataType.Text = My.MySettings.Default.FileType
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(173, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "File Type"
        '
        'cbSaveToFile
        '
        Me.cbSaveToFile.AutoSize = True
        Me.cbSaveToFile.Checked = My.MySettings.Default.PlotToFile
        Me.cbSaveToFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSaveToFile.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "PlotToFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.cbSaveToFile.Location = New System.Drawing.Point(10, 28)
        Me.cbSaveToFile.Name = "cbSaveToFile"
        Me.cbSaveToFile.Size = New System.Drawing.Size(103, 17)
        Me.cbSaveToFile.TabIndex = 16
        Me.cbSaveToFile.Text = "Save Plot to File"
        Me.cbSaveToFile.UseVisualStyleBackColor = True
        '
        'txtPlotName
        '
        Me.txtPlotName.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PlotFileName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtPlotName.Location = New System.Drawing.Point(12, 129)
        Me.txtPlotName.Name = "txtPlotName"
        Me.txtPlotName.Size = New System.Drawing.Size(298, 20)
        Me.txtPlotName.TabIndex = 19
        Me.txtPlotName.Text = My.MySettings.Default.PlotFileName
        '
        'txtPlotPath
        '
        Me.txtPlotPath.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PlotFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtPlotPath.Location = New System.Drawing.Point(14, 74)
        Me.txtPlotPath.Name = "txtPlotPath"
        Me.txtPlotPath.Size = New System.Drawing.Size(298, 20)
        Me.txtPlotPath.TabIndex = 18
        Me.txtPlotPath.Text = My.MySettings.Default.PlotFolder
        '
        'dgPlotItems
        '
        Me.dgPlotItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPlotItems.Location = New System.Drawing.Point(120, 40)
        Me.dgPlotItems.Name = "dgPlotItems"
        Me.dgPlotItems.Size = New System.Drawing.Size(388, 213)
        Me.dgPlotItems.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(117, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Plot Data Items"
        '
        'GroupBoxPlot
        '
        Me.GroupBoxPlot.Controls.Add(Me.ComboBoxPlotConfig)
        Me.GroupBoxPlot.Controls.Add(Me.ButtonSingleUpload)
        Me.GroupBoxPlot.Controls.Add(Me.Label5)
        Me.GroupBoxPlot.Controls.Add(Me.dgPlotItems)
        Me.GroupBoxPlot.Controls.Add(Me.rdoPlotScan)
        Me.GroupBoxPlot.Controls.Add(Me.Label2)
        Me.GroupBoxPlot.Controls.Add(Me.tbPlotStatus)
        Me.GroupBoxPlot.Controls.Add(Me.Label1)
        Me.GroupBoxPlot.Controls.Add(Me.btnStopAutoMode)
        Me.GroupBoxPlot.Controls.Add(Me.btnAutoPlotUpload)
        Me.GroupBoxPlot.Location = New System.Drawing.Point(13, 217)
        Me.GroupBoxPlot.Name = "GroupBoxPlot"
        Me.GroupBoxPlot.Size = New System.Drawing.Size(514, 270)
        Me.GroupBoxPlot.TabIndex = 51
        Me.GroupBoxPlot.TabStop = False
        Me.GroupBoxPlot.Text = "Plot Config"
        '
        'ComboBoxPlotConfig
        '
        Me.ComboBoxPlotConfig.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PlotConfig", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ComboBoxPlotConfig.FormattingEnabled = True
        Me.ComboBoxPlotConfig.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBoxPlotConfig.Location = New System.Drawing.Point(11, 40)
        Me.ComboBoxPlotConfig.Name = "ComboBoxPlotConfig"
        Me.ComboBoxPlotConfig.Size = New System.Drawing.Size(94, 21)
        Me.ComboBoxPlotConfig.TabIndex = 5
        '
        'ButtonSingleUpload
        '
        Me.ButtonSingleUpload.Enabled = False
        Me.ButtonSingleUpload.Location = New System.Drawing.Point(7, 224)
        Me.ButtonSingleUpload.Name = "ButtonSingleUpload"
        Me.ButtonSingleUpload.Size = New System.Drawing.Size(106, 29)
        Me.ButtonSingleUpload.TabIndex = 10
        Me.ButtonSingleUpload.Text = "Single Plot Upload"
        Me.ButtonSingleUpload.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonBrowse)
        Me.GroupBox1.Controls.Add(Me.ButtonSaveToFile)
        Me.GroupBox1.Controls.Add(Me.ButtonReadFromFile)
        Me.GroupBox1.Controls.Add(Me.TextBoxSettingsFile)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 493)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(513, 88)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Save Settings"
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Location = New System.Drawing.Point(475, 32)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(32, 20)
        Me.ButtonBrowse.TabIndex = 13
        Me.ButtonBrowse.Text = "..."
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'ButtonSaveToFile
        '
        Me.ButtonSaveToFile.Location = New System.Drawing.Point(145, 58)
        Me.ButtonSaveToFile.Name = "ButtonSaveToFile"
        Me.ButtonSaveToFile.Size = New System.Drawing.Size(100, 23)
        Me.ButtonSaveToFile.TabIndex = 15
        Me.ButtonSaveToFile.Text = "SAVE"
        Me.ButtonSaveToFile.UseVisualStyleBackColor = True
        '
        'ButtonReadFromFile
        '
        Me.ButtonReadFromFile.Location = New System.Drawing.Point(11, 58)
        Me.ButtonReadFromFile.Name = "ButtonReadFromFile"
        Me.ButtonReadFromFile.Size = New System.Drawing.Size(100, 23)
        Me.ButtonReadFromFile.TabIndex = 14
        Me.ButtonReadFromFile.Text = "READ"
        Me.ButtonReadFromFile.UseVisualStyleBackColor = True
        '
        'TextBoxSettingsFile
        '
        Me.TextBoxSettingsFile.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "SettingsFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxSettingsFile.Location = New System.Drawing.Point(10, 32)
        Me.TextBoxSettingsFile.Name = "TextBoxSettingsFile"
        Me.TextBoxSettingsFile.Size = New System.Drawing.Size(464, 20)
        Me.TextBoxSettingsFile.TabIndex = 12
        Me.TextBoxSettingsFile.Text = ".\mySettings.ini"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Settings File"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(256, -26)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(330, 20)
        Me.TextBox2.TabIndex = 16
        Me.TextBox2.Text = "..."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1784, 734)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxPlot)
        Me.Controls.Add(Me.GroupFile)
        Me.Controls.Add(Me.PlotDisplay)
        Me.Controls.Add(Me.GroupBoxConn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "Form1"
        Me.Text = "RMC Plot Monitor"
        Me.GroupBoxConn.ResumeLayout(False)
        Me.GroupBoxConn.PerformLayout()
        CType(Me.PlotDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupFile.ResumeLayout(False)
        Me.GroupFile.PerformLayout()
        CType(Me.dgPlotItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPlot.ResumeLayout(False)
        Me.GroupBoxPlot.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents disconnectButton As System.Windows.Forms.Button
    Friend WithEvents connectButton As System.Windows.Forms.Button
    Friend WithEvents IPAddrValue As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxConn As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents rmcType As System.Windows.Forms.ComboBox
    Friend WithEvents btnAutoPlotUpload As System.Windows.Forms.Button
    Friend WithEvents btnStopAutoMode As System.Windows.Forms.Button
    Friend WithEvents PlotDisplay As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbConnectedStatus As System.Windows.Forms.TextBox
    Friend WithEvents tbPlotStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ConnectionTimer As System.Windows.Forms.Timer
    Friend WithEvents rdoPlotScan As System.Windows.Forms.RadioButton
    Friend WithEvents txtPlotPath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPlotName As System.Windows.Forms.TextBox
    Friend WithEvents GroupFile As System.Windows.Forms.GroupBox
    Friend WithEvents dgPlotItems As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbSaveToFile As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxPlot As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSingleUpload As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPlotConfig As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFileDataType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveToFile As System.Windows.Forms.Button
    Friend WithEvents ButtonReadFromFile As System.Windows.Forms.Button
    Friend WithEvents TextBoxSettingsFile As System.Windows.Forms.TextBox
End Class
