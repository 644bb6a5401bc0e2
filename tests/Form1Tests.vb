<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1, created as its own start creates it, against the stand-in controller on 127.0.0.1.
''' </summary>
Public Class Form1Tests
    Inherits Harness

    ''' <summary>
    ''' xUnit builds a new instance of the test class for each test, so every test gets a fresh
    ''' Form1 and its own folder for saved plots.
    ''' </summary>
    Private ReadOnly form As New Form1
    Private ReadOnly saved As String = Directory.CreateDirectory(Path.Combine(Folder, "saved")).FullName

    ''' <summary>
    ''' Fills in the fields the way a user would, before any button is clicked; DoEvents lets the
    ''' messages queued by Show run first.
    ''' </summary>
    Private Sub Open(type As String)
        form.Show()
        form.rmcType.Text = type
        form.IPAddrValue.Text = "127.0.0.1"
        form.txtPlotPath.Text = saved
        Application.DoEvents()
    End Sub

    Private Sub Connect(type As String, Optional config As String = "0")
        Open(type)
        form.ComboBoxPlotConfig.Text = config
        form.connectButton.PerformClick()
    End Sub

    Private Function Upload() As String
        form.ButtonSingleUpload.PerformClick()
        Return form.tbPlotStatus.Text
    End Function

    ''' <summary>
    ''' Reads one chart line's Y values, in point order, as Singles, because the charting stub keeps
    ''' each point as a PointF.
    ''' </summary>
    Private Function Values(item As Integer) As IEnumerable(Of Single)
        Return form.PlotDisplay.Series(item).Points.Select(Function(point) point.Y)
    End Function

    <Fact>
    Public Sub Connect_then_disconnect_switches_the_controls()
        StartController("RMC150", "0", "0.001", PlotFile(5, 10))
        Connect("RMC150")
        Assert.Equal("CONNECTED", form.tbConnectedStatus.Text)
        Assert.True(form.ButtonSingleUpload.Enabled And form.btnAutoPlotUpload.Enabled And Not form.rmcType.Enabled)
        form.disconnectButton.PerformClick()
        Assert.Equal("DISCONNECTED", form.tbConnectedStatus.Text)
        Assert.True(form.connectButton.Enabled And Not form.ButtonSingleUpload.Enabled)
    End Sub

    <Fact>
    Public Sub Unreachable_controller_is_reported_and_the_form_stays_disconnected()
        Connect("RMC150")
        Assert.StartsWith("Unable to connect. ", Messages.Single())
        Assert.Equal("DISCONNECTED", form.tbConnectedStatus.Text)
        Assert.True(form.connectButton.Enabled And Not form.ButtonSingleUpload.Enabled)
    End Sub

    <Fact>
    Public Sub Watchdog_disconnects_when_the_controller_goes_away()
        StartController("RMC150", "0", "0.001", PlotFile(5, 10))
        Connect("RMC150")
        StopController()
        Assert.True(WaitFor(Function() form.tbConnectedStatus.Text = "DISCONNECTED"))
    End Sub

    <Fact>
    Public Sub Single_upload_charts_every_item_then_waits_for_a_new_plot()
        StartController("RMC150", "0", "0.001", PlotFile(5, 20))
        Connect("RMC150")
        Assert.Equal("LOADED", Upload())
        Assert.Equal({"Targets Pos (pu)", "Actual Pos (pu)", "Target Vel (pu/s)", "Actual Vel (pu/s)", "Ctrl Output (%)"},
                     form.PlotDisplay.Series.Select(Function(series) series.Name))
        Assert.Equal(Enumerable.Range(3000, 20).Select(Function(value) CSng(value)), Values(3))
        ' X is the sample index times the sample period from the header: sample 19 × 0.001 s =
        ' 0.019, compared to 5 decimal places.
        Assert.Equal(0.019, form.PlotDisplay.Series(3).Points(19).X, 5)
        Assert.Equal("Waiting for new plot", Upload())
    End Sub

    <Fact>
    Public Sub RMC200_upload_reads_the_header_as_integers_and_the_period_as_a_float()
        StartController("RMC200", "2", "0.002", PlotFile(5, 20))
        Connect("RMC200", "2")
        Assert.Equal("LOADED", Upload())
        Assert.Equal(Enumerable.Range(4000, 20).Select(Function(value) CSng(value)), Values(4))
        ' The same rule with config 2 and a 0.002 s period: 19 × 0.002 = 0.038.
        Assert.Equal(0.038, form.PlotDisplay.Series(4).Points(19).X, 5)
    End Sub

    <Fact>
    Public Sub Plot_of_more_than_200_samples_is_read_in_blocks_with_every_sample_in_place()
        ' In blocks of 200, the 450 samples arrive as 200, 200 and 50. Each item's values must
        ' still run from item × 1000 to item × 1000 + 449, with no gap or repeat where two blocks
        ' meet.
        StartController("RMC70", "0", "0.001", PlotFile(5, 450))
        Connect("RMC70")
        Assert.Equal("LOADED", Upload())
        For item = 0 To 4
            Assert.Equal(Enumerable.Range(item * 1000, 450).Select(Function(value) CSng(value)), Values(item))
        Next
    End Sub

    <Fact>
    Public Sub Plots_are_saved_as_RMC_Plot_XML_or_as_CSV_in_the_plot_folder()
        StartController("RMC150", "0", "0.001", PlotFile(5, 20), PlotFile(5, 20, 100))
        Connect("RMC150")
        Upload()
        Dim plot = XDocument.Load(Directory.GetFiles(saved, "plotName_*.rmcplots").Single()).Root.Element("Plot")
        Assert.Equal("5", plot.@Items)
        Assert.Equal("0.001", plot.@SamplePeriodS)
        Assert.Equal({"%MD2.3", "%MD2.4", "%MD2.5", "%MD2.6", "%MD2.7"}, plot.Elements("Item").Select(Function(item) item.@Address))
        Assert.Equal("Ctrl Output", plot.Elements("Quantity")(4).@Name)
        Assert.Equal(20, plot.Elements("Sample").Count())
        ' From the first plot, Item4 of sample 19 is 4 × 1000 + 19.
        Assert.Equal("4019", plot.Elements("Sample")(19).@Item4)

        form.ComboBoxFileDataType.SelectedItem = "CSV"
        Upload()
        Dim lines = File.ReadAllLines(Directory.GetFiles(saved, "plotName_*.csv").Single())
        ' One header row of item names, then one row for each of the 20 samples.
        Assert.Equal(21, lines.Length)
        Assert.Equal("Targets Pos,Actual Pos,Target Vel,Actual Vel,Ctrl Output", lines(0))
        Assert.Equal("119,1119,2119,3119,4119", lines(20))
    End Sub

    <Fact>
    Public Sub Item_count_mismatch_is_an_error_and_stops_auto_mode()
        StartController("RMC150", "0", "0.001", PlotFile(3, 20))
        Connect("RMC150")
        form.btnAutoPlotUpload.PerformClick()
        Assert.True(WaitFor(Function() Messages.Count > 0))
        ' The plot file has 3 items, but the form shows its 5 default plot items.
        Assert.Contains("RMC Plot items =  3 Display Plot Items =  5", Messages.Single())
        Assert.True(form.btnAutoPlotUpload.Enabled And Not form.btnStopAutoMode.Enabled And Not form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub Auto_upload_loads_each_new_plot_in_turn_until_stopped()
        StartController("RMC150", "0", "0.001", PlotFile(5, 20), PlotFile(5, 20, 100))
        Connect("RMC150")
        form.btnAutoPlotUpload.PerformClick()
        ' Each of the two plots produces one saved file. The status returns to waiting only after
        ' the second plot has been loaded, so item 0 then holds that plot's values, 100 to 119.
        Assert.True(WaitFor(Function() Directory.GetFiles(saved).Length = 2 AndAlso form.tbPlotStatus.Text = "Waiting for new plot"))
        Assert.Equal(Enumerable.Range(100, 20).Select(Function(value) CSng(value)), Values(0))
        form.btnStopAutoMode.PerformClick()
        Assert.True(form.ButtonSingleUpload.Enabled And form.btnAutoPlotUpload.Enabled And Not form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub Plot_being_captured_shows_loading()
        StartController("RMC150", "0", "0.001", PlotFile(5, 20))
        Dim link = RMCLinkNET.RMCLink.CreateEthernetLink(RMCLinkNET.DeviceType.RMC150, "127.0.0.1")
        link.Connect()
        ' For RMC150 config 0 the header is file 96. Element 9 holds the capture state, which
        ' Present sets to 2. Writing 1 there makes the plot look unfinished, so the upload only
        ' reports loading.
        link.WriteLFile(96, 9, {1}, 0, 1)
        Connect("RMC150")
        Assert.Equal("Loading..", Upload())
    End Sub

    <Fact>
    Public Sub Read_failure_while_polling_is_reported_and_disconnects()
        StartController("RMC150", "0", "0.001", PlotFile(5, 20))
        Connect("RMC150", "16")
        Upload()
        Assert.StartsWith("Unable to read data. ", Messages.Single())
        Assert.Equal("DISCONNECTED", form.tbConnectedStatus.Text)
    End Sub

    <Fact>
    Public Sub Settings_file_saved_then_read_restores_the_fields_and_plot_items()
        Open("RMC200")
        form.ComboBoxPlotConfig.Text = "3"
        form.TextBoxSettingsFile.Text = Path.Combine(Folder, "settings.ini")
        form.ButtonSaveToFile.PerformClick()
        form.rmcType.Text = "RMC70"
        form.ComboBoxPlotConfig.Text = "0"
        form.txtPlotPath.Text = ""
        form.ButtonReadFromFile.PerformClick()
        Assert.Equal({"RMC200", "3", saved}, {form.rmcType.Text, form.ComboBoxPlotConfig.Text, form.txtPlotPath.Text})
        ' Five plot items plus the grid's empty row for new entries.
        Assert.Equal(6, form.dgPlotItems.Rows.Count)
        Assert.Equal("Ctrl Output", form.dgPlotItems.Rows(4).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub Browse_puts_the_chosen_file_in_the_settings_file_path()
        Dim chosen = Path.Combine(Folder, "chosen.ini")
        File.WriteAllText(chosen, "")
        Open("RMC150")
        ' ShowDialog blocks this thread in a modal loop. A Windows Forms timer still ticks on the
        ' same thread during that loop, so it can find the dialog, the one open window other than
        ' the form, and answer it. Stopping the timer first keeps a later tick from acting again.
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(window) window IsNot form)
                                    If dialog Is Nothing Then Return
                                    answer.Stop()
                                    Dim controls = Descendants(dialog)
                                    controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = chosen
                                    controls.OfType(Of Button)().First(Function(button) button.Text.Replace("&", "") = "Open").PerformClick()
                                End Sub
        answer.Start()
        form.ButtonBrowse.PerformClick()
        answer.Dispose()
        Assert.Equal(chosen, form.TextBoxSettingsFile.Text)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and yields each parent before its children.
    ''' </summary>
    Private Shared Function Descendants(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    <Fact>
    Public Sub Plot_items_start_as_five_defaults_and_are_kept_across_a_close_and_a_new_start()
        Open("RMC150")
        Assert.Equal(6, form.dgPlotItems.Rows.Count)
        CType(form.dgPlotItems.DataSource, DataTable).Rows.Add("Pressure", "psi")
        form.Close()
        Dim nextStart As New WindowsApplication1.My.MySettings
        ' The five default items take 10 strings, as alternating name and units, so the added pair
        ' sits at 10 and 11.
        Assert.Equal({"Pressure", "psi"}, nextStart.PlotDataItems.Cast(Of String).Skip(10))
        Assert.Equal("plotName", nextStart.PlotFileName)
        Using again As New Form1
            again.Show()
            ' The new start shows six items plus the empty row.
            Assert.Equal(7, again.dgPlotItems.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Plot_item_typed_into_the_new_row_is_added_to_the_items()
        Open("RMC150")
        Dim grid = form.dgPlotItems
        Dim typed = {"Pressure", "psi"}
        For column = 0 To 1
            ' Row 5 is the empty new row that follows the five default items.
            grid.CurrentCell = grid.Rows(5).Cells(column)
            grid.BeginEdit(False)
            grid.EditingControl.Text = typed(column)
        Next
        ' Moving the current cell off the edited row ends the edit and commits the typed row,
        ' before Close saves the items.
        grid.CurrentCell = grid.Rows(0).Cells(0)
        form.Close()
        Assert.Equal({"Targets Pos", "pu", "Actual Pos", "pu", "Target Vel", "pu/s", "Actual Vel", "pu/s", "Ctrl Output", "%", "Pressure", "psi"},
            WindowsApplication1.My.MySettings.Default.PlotDataItems.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Resize_fits_the_chart_beside_the_control_groups()
        Open("RMC150")
        form.ClientSize = New Size(1400, 700)
        Assert.Equal(New Size(800, 660), form.PlotDisplay.Size)
    End Sub

End Class
