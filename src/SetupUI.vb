''' <summary>
''' The "Setup" page: the controller type and address, and the button that connects MonitorMain.
''' </summary>
Public Class SetupUI

    ''' <summary>
    ''' Shows the stored controller type and address.
    ''' </summary>
    Public Sub becomeActive()
        rmcType.Text = My.Settings.RMCtype
        IPAddrValue.Text = My.Settings.IPaddress
    End Sub

    ''' <summary>
    ''' Stores the type and address, then has the owning MonitorMain connect with them.
    ''' </summary>
    Private Sub connectButton_Click(sender As Object, e As EventArgs) Handles connectButton.Click
        My.Settings.RMCtype = rmcType.Text
        My.Settings.IPaddress = IPAddrValue.Text
        Try
            CType(FindForm(), MonitorMain).setupserver()
        Catch ex As System.Net.Sockets.SocketException
            MessageBox.Show("Unable to connect. " + ex.Message)
        End Try
    End Sub

End Class
