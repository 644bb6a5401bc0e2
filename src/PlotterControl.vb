''' <summary>
''' The "Plot" page: the controller's profile table in a grid with a navigator, charted beside it.
''' MonitorMain binds the table, then calls populateControls and setTitles.
''' </summary>
Public Class PlotterControl

    ''' <summary>
    ''' Raised once, when the page is created.
    ''' </summary>
    Public Event Load As EventHandler

    Public keyContinue As KeyEventArgs

    ''' <summary>
    ''' The plot items list Form1 keeps, alternating name and units. Nothing until getSettings finds it.
    ''' </summary>
    Private plotItems As System.Collections.Specialized.StringCollection

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        RaiseEvent Load(Me, EventArgs.Empty)
    End Sub

    Public Sub getSettings()
        plotItems = My.Settings.PlotDataItems
    End Sub

    ''' <summary>
    ''' Charts the bound table: its first column along X and one line per other column.
    ''' </summary>
    Public Sub populateControls()
        Dim table As DataTable = bindingSource1.DataSource
        chart1.Series.Clear()
        For column = 1 To table.Columns.Count - 1
            Dim line = chart1.Series.Add(table.Columns(column).ColumnName)
            line.ChartType = DataVisualization.Charting.SeriesChartType.Line
            For Each row As DataRow In table.Rows
                line.Points.AddXY(Val(row(0)), Val(row(column)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Names a line "name (units)" where the plot items list has an entry for it. The others keep
    ''' the names of their columns, which populateControls gave them.
    ''' </summary>
    Public Sub setTitles()
        For index = 0 To chart1.Series.Count - 1
            If plotItems IsNot Nothing AndAlso plotItems.Count > 2 * index + 1 Then
                chart1.Series(index).Name = plotItems(2 * index) & " (" & plotItems(2 * index + 1) & ")"
            End If
        Next
        chart1.Invalidate()
    End Sub

    ''' <summary>
    ''' Redraws the chart from the bound table, when one is bound.
    ''' </summary>
    Public Sub becomeActive()
        If bindingSource1.DataSource IsNot Nothing Then
            populateControls()
            setTitles()
        End If
    End Sub

    ''' <summary>
    ''' Ends the binding, so that nothing reads the table once the link is dropped.
    ''' </summary>
    Public Sub OnClose()
        dataGridView1.DataSource = Nothing
        bindingNavigator1.BindingSource = Nothing
        bindingSource1.DataSource = Nothing
    End Sub

End Class
