''' <summary>
''' Form that joins RMC to a plotter control and a setup control across two tabs. Load pulls the
''' plotter's settings, and setupserver connects with the saved address and type. It then shows the
''' reply to "?vs" in the status bar, sends "mprofile", and binds the first profile table to the
''' plotter's grid, navigator and plot. Closing shuts the plotter before disconnecting.
''' </summary>
Public Class MonitorMain

    Private connected As Boolean = False
    Private commandName As String = ""
    Private returnInfo As String = ""
    Private errornum As Integer = 0
    Private errorText As String = ""

    Sub setupserver()

        RMC.Connect(My.Settings.IPaddress, My.Settings.RMCtype)
        commandName = "?vs"
        RMC.WriteLine(commandName)
        returnInfo = RMC.ReadLine()
        statusbar2.Text = "Connected:  " & returnInfo & "  on " & My.Settings.IPaddress
        statusbar2.Invalidate()

        commandName = "mprofile"
        RMC.WriteLine(commandName)

        ' One binding source feeds both grid and navigator, so they share a current row; it is set
        ' before populateControls reads plot data.
        plotterControl1.bindingSource1.DataSource = RMC.Profile.Table(0) ' TableCollection
        plotterControl1.dataGridView1.DataSource = plotterControl1.bindingSource1
        plotterControl1.bindingNavigator1.BindingSource = plotterControl1.bindingSource1

        plotterControl1.populateControls() ' updates plot data
        plotterControl1.setTitles()

    End Sub

    Private Sub plotterControl1_Load(sender As Object, e As EventArgs) Handles plotterControl1.Load

        plotterControl1.becomeActive()

    End Sub

    Private Sub MonitorMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        plotterControl1.OnClose()

        If RMC.IsConnected Then
            RMC.Disconnect()
            ' The flag is cleared after Disconnect, so a repeated close skips disconnecting.
            RMC.IsConnected = False
        End If

    End Sub

    Private Sub MonitorMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        plotterControl1.getSettings()

    End Sub

    Private Sub tabControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles tabControl1.KeyDown
        ' Only stores the key event for the plotter to read.
        plotterControl1.keyContinue = e

    End Sub

    Private Sub tabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles tabControl1.Selected

        ' Index 0 is the plot tab and 1 is setup; any other index activates nothing.
        Select Case e.TabPageIndex
            Case 0 ' "Plot"
                plotterControl1.becomeActive()
            Case 1 ' Setup

                setupUI1.becomeActive()

        End Select

    End Sub

End Class
