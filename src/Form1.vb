' Polls an RMC motion controller over an Ethernet link for finished plots, reads their samples,
' charts them, and can save each plot as an XML .rmcplots file or a CSV file. Connect builds the
' shared RMC link from the chosen controller type and IP address; ConnectionTimer then checks the
' link, and Disconnect resets the controls when the link drops. In auto mode each Timer1 tick
' calls CheckForPlot, and the single-upload button calls it once. CheckForPlot reads the plot's ID
' and state, and for a new finished plot ReadAndDisplayPlot reads the configuration and sample
' blocks, rebuilds the chart series and optionally writes a file. The item names and units in
' dgPlotItems label the series in order. They are kept as name and units pairs in user settings
' between runs, and can be saved to or loaded from a settings text file together with the
' connection fields.
Imports System.IO
Public Class Form1

    Private xPosLim
    Private xNegLim
    Private yPosLim
    Private yNegLim

    Private lastPosX(100) As Single
    Private lastPosY(100) As Single
    Private posIndex As Integer
    Private trailLen As Integer
    Private startupTrailCntr As Integer = 0

    Private dotWidth As Single = 6

    Private DataItems As Integer = 5
    ''' <summary>
    ''' ID of the last plot that passed the item-count check in ReadAndDisplayPlot. CheckForPlot
    ''' skips a finished plot whose ID equals this value, so the same plot is not read twice. It
    ''' starts at 0.
    ''' </summary>
    Private LastPlotID As Integer = 0

    ''' <summary>
    ''' The one controller link shared by every method here. It is Nothing until the first Connect,
    ''' and each later Connect replaces it.
    ''' </summary>
    Dim RMC As RMCLinkNET.RMCLink

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        connectButton.Enabled = True
        disconnectButton.Enabled = False

        ' if first time running this pgm, create default plot data items

        If My.Settings.PlotDataItems Is Nothing Then
            ' Settings hold a flat list of alternating entries: an item name at each even index
            ' and its units at the next odd index. The five defaults give ten entries.
            My.Settings.PlotDataItems = New System.Collections.Specialized.StringCollection
            My.Settings.PlotDataItems.Add("Targets Pos")
            My.Settings.PlotDataItems.Add("pu")
            My.Settings.PlotDataItems.Add("Actual Pos")
            My.Settings.PlotDataItems.Add("pu")
            My.Settings.PlotDataItems.Add("Target Vel")
            My.Settings.PlotDataItems.Add("pu/s")
            My.Settings.PlotDataItems.Add("Actual Vel")
            My.Settings.PlotDataItems.Add("pu/s")
            My.Settings.PlotDataItems.Add("Ctrl Output")
            My.Settings.PlotDataItems.Add("%")
        End If
        ' Display in DataGrid
        Dim dtbl As New DataTable("ParentTable")
        dtbl.Columns.Add("Item Name", GetType(String))
        dtbl.Columns.Add("Units", GetType(String))

        ' show plot items in settings array
        Dim index As Integer
        ' Step 2 walks the pairs. For the defaults, index takes 0, 2, 4, 6 and 8, making five rows
        ' from the entries at index and index + 1.
        For index = 0 To My.Settings.PlotDataItems.Count - 1 Step 2
            dtbl.Rows.Add(New String() {My.Settings.PlotDataItems.Item(index), My.Settings.PlotDataItems.Item(index + 1)})
        Next index

        ' Associates the table with the datagridview control
        ' It is bound once filled: Mono's grid drops a row added to an empty table after binding.
        dgPlotItems.DataSource = dtbl    ' associate table with datagrid


    End Sub

    ' Mono's grid needs the row it has just added committed, or it ends the program.
    Private Sub dgPlotItems_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dgPlotItems.UserAddedRow
        BindingContext(dgPlotItems.DataSource).EndCurrentEdit()
    End Sub

    Private Sub Form1_Closing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If Not RMC Is Nothing Then
            ' The link is closed only when a ParseTest ping still finds it connected.
            If RMC.IsConnected(RMCLinkNET.PingType.ParseTest) Then RMC.Disconnect()
        End If


        ' Load and ButtonReadFromFile_Click always bind a DataTable with name and units columns.
        Dim dtbl As DataTable = dgPlotItems.DataSource
        ' Rows are flattened back into the alternating name and units layout that Form1_Load
        ' reads, so grid edits survive into the next run.
        Dim strCol As New System.Collections.Specialized.StringCollection

        For Each Row As System.Data.DataRow In dtbl.Rows

            strCol.Add(Row.Item(0).ToString)
            strCol.Add(Row.Item(1).ToString)

        Next
        My.Settings.PlotDataItems = strCol

        My.Settings.Save() ' save user settings on closing

    End Sub

    Private Sub connectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connectButton.Click
        ' Attempt to connect to rmc
        Try
            ' Only ConnectionNotMadeException is caught. When RMC.Connect throws it, the control
            ' changes after that call in Connect are skipped, so the form stays in its
            ' disconnected state.
            Connect()
            ' end of try
        Catch ex As RMCLinkNET.ConnectionNotMadeException
            MessageBox.Show("Unable to connect. " + ex.Message)
        End Try

    End Sub

    Private Sub disconnectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles disconnectButton.Click
        RMC.Disconnect()


        Disconnect()

    End Sub

    Private Sub Connect()
        ' A link left by a failed read or a lost connection is closed before it is replaced.
        If Not RMC Is Nothing Then RMC.Disconnect()
        ' The controller type text picks the device type passed with the IP address text. The same
        ' three strings also select the file numbers in every read method below.
        Select Case rmcType.Text
            Case "RMC70"
                RMC = RMCLinkNET.RMCLink.CreateEthernetLink(RMCLinkNET.DeviceType.RMC70, IPAddrValue.Text)
            Case "RMC150"
                RMC = RMCLinkNET.RMCLink.CreateEthernetLink(RMCLinkNET.DeviceType.RMC150, IPAddrValue.Text)
            Case "RMC200"
                RMC = RMCLinkNET.RMCLink.CreateEthernetLink(RMCLinkNET.DeviceType.RMC200, IPAddrValue.Text)
            Case Else
        End Select

        RMC.Connect()

        disconnectButton.Enabled = True
        connectButton.Enabled = False
        rmcType.Enabled = False
        IPAddrValue.Enabled = False
        btnAutoPlotUpload.Enabled = True
        tbConnectedStatus.Text = "CONNECTED"
        tbConnectedStatus.ForeColor = Color.Green
        ' ConnectionTimer starts here and checks the link on each tick. Timer1, which drives plot
        ' polling, is started only by the auto-upload button.
        ConnectionTimer.Enabled = True
        ButtonSingleUpload.Enabled = True

    End Sub

    ''' <summary>
    ''' Resets the controls and stops Timer1 only. The Disconnect button closes the link before this
    ''' runs; after a failed read or a lost connection the next Connect closes it.
    ''' </summary>
    Private Sub Disconnect()
        'disable disconnect button, enable connect button
        connectButton.Enabled = True
        disconnectButton.Enabled = False
        startupTrailCntr = 0

        rmcType.Enabled = True
        IPAddrValue.Enabled = True

        Dim plotGraphics As Graphics
        ' Drawing through CreateGraphics only paints over the chart's current surface; the series
        ' themselves are not removed.
        plotGraphics = PlotDisplay.CreateGraphics() ' graphics for the chart
        plotGraphics.Clear(Color.White)         ' clear chart
        plotGraphics.Dispose()

        tbConnectedStatus.Text = "DISCONNECTED"
        tbConnectedStatus.ForeColor = Color.Red

        ' Clearing the blink indicator and the auto-mode buttons leaves auto mode off after any
        ' disconnect, consistent with the Timer1.Stop below.
        rdoPlotScan.Checked = False
        btnAutoPlotUpload.Enabled = False
        btnStopAutoMode.Enabled = False
        ButtonSingleUpload.Enabled = False

        Timer1.Stop()


    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'This subroutine is executed ever time the timer takes a reading


        CheckForPlot()

        ' 'Blink frequency "LEDs"
        If rdoPlotScan.Checked = True Then 'Toggle the Communication Tab colors, so it blinks
            ' Each tick flips the indicator, so it blinks at half the Timer1 tick rate.
            rdoPlotScan.Checked = False
        Else
            rdoPlotScan.Checked = True
        End If


    End Sub


    Private Sub CheckForPlot()
        Dim plotID As Integer
        Dim plotState As Integer

        ' A minimized form skips the poll entirely, so no plot is read or charted until the form
        ' is restored; Timer1 keeps ticking meanwhile.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        Dim plotConfig As Integer
        Try
            If RMC.IsConnected(RMCLinkNET.PingType.Basic) Then ' RMC is connected
                ' Val reads the leading number of the combo text and gives 0 for empty or
                ' non-numeric text.
                plotConfig = Val(ComboBoxPlotConfig.Text)
                ' GetPlotIDandState fills both values by reference. For an unknown controller type
                ' both stay 0, which leads to the waiting text below.
                GetPlotIDandState(plotConfig, plotID, plotState)

                'If plot ready to read then read plot and display plot
                If plotState = 2 And plotID <> LastPlotID Then
                    'read and display plot
                    ReadAndDisplayPlot(plotID)
                    tbPlotStatus.Text = "LOADED"
                Else
                    ' Reached for any state other than 2, and for state 2 with an ID already read.
                    ' For example, state 2 with ID equal to LastPlotID fails this test, matches
                    ' plotID = LastPlotID below and shows the waiting text. A state such as 3 with
                    ' a new ID matches neither test and leaves the status text as it was.
                    If plotState = 1 Then
                        tbPlotStatus.Text = "Loading.."
                    Else
                        If plotState = 0 Or plotID = LastPlotID Then
                            tbPlotStatus.Text = "Waiting for new plot"
                        End If


                    End If
                End If
            End If
        Catch exception As RMCLinkNET.ReadWriteFailedException
            ' A failed read resets the form through Disconnect, which also stops auto mode. Other
            ' exception types are not caught here and pass to the caller.
            MessageBox.Show("Unable to read data. " + exception.Message)
            Disconnect()
        End Try


    End Sub
    Private Sub btnAutoPlotUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoPlotUpload.Click

        btnAutoPlotUpload.Enabled = False
        btnStopAutoMode.Enabled = True
        ButtonSingleUpload.Enabled = False
        ' From now on each Timer1 tick polls for a finished plot. The single-upload button stays
        ' disabled, so a manual poll cannot be started while auto mode runs.
        Timer1.Start() ' Update communication status timer

    End Sub

    Private Sub btnStopAutoMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopAutoMode.Click

        StopAutoMode()

    End Sub


    ''' <summary>
    ''' Also called by ReadAndDisplayPlot on an item-count mismatch, so auto polling stops before
    ''' the error message appears.
    ''' </summary>
    Private Sub StopAutoMode()

        btnStopAutoMode.Enabled = False
        btnAutoPlotUpload.Enabled = True
        rdoPlotScan.Checked = False
        ButtonSingleUpload.Enabled = True

        Timer1.Stop() ' stop communication status timer

    End Sub


    Private Sub Form1_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        Dim plotPanelWidthLim As Double
        Dim plotPanelHeightLim As Double
        ' The chart gets the client area minus a fixed margin of 600 in width and 40 in height.
        plotPanelWidthLim = Me.ClientSize.Width - 600
        plotPanelHeightLim = Me.ClientSize.Height - 40


        ' When limits are set, the chart keeps the Y-to-X ratio of the limit ranges and takes the
        ' largest size that fits. Example: an 800 by 400 area gives a panel ratio of 0.5. An X
        ' range of 10 and a Y range of 4 give 0.4, which is not above 0.5, so the width is 800 and
        ' the height is 0.4 × 800 = 320.
        If xPosLim <> Nothing Then
            Dim plotRangeX As Double
            Dim plotPanelScale As Double
            plotPanelScale = plotPanelHeightLim / plotPanelWidthLim
            plotRangeX = xPosLim - xNegLim
            Dim plotRangeY As Double
            plotRangeY = yPosLim - yNegLim
            Dim plotScale As Double
            plotScale = plotRangeY / plotRangeX

            If plotScale <= plotPanelScale Then
                PlotDisplay.Width = plotPanelWidthLim
                PlotDisplay.Height = plotScale * PlotDisplay.Width
            Else
                PlotDisplay.Height = plotPanelHeightLim
                PlotDisplay.Width = PlotDisplay.Height / plotScale
            End If
        Else
            PlotDisplay.Width = plotPanelWidthLim
            PlotDisplay.Height = plotPanelHeightLim
        End If
    End Sub

    ''' <summary>
    ''' Reads configuration number plotConfig and returns, by reference, the sample count, the
    ''' captured count, the sample period and one register address string per plot item. regAddr
    ''' must hold at least 16 entries.
    ''' </summary>
    Private Sub GetPlotConfig(ByVal plotConfig As Integer, ByRef dataItems As Integer, ByRef plotSamples As Integer, _
                              ByRef capturedSamples As Integer, ByRef plotPeriod As Single, ByRef regAddr() As String)

        Dim plotData(32) As Single
        Dim plotIndices(32) As Integer
        Dim index

        Select Case rmcType.Text
            Case "RMC70"
                ' RMC70 and RMC150 keep all values as floats in one file read from element 1.
                ' RMC200 reads the same 32 values as integers, plus the period as one float from
                ' element 2.
                RMC.ReadFFile(32 + plotConfig, 1, plotData, 0, 32)
                plotSamples = plotData(0)
                plotPeriod = plotData(1)
            Case "RMC150"
                RMC.ReadFFile(96 + plotConfig, 1, plotData, 0, 32)
                plotSamples = plotData(0)
                plotPeriod = plotData(1)
            Case "RMC200"
                RMC.ReadLFile(512 + plotConfig, 1, plotIndices, 0, 32)
                RMC.ReadFFile(512 + plotConfig, 2, plotData, 0, 1)
                ' The period is taken from plotData(0) before the copy loop below overwrites that
                ' entry with the integer values.
                plotPeriod = plotData(0)
                plotSamples = plotIndices(0)

                ' Copying the integers into plotData lets the captured-count and register reads
                ' below use one array for every controller type.
                For index = 0 To 31
                    plotData(index) = plotIndices(index)
                Next index

        End Select

        ' For an unrecognized controller type, plotData is still all zeros, so capturedSamples and
        ' dataItems both come out 0.
        capturedSamples = plotData(9)

        ' get regnums assigned to plot vars
        dataItems = 0
        index = 0
        ' Up to 16 register numbers start at entry 15, and the list ends at the first zero. Each
        ' number splits by 4096 into a quotient and a remainder; since & binds looser than Mod,
        ' the remainder is computed before joining. For example, 8195 gives Int(8195 / 4096) = 2
        ' and 8195 Mod 4096 = 3, so the address text is %MD2.3.
        Do While (index < 16 And Not plotData(15 + index) = 0)
            dataItems = dataItems + 1
            regAddr(index) = "%MD" & Int(plotData(15 + index) / 4096) _
                & "." & plotData(15 + index) Mod 4096
            index = index + 1
        Loop

        dataItems = index

    End Sub
    ''' <summary>
    ''' Reads the ID and state pair from element 8 of the same configuration file that GetPlotConfig
    ''' uses. For an unknown controller type, both ByRef values are left as passed.
    ''' </summary>
    Private Sub GetPlotIDandState(ByVal plotConfig As Integer, ByRef plotID As Integer, ByRef plotState As Integer)

        Dim plotData(1) As Single
        Dim plotIndices(1) As Integer
        Select Case rmcType.Text
            Case "RMC70"
                RMC.ReadFFile(32 + plotConfig, 8, plotData, 0, 2)
                plotID = plotData(0)
                plotState = plotData(1)
            Case "RMC150"
                RMC.ReadFFile(96 + plotConfig, 8, plotData, 0, 2)
                plotID = plotData(0)
                plotState = plotData(1)
            Case "RMC200"
                RMC.ReadLFile(512 + plotConfig, 8, plotIndices, 0, 2)
                plotID = plotIndices(0)
                plotState = plotIndices(1)
            Case Else
        End Select

    End Sub


    Private Sub ConnectionTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectionTimer.Tick
        ' Periodically attempt to read RMC data as a test for connectin

        Try 'Catch any exceptions thrown
            ' Any exception, as well as a failed Basic ping, resets the form. Disconnect leaves
            ' this timer enabled, so it keeps running after a drop until the next Connect.
            If Not RMC.IsConnected(RMCLinkNET.PingType.Basic) Then
                ' check status of basic connection to rmc
                Disconnect()
            End If
        Catch ex As Exception
            ' handle all exceptions that occur
            Disconnect()
        End Try
    End Sub


    ''' <summary>
    ''' Uploads samples in blocks of 200. tempData is item-major: item i holds samples i*200 to
    ''' i*200+199. Example: 450 samples gives lastFullBlock = Int(450 / 200) - 1 = 1. Blocks 0
    ''' and 1 fill rows 0 to 399, and the partial block fills rows 400 to 449.
    ''' </summary>
    Private Function ReadPlot(ByVal plotConfig, ByVal dataItems, ByVal plotSamples,
                               ByVal capturedSamples) As Single(,)
        Dim plotSet(0, 0) As Single
        Dim block As Integer

        ' Sample data sits in file plotBase + plotConfig, separate from the configuration file
        ' that GetPlotConfig reads. An unknown controller type uses base 0.
        Dim plotBase As Integer
        Select Case rmcType.Text
            Case "RMC70"
                plotBase = 40
            Case "RMC150"
                plotBase = 104
            Case "RMC200"
                plotBase = 576
            Case Else
                plotBase = 0
        End Select

        Dim plotData(1) As Integer
        Dim lastFullBlock As Integer
        ' Read max of 200 samples of all data items from specified plot

        plotData(0) = 1 ' start sample num
        ' Element 0 receives start sample 1 and element 1 the block size 200 before any block is
        ' read. The partial block later rewrites only element 1 with its smaller count.
        plotData(1) = 200 ' num samples
        RMC.WriteLFile(plotBase + plotConfig, 0, plotData, 0, 2)

        ' Rows are samples and columns are items. With capturedSamples of 0 the row bound is -1,
        ' the array is empty, and neither read below runs.
        ReDim plotSet((capturedSamples - 1), (dataItems - 1))

        lastFullBlock = Int(capturedSamples / 200) - 1
        ' Sized for one full block of every item. The partial block reuses it and fills only its
        ' first remainder × dataItems entries.
        Dim tempData((200 * dataItems)) As Single
        Dim plotParams(4) As Integer

        Dim i, j As Integer
        ' When the loop ends, block is lastFullBlock + 1, and the partial block below uses that as
        ' its row offset. With fewer than 200 samples, the loop body never runs, block stays 0, and
        ' the partial block starts at row 0.
        For block = 0 To lastFullBlock
            ' Each block reads the five parameter values first, then 200 × dataItems floats from
            ' element 5, always into the start of tempData.
            RMC.ReadLFile(plotBase + plotConfig, 0, plotParams, 0, 5)
            RMC.ReadFFile(plotBase + plotConfig, 5, tempData, 0, 200 * dataItems)
            For i = 0 To dataItems - 1   ' data id
                For j = 0 To 199  ' time
                    plotSet(block * 200 + j, i) = tempData(i * 200 + j)
                Next j
            Next i
        Next block

        'read last partial block of data

        If capturedSamples Mod 200 <> 0 Then
            ' not an integer number of 200 samples
            plotData(0) = capturedSamples Mod 200
            ' The remainder becomes the block size for this last read. The data is still
            ' item-major, but with the remainder as the stride. For 450 samples the remainder is
            ' 50, so item 1's samples are tempData(50) to tempData(99), and they land in rows 400
            ' to 449.
            RMC.WriteLFile(plotBase + plotConfig, 1, plotData, 0, 1)
            RMC.ReadLFile(plotBase + plotConfig, 0, plotParams, 0, 5)
            RMC.ReadFFile(plotBase + plotConfig, 5, tempData, 0, (capturedSamples Mod 200) * dataItems)
            For i = 0 To dataItems - 1       ' loop through data items
                For j = 0 To (capturedSamples Mod (200) - 1)   ' get each sample
                    plotSet(block * 200 + j, i) = tempData(i * (capturedSamples Mod (200)) + j)
                Next j
            Next i
        End If

        ReadPlot = plotSet

    End Function

    Private Sub ButtonSingleUpload_Click(sender As Object, e As EventArgs) Handles ButtonSingleUpload.Click

        ' Runs one poll under the same rules as a Timer1 tick, so nothing is read when the current
        ' plot ID was already read.
        CheckForPlot()

    End Sub

    Private Sub ReadAndDisplayPlot(ByVal PlotID As Integer)

        Dim plotConfig As Integer
        Dim dataItems As Integer
        Dim plotSamples As Integer
        Dim capturedSamples As Integer
        Dim plotPeriod As Single

        Dim rowIndex As Integer
        Dim regAddr(15) As String
        Dim graphData() As Single
        Dim itemNames() As String
        Dim units() As String

        ' get RMC plot configuration details
        plotConfig = CInt(ComboBoxPlotConfig.Text)
        ' Besides the counts, this fills regAddr with one address per item for the file writers.
        GetPlotConfig(plotConfig, dataItems, plotSamples, capturedSamples, plotPeriod, regAddr)

        ' One grid row is left out of the count: the row the grid keeps for entering a new item.
        ' The named items and the RMC's items must then match one-to-one.
        If dataItems <> dgPlotItems.Rows.Count - 1 Then
            ' error if display items and rmc items are not the same
            StopAutoMode()
            MsgBox("error: The plot items list must have the same number items as the plot in the RMC.  " & _
                   "RMC Plot items = " & Str(dataItems) & " Display Plot Items = " & Str(dgPlotItems.Rows.Count - 1))
            Exit Sub
        End If

        ' The ID is recorded before the samples are read. A read that throws below therefore still
        ' marks this plot as read, and CheckForPlot will not read it again.
        LastPlotID = PlotID

        ' read data from new plot
        Dim plotData(,) As Single

        plotData = ReadPlot(plotConfig, dataItems, plotSamples, capturedSamples)

        ' The series loop below indexes graphData by plotData rows, so plotSamples must be at least
        ' capturedSamples. The X value is plotPeriod × sample index. For example, a period of
        ' 0.001 puts sample 3 at 0.003.
        ReDim graphData(plotSamples - 1)

        ' create time array for X axis
        For rowIndex = 0 To plotSamples - 1
            graphData(rowIndex) = plotPeriod * rowIndex
        Next rowIndex

        ReDim itemNames(dataItems - 1)
        ReDim units(dataItems - 1)

        ' Series are rebuilt from scratch for each plot, so series index rowIndex matches grid row
        ' rowIndex and column rowIndex of plotData.
        PlotDisplay.Series.Clear()
        For rowIndex = 0 To dataItems - 1

            itemNames(rowIndex) = dgPlotItems.Rows(rowIndex).Cells(0).Value
            units(rowIndex) = dgPlotItems.Rows(rowIndex).Cells(1).Value

            PlotDisplay.Series.Add(itemNames(rowIndex) & " (" & units(rowIndex) & ")")
            PlotDisplay.Series(rowIndex).Points.Clear()
            ' Set the chart types to line charts.
            PlotDisplay.Series(rowIndex).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Next rowIndex

        ' plot data to form
        ' Populate series data
        Dim intCol As Integer
        For intCol = 0 To dataItems - 1
            ' Points are added item by item across all captured rows, and each X value comes from
            ' graphData at the same row.
            For rowIndex = 0 To UBound(plotData, 1)
                PlotDisplay.Series(intCol).Points.AddXY(graphData(rowIndex), plotData(rowIndex, intCol))
            Next rowIndex
        Next intCol

        ' update graph
        PlotDisplay.Update()

        ' save plot to file
        If (cbSaveToFile.Checked) Then
            ' The file type combo picks the writer: "RMC Plot" writes the XML .rmcplots file, and
            ' any other choice writes CSV.
            If ComboBoxFileDataType.SelectedItem.ToString = "RMC Plot" Then

                PlotCreateXMLFile(plotData, regAddr, itemNames, units, plotPeriod, PlotID)
            Else
                PlotCreateCSVfile(plotData, regAddr, itemNames, units, plotPeriod, PlotID)
            End If
        End If

    End Sub

    Private Sub ButtonBrowse_Click(sender As Object, e As EventArgs) Handles ButtonBrowse.Click
        Dim fileDialog As OpenFileDialog = New OpenFileDialog

        fileDialog.Title = "Open File Dialog"
        ' FilterIndex is one-based, so 2 preselects the ini filter, the second pair in Filter.
        fileDialog.InitialDirectory = "C:\"
        fileDialog.Filter = "All files (*.*)|*.*|ini files (*.ini)|*.ini"
        fileDialog.FilterIndex = 2
        fileDialog.RestoreDirectory = True
        If (fileDialog.ShowDialog() = DialogResult.OK) Then
            TextBoxSettingsFile.Text = fileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the settings file, since append is False. It writes seven setting lines in a
    ''' fixed order, then a name line and a units line for each grid row; ButtonReadFromFile_Click
    ''' reads them back in the same order.
    ''' </summary>
    Private Sub ButtonSaveToFile_Click(sender As Object, e As EventArgs) Handles ButtonSaveToFile.Click
        ' save settings datagrid to file
        Using sw As New StreamWriter(TextBoxSettingsFile.Text, False)
            ' save settings parameters to file
            sw.WriteLine(rmcType.Text)
            sw.WriteLine(IPAddrValue.Text)
            sw.WriteLine(ComboBoxFileDataType.Text)
            sw.WriteLine(txtPlotPath.Text)
            sw.WriteLine(txtPlotName.Text)
            sw.WriteLine(ComboBoxPlotConfig.Text)
            ' The check box is written as its Boolean text, which ButtonReadFromFile_Click
            ' converts back when it assigns Checked.
            sw.WriteLine(cbSaveToFile.Checked)
            ' save plot settings to file
            Dim dtbl As DataTable = dgPlotItems.DataSource

            For Each Row As System.Data.DataRow In dtbl.Rows

                sw.WriteLine(Row.Item(0).ToString)
                sw.WriteLine(Row.Item(1).ToString)

            Next
        End Using
    End Sub

    Private Sub ButtonReadFromFile_Click(sender As Object, e As EventArgs) Handles ButtonReadFromFile.Click
        ' False turns off byte-order-mark detection. Lines are taken in exactly the order
        ' ButtonSaveToFile_Click writes them.
        Using sr As New StreamReader(TextBoxSettingsFile.Text, False)
            'read settings from file and write settings to grid

            rmcType.Text = sr.ReadLine
            IPAddrValue.Text = sr.ReadLine
            ComboBoxFileDataType.Text = sr.ReadLine
            txtPlotPath.Text = sr.ReadLine
            txtPlotName.Text = sr.ReadLine
            ComboBoxPlotConfig.Text = sr.ReadLine
            cbSaveToFile.Checked = sr.ReadLine

            Dim itemName As String = ""
            Dim itemUnits As String = ""
            Dim dtbl As New DataTable("ParentTable")
            dtbl.Columns.Add("Item Name", GetType(String))
            dtbl.Columns.Add("Units", GetType(String))

            itemName = sr.ReadLine
            itemUnits = sr.ReadLine

            ' The loop ends when a name line is missing. A name without a following units line is
            ' still added, with Nothing passed for its units.
            While (itemName IsNot Nothing)
                dtbl.Rows.Add(New String() {itemName, itemUnits})

                itemName = sr.ReadLine
                itemUnits = sr.ReadLine
            End While
            ' Bound once filled, as in Form1_Load.
            dgPlotItems.DataSource = dtbl

        End Using

    End Sub

    ''' <summary>
    ''' Reads one float from element 0 of a file chosen by controller type. An unknown type returns
    ''' 0 from the unfilled array.
    ''' </summary>
    Private Function GetLoopTime() As Single
        Dim loopTime(1) As Single
        Select Case rmcType.Text
            Case "RMC70"
                RMC.ReadFFile(20, 0, loopTime, 0, 1)
            Case "RMC150"
                RMC.ReadFFile(44, 0, loopTime, 0, 1)
            Case "RMC200"
                RMC.ReadFFile(18, 0, loopTime, 0, 1)
        End Select
        Return loopTime(0)
    End Function

    ''' <summary>
    ''' Writes the XML plot file: a header with the sample period and item count, one Item and one
    ''' Quantity element per plot item, then one Sample line per row with one ItemN attribute per
    ''' item.
    ''' </summary>
    Private Sub PlotCreateXMLFile(ByVal plotSet, ByVal regAddr, ByVal itemNames, ByVal units, ByVal plotPeriod, ByVal PlotId)
        Dim PlotFileName As String = ""
        Dim PlotRowIndex, PlotItemIndex As Integer

        Dim firstLevelIndent
        Dim secondLevelIndent
        Dim fileText As String = ""

        Dim myTime As DateTime = Now()
        Dim myUniqueTime As String

        ' Str puts a leading space before each non-negative number, so the stamp contains spaces;
        ' for example, month 7 appears as " 7". Hour, minute, second and millisecond are joined
        ' with no separators.
        myUniqueTime = Str(myTime.Year) & "_" & Str(myTime.Month) & "_" _
            & Str(myTime.Day) & "_" & Str(myTime.Hour) & Str(myTime.Minute) _
            & Str(myTime.Second) & Str(myTime.Millisecond)
        ' The folder and base name come from the two text boxes, joined with a backslash.
        PlotFileName = (txtPlotPath.Text) & "\" & (txtPlotName.Text) & "_" _
            & myUniqueTime & ".rmcplots"

        firstLevelIndent = ChrW(9) & ChrW(9)
        secondLevelIndent = ChrW(9) & ChrW(9) & ChrW(9)

        Dim plotFile As New System.IO.StreamWriter(PlotFileName)

        ' Pen colors are picked by item index 0 to 15, which covers the 16 items that
        ' GetPlotConfig can return at most.
        Dim penColor(16)
        penColor(0) = "16#E0E000"
        penColor(1) = "16#0000FF"
        penColor(2) = "16#FF00FF"
        penColor(3) = "16#FF0000"
        penColor(4) = "16#00E000"
        penColor(5) = "16#E0E000"
        penColor(6) = "16#00E0E0"
        penColor(7) = "16#C0C0C0"
        penColor(8) = "16#0066FF"
        penColor(9) = "16#CC99FF"
        penColor(10) = "16#CC99FF"
        penColor(11) = "16#663399"
        penColor(12) = "16#FF99CC"
        penColor(13) = "16#003399"
        penColor(14) = "16#00CC99"
        penColor(15) = "16#808000"


        fileText = "<?xml version='1.0' encoding='utf-8'?>" & vbCrLf
        fileText = fileText & "<PlotFolderRoot" & vbCrLf
        fileText = fileText & ChrW(9) & "Name=" & Chr(34) & "Plot1" & Chr(34) & vbCrLf
        fileText = fileText & ChrW(9) & "Comment=" & Chr(34) & Chr(34) & vbCrLf
        fileText = fileText & ChrW(9) & "PlotFileVersion = " & Chr(34) & "1.1" & Chr(34) & ">" & vbCrLf
        fileText = fileText & ChrW(9) & "<Plot" & vbCrLf
        fileText = fileText & firstLevelIndent + "Name=" & Chr(34) & "Controller1:NoName:1" & Chr(34) & vbCrLf
        fileText = fileText & firstLevelIndent + "Comment = " & Chr(34) & Chr(34) & vbCrLf
        fileText = fileText & firstLevelIndent + "SamplePeriodS=" & Chr(34) & plotPeriod & Chr(34) & vbCrLf
        fileText = fileText & firstLevelIndent + "CapturedDT=" & Chr(34) & "9999-01-01 0 01:01:01.001" & Chr(34) & vbCrLf
        fileText = fileText & firstLevelIndent + "LoopsPerInt=" & Chr(34) & "1" & Chr(34) & vbCrLf
        ' Items is the column count of plotSet, the same value as dataItems.
        fileText = fileText & firstLevelIndent + "Items=" & Chr(34) & (UBound(plotSet, 2) + 1) & Chr(34) & vbCrLf
        fileText = fileText & firstLevelIndent + "FirstIntEver=" & Chr(34) & "0" & Chr(34) & ">" & vbCrLf
        fileText = fileText & firstLevelIndent + "<Controller" & vbCrLf
        fileText = fileText & secondLevelIndent + "ControllerType =" & Chr(34) & rmcType.Text & Chr(34) _
                      & "/>" & vbCrLf

        ' build <item .../> tags for xml  
        ' create item text
        Dim itemBuf(0, 0) As String
        ReDim itemBuf(UBound(plotSet, 2), 3)
        For PlotItemIndex = 0 To UBound(plotSet, 2)
            itemBuf(PlotItemIndex, 1) = "<Item"
            itemBuf(PlotItemIndex, 2) = "Address=" & Chr(34) & regAddr(PlotItemIndex) & Chr(34)
            itemBuf(PlotItemIndex, 3) = "Type=" & Chr(34) & "REAL" & Chr(34) & "/>"
        Next PlotItemIndex

        ' create item line to write to file
        For PlotItemIndex = 0 To UBound(plotSet, 2)
            fileText = fileText + firstLevelIndent + itemBuf(PlotItemIndex, 1) + vbCrLf
            fileText = fileText + secondLevelIndent + itemBuf(PlotItemIndex, 2) + vbCrLf
            fileText = fileText + secondLevelIndent + itemBuf(PlotItemIndex, 3) + vbCrLf
        Next PlotItemIndex

        Dim quantityText(0, 0) As String
        ReDim quantityText(UBound(plotSet, 1), 10)

        ' display quantities
        For PlotItemIndex = 0 To UBound(plotSet, 2)
            quantityText(PlotItemIndex, 0) = "<Quantity"
            ' Escape turns characters such as quotes and angle brackets in the grid text into
            ' entities, so the attribute stays well formed.
            quantityText(PlotItemIndex, 1) = "Name=" & Chr(34) & System.Security.SecurityElement.Escape(itemNames(PlotItemIndex)) & Chr(34)
            quantityText(PlotItemIndex, 2) = "Units=" & Chr(34) & System.Security.SecurityElement.Escape(units(PlotItemIndex)) & Chr(34)
            quantityText(PlotItemIndex, 3) = "Formula=" & Chr(34) & regAddr(PlotItemIndex) & Chr(34)
            quantityText(PlotItemIndex, 4) = "Filter=" & Chr(34) & "False" & Chr(34)
            quantityText(PlotItemIndex, 5) = "Type=" & Chr(34) & "REAL" & Chr(34)
            quantityText(PlotItemIndex, 6) = "DecPlaces=" & Chr(34) & "3" & Chr(34)
            quantityText(PlotItemIndex, 7) = "Graph=" & Chr(34) & "True" & Chr(34)
            quantityText(PlotItemIndex, 8) = "Pen=" & Chr(34) & penColor(PlotItemIndex) & Chr(34)
            quantityText(PlotItemIndex, 9) = "AutoScale=" & Chr(34) & "True" & Chr(34)
            quantityText(PlotItemIndex, 10) = "AutoGroup=" & Chr(34) & "True" & Chr(34) & "/>"
        Next PlotItemIndex

        For PlotItemIndex = 0 To UBound(plotSet, 2)
            fileText = fileText + firstLevelIndent & (quantityText(PlotItemIndex, 0)) & vbCrLf

            For PlotRowIndex = 1 To 10
                fileText = fileText + secondLevelIndent + quantityText(PlotItemIndex, PlotRowIndex) _
                               + vbCrLf
            Next PlotRowIndex
        Next PlotItemIndex

        ' The header is written once. Each sample line is then written as soon as it is built, and
        ' setting fileText to Nothing acts as an empty string for the next &.
        plotFile.Write(fileText)
        fileText = Nothing

        ' Each Sample line carries its row number as Int and one ItemN attribute per column; for
        ' example, row 0 with two items gets Int, Item0 and Item1 attributes.
        For PlotRowIndex = 0 To UBound(plotSet, 1)

            fileText = fileText & "<Sample Int=" & Chr(34) & PlotRowIndex & Chr(34)
            For PlotItemIndex = 0 To UBound(plotSet, 2)
                fileText = fileText & " Item" & PlotItemIndex & "=" & Chr(34) & plotSet(PlotRowIndex, PlotItemIndex) & Chr(34)
            Next PlotItemIndex
            fileText = fileText & " />" & vbCrLf
            plotFile.Write(fileText)
            fileText = Nothing

        Next PlotRowIndex
        ' fileText is Nothing here, so only the two closing tags are written.
        fileText = fileText & ChrW(9) & "</Plot>"
        fileText = fileText & "</PlotFolderRoot>"
        plotFile.Write(fileText)

        plotFile.Close()
    End Sub

    ''' <summary>
    ''' Writes a CSV file named like the XML one but ending in .csv. It starts with a header of item
    ''' names only, without units, followed by one line per sample with the item values in column
    ''' order.
    ''' </summary>
    Private Sub PlotCreateCSVfile(ByVal plotSet, ByVal regAddr, ByVal itemNames, ByVal units, ByVal plotPeriod, ByVal PlotId)
        Dim PlotFileName As String
        Dim PlotRowIndex, PlotItemIndex As Integer

        Dim fileText As String = ""

        Dim myTime As DateTime = Now()
        Dim myUniqueTime As String

        myUniqueTime = Str(myTime.Year) & "_" & Str(myTime.Month) & "_" _
            & Str(myTime.Day) & "_" & Str(myTime.Hour) & Str(myTime.Minute) _
            & Str(myTime.Second) & Str(myTime.Millisecond)
        PlotFileName = (txtPlotPath.Text) & "\" & (txtPlotName.Text) & "_" & myUniqueTime & ".csv"

        Dim plotFile As New System.IO.StreamWriter(PlotFileName)

        ' write data items header
        For PlotItemIndex = 0 To UBound(plotSet, 2)
            If PlotItemIndex > 0 Then fileText = fileText + ","
            fileText = fileText + CStr(itemNames(PlotItemIndex))
        Next PlotItemIndex
        fileText = fileText + vbCrLf
        plotFile.Write(fileText)
        fileText = Nothing

        For PlotRowIndex = 0 To UBound(plotSet, 1)
            For PlotItemIndex = 0 To UBound(plotSet, 2)
                ' comma delimited field except the first one
                If PlotItemIndex > 0 Then fileText = fileText + ","
                ' build comma delimited lines of data
                fileText = fileText + CStr(plotSet(PlotRowIndex, PlotItemIndex))
            Next PlotItemIndex     ' save one line of data
            fileText = fileText + vbCrLf
            plotFile.Write(fileText)
            fileText = Nothing
        Next PlotRowIndex
        ' fileText is Nothing after the last row, so this final write adds no text.
        plotFile.Write(fileText)
        plotFile.Close()
    End Sub


End Class
