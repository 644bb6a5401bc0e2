' Stand-in for RMCLinkNET, the controller maker's .NET link library, which no package registry
' serves. It keeps only the members the program calls, and moves register values as text lines over
' TCP to the address it was given, on a fixed port, where the stand-in controller
' (stubs/Controller) answers.

Public Enum DeviceType
    RMC70
    RMC150
    RMC200
End Enum

Public Enum PingType
    Basic
    ParseTest
End Enum

Public Class ConnectionNotMadeException
    Inherits Exception

    Public Sub New(message As String, inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class ReadWriteFailedException
    Inherits Exception

    Public Sub New(message As String, Optional inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class RMCLink

    Private Const Port As Integer = 50150

    Private ReadOnly device As DeviceType
    Private ReadOnly address As String
    Private client As TcpClient
    Private reader As StreamReader
    Private writer As StreamWriter

    Private Sub New(device As DeviceType, address As String)
        Me.device = device
        Me.address = address
    End Sub

    Public Shared Function CreateEthernetLink(device As DeviceType, address As String) As RMCLink
        Return New RMCLink(device, address)
    End Function

    ''' <summary>
    ''' Opens the link and checks that the controller is of the type the link was created for.
    ''' </summary>
    Public Sub Connect()
        Try
            client = New TcpClient()
            Dim attempt = client.BeginConnect(address, Port, Nothing, Nothing)
            If Not attempt.AsyncWaitHandle.WaitOne(3000) Then Throw New TimeoutException("no answer")
            client.EndConnect(attempt)
            client.ReceiveTimeout = 3000
            reader = New StreamReader(client.GetStream())
            writer = New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbLf}
            Request("CONNECT " & device.ToString())
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is TimeoutException OrElse TypeOf ex Is ReadWriteFailedException
            Disconnect()
            Throw New ConnectionNotMadeException("No " & device.ToString() & " answers at " & address & ": " & ex.Message, ex)
        End Try
    End Sub

    Public Sub Disconnect()
        client?.Close()
        client = Nothing
    End Sub

    ''' <summary>
    ''' A round trip to the controller. False once the link is closed or the controller is gone.
    ''' </summary>
    Public Function IsConnected(ping As PingType) As Boolean
        Try
            Request("PING")
            Return True
        Catch ex As ReadWriteFailedException
            Return False
        End Try
    End Function

    Public Sub ReadFFile(file As Integer, element As Integer, data As Single(), offset As Integer, count As Integer)
        Dim values = Request(String.Join(" ", "RF", file, element, count))
        For index = 0 To count - 1
            data(offset + index) = Single.Parse(values(index), CultureInfo.InvariantCulture)
        Next
    End Sub

    Public Sub ReadLFile(file As Integer, element As Integer, data As Integer(), offset As Integer, count As Integer)
        Dim values = Request(String.Join(" ", "RL", file, element, count))
        For index = 0 To count - 1
            data(offset + index) = Integer.Parse(values(index), CultureInfo.InvariantCulture)
        Next
    End Sub

    Public Sub WriteLFile(file As Integer, element As Integer, data As Integer(), offset As Integer, count As Integer)
        Request(String.Join(" ", "WL", file, element, String.Join(" ", data.Skip(offset).Take(count))))
    End Sub

    ''' <summary>
    ''' Sends one request line and returns the values of an "OK" reply. Any other reply, or a
    ''' transfer that fails, throws ReadWriteFailedException.
    ''' </summary>
    Private Function Request(command As String) As String()
        If client Is Nothing Then Throw New ReadWriteFailedException("The link is not connected.")
        Dim reply As String
        Try
            writer.WriteLine(command)
            reply = reader.ReadLine()
        Catch ex As IOException
            Throw New ReadWriteFailedException("The transfer failed: " & ex.Message, ex)
        End Try
        If reply Is Nothing Then Throw New ReadWriteFailedException("The controller closed the link.")
        If Not reply.StartsWith("OK") Then Throw New ReadWriteFailedException("The controller refused " & command & ": " & reply)
        Return reply.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Skip(1).ToArray()
    End Function

End Class
