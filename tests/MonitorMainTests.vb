''' <summary>
''' MonitorMain, as My.Application creates it, against the stand-in controller on 127.0.0.1.
''' </summary>
Public Class MonitorMainTests
    Inherits Harness

    Private ReadOnly main As MonitorMain = WindowsApplication1.My.MyProject.Forms.MonitorMain

    Private ReadOnly Property Tabs As TabControl
        Get
            Return Member(main, "tabControl1")
        End Get
    End Property

    Private ReadOnly Property Plotter As PlotterControl
        Get
            Return Member(main, "plotterControl1")
        End Get
    End Property

    Private ReadOnly Property Setup As SetupUI
        Get
            Return Member(main, "setupUI1")
        End Get
    End Property

    Private Function Status() As String
        ' statusbar2 is a ToolStripStatusLabel, so it is not a Control and must be cast before its
        ' Text can be read.
        Return CType(Member(main, "statusbar2"), ToolStripStatusLabel).Text
    End Function

    ''' <summary>
    ''' Opens the window, then types RMC150 and 127.0.0.1 on the Setup page and presses Connect.
    ''' </summary>
    Private Sub ConnectFromSetup()
        main.Show()
        ' Index 1 is the Setup page, after Plot at 0, as the first test asserts.
        Tabs.SelectedIndex = 1
        Setup.rmcType.Text = "RMC150"
        Setup.IPAddrValue.Text = "127.0.0.1"
        Setup.connectButton.PerformClick()
    End Sub

    Private Sub StartWithProfile()
        ' Row i holds Time i/10, Position i*i and Velocity 2*i, so i = 3 gives 0.3, 9 and 6.
        Dim profile = WriteFile({"Time", "Position", "Velocity"},
            Enumerable.Range(0, 4).Select(Function(i) {CStr(i / 10), CStr(i * i), CStr(2 * i)}))
        ' The profile feeds the grid and the chart, and the plot file has 5 items and 10 samples.
        StartController("RMC150", "0", "0.001", "--profile", profile, PlotFile(5, 10))
    End Sub

    <Fact>
    Public Sub Opens_with_Plot_and_Setup_pages_and_idle_status()
        main.Show()
        Assert.Equal({"Plot", "Setup"}, Tabs.TabPages.Cast(Of TabPage).Select(Function(page) page.Text))
        Assert.Equal("idle", Status())
    End Sub

    <Fact>
    Public Sub Selecting_Setup_shows_the_stored_type_and_address()
        WindowsApplication1.My.MySettings.Default.RMCtype = "RMC200"
        WindowsApplication1.My.MySettings.Default.IPaddress = "127.0.0.1"
        main.Show()
        Tabs.SelectedIndex = 1
        Assert.Equal({"RMC200", "127.0.0.1"}, {Setup.rmcType.Text, Setup.IPAddrValue.Text})
    End Sub

    <Fact>
    Public Sub Connect_shows_the_version_and_the_profile_in_the_grid_and_the_chart()
        WindowsApplication1.My.MySettings.Default.PlotDataItems = New Specialized.StringCollection From {"Target Pos", "mm"}
        StartWithProfile()
        ConnectFromSetup()
        Assert.Equal("Connected:  RMC150 stand-in 1.0  on 127.0.0.1", Status())
        Assert.Equal({"RMC150", "127.0.0.1"}, {WindowsApplication1.My.MySettings.Default.RMCtype, WindowsApplication1.My.MySettings.Default.IPaddress})
        Assert.Equal(4, Plotter.dataGridView1.Rows.Count)
        ' Row 3, cell 1 is the Position column, 3 * 3 = 9.
        Assert.Equal("9", Plotter.dataGridView1.Rows(3).Cells(1).Value)
        Assert.Same(Plotter.bindingSource1, Plotter.bindingNavigator1.BindingSource)
        Assert.Equal({"Target Pos (mm)", "Velocity"}, Plotter.chart1.Series.Select(Function(line) line.Name))
        ' The Velocity series plots (Time, 2*i) for i from 0 to 3.
        Assert.Equal({New PointF(0, 0), New PointF(0.1, 2), New PointF(0.2, 4), New PointF(0.3, 6)}, Plotter.chart1.Series(1).Points)

        ' Clearing the series and then returning to the Plot page checks that selecting Plot
        ' rebuilds both lines.
        Plotter.chart1.Series.Clear()
        Tabs.SelectedIndex = 1
        Tabs.SelectedIndex = 0
        Assert.Equal(2, Plotter.chart1.Series.Count)
    End Sub

    <Fact>
    Public Sub Unreachable_controller_is_reported_and_the_status_stays_idle()
        ConnectFromSetup()
        Assert.StartsWith("Unable to connect. ", Messages.Single())
        Assert.Equal("idle", Status())
    End Sub

    <Fact>
    Public Sub Closing_ends_the_binding_and_drops_the_link()
        StartWithProfile()
        ConnectFromSetup()
        main.Close()
        Assert.Null(Plotter.bindingSource1.DataSource)
        Assert.False(RMC.IsConnected)
        ' Once the window has closed, writing to RMC must throw, which shows that the link has
        ' been dropped as well as reported closed.
        Assert.ThrowsAny(Of Exception)(Sub() RMC.WriteLine("?vs"))
    End Sub

End Class
