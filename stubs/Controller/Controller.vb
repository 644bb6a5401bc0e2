' Stand-in controller, for running the program without a motion controller. It listens on
' 127.0.0.1 at the port of the RMCLinkNET stand-in and holds the header and upload files of one plot
' configuration, laid out as a controller of the given type lays them out. It presents the plots of
' the CSV files in turn as plot IDs 1, 2, ..., each captured (state 2), and moves to the next plot
' once the current one has been read to its end. On the same port it answers the command link:
' "?vs" with its version and "mprofile" with the profile table of a CSV file.
'
' Usage: Controller TYPE CONFIG PERIOD [--profile PROFILE.csv] PLOT.csv [PLOT.csv ...]
' A plot file has a header of item register addresses (file * 4096 + element), then a row per
' sample and a column per item.
Module Controller

    Private Const Port As Integer = 50150
    Private Const HeaderSize As Integer = 64
    Private Const UploadSize As Integer = 5 + 16 * 200

    Private ReadOnly memory As New Dictionary(Of Integer, Double())
    Private ReadOnly plots As New List(Of Double()())
    Private deviceType As String
    Private samplePeriod As Double
    Private headerFile, uploadFile As Integer
    Private current As Integer
    Private profileLines As String() = {}

    Sub Main(args As String())
        deviceType = args(0)
        Dim config = Integer.Parse(args(1))
        samplePeriod = Double.Parse(args(2), CultureInfo.InvariantCulture)
        Dim bases = New Dictionary(Of String, Integer()) From {
            {"RMC70", {32, 40}}, {"RMC150", {96, 104}}, {"RMC200", {512, 576}}}(deviceType)
        headerFile = bases(0) + config
        uploadFile = bases(1) + config
        Dim index = 3
        While index < args.Length
            If args(index) = "--profile" Then
                index += 1
                profileLines = File.ReadAllLines(args(index))
            Else
                plots.Add(File.ReadAllLines(args(index)).Where(Function(line) line.Trim() <> "").Select(AddressOf Cells).ToArray())
            End If
            index += 1
        End While
        Present(0)

        Dim listener As New TcpListener(IPAddress.Loopback, Port)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & Port)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    Private Function Cells(line As String) As Double()
        Return line.Split(","c).Select(Function(cell) Double.Parse(cell, CultureInfo.InvariantCulture)).ToArray()
    End Function

    ''' <summary>
    ''' Lays out plot number index (ID index + 1) in the header file, captured and ready to upload.
    ''' </summary>
    Private Sub Present(index As Integer)
        current = index
        Dim addresses = plots(index)(0)
        Dim header(HeaderSize - 1) As Double
        header(1) = plots(index).Length - 1
        header(2) = samplePeriod
        header(8) = index + 1
        header(9) = 2
        header(10) = plots(index).Length - 1
        Array.Copy(addresses, 0, header, 16, addresses.Length)
        memory(headerFile) = header
        memory(uploadFile) = New Double(UploadSize - 1) {}
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            Dim reader As New StreamReader(client.GetStream())
            Dim writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbLf}
            Try
                Dim line = reader.ReadLine()
                While line IsNot Nothing
                    SyncLock memory
                        writer.WriteLine(Answer(line.Split(" "c)))
                    End SyncLock
                    line = reader.ReadLine()
                End While
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Function Answer(words As String()) As String
        Select Case words(0)
            Case "PING"
                Return "OK"
            Case "CONNECT"
                Return If(words(1) = deviceType, "OK", "ERR this controller is an " & deviceType)
            Case "?vs"
                Return deviceType & " stand-in 1.0"
            Case "mprofile"
                Return String.Join(vbLf, profileLines.Concat({""}))
            Case "RF", "RL", "WL"
                Dim file = Integer.Parse(words(1)), element = Integer.Parse(words(2))
                Dim count = If(words(0) = "WL", words.Length - 3, Integer.Parse(words(3)))
                If Not memory.ContainsKey(file) Then Return "ERR file " & file & " is not held"
                Dim values = memory(file)
                If element < 0 OrElse element + count > values.Length Then Return "ERR elements out of range"
                If words(0) = "WL" Then
                    For index = 0 To count - 1
                        values(element + index) = Double.Parse(words(3 + index), CultureInfo.InvariantCulture)
                    Next
                    Return "OK"
                End If
                Dim isData = file = uploadFile AndAlso element + count > 5
                If isData Then FillWindow(values)
                Dim reply = "OK " & String.Join(" ", values.Skip(element).Take(count).Select(
                    Function(value) If(words(0) = "RF", CSng(value).ToString("R", CultureInfo.InvariantCulture), CInt(value).ToString())))
                If isData Then MoveWindow(values)
                Return reply
            Case Else
                Return "ERR unknown command " & words(0)
        End Select
    End Function

    ''' <summary>
    ''' Lays the window of samples start .. start + count - 1 of the current plot out item-major from
    ''' element 5 of the upload file.
    ''' </summary>
    Private Sub FillWindow(upload As Double())
        Dim start = CInt(upload(0)), count = CInt(upload(1))
        Dim rows = plots(current)
        Dim items = rows(0).Length
        For sample = 0 To count - 1
            Dim row = If(start + sample < rows.Length, rows(start + sample), New Double(items - 1) {})
            For item = 0 To items - 1
                If 5 + item * count + sample < upload.Length Then upload(5 + item * count + sample) = row(item)
            Next
        Next
    End Sub

    ''' <summary>
    ''' After a data read the window moves on by its count, and past the end of the plot the next
    ''' plot, if there is one, is presented.
    ''' </summary>
    Private Sub MoveWindow(upload As Double())
        upload(0) += upload(1)
        If upload(0) > plots(current).Length - 1 AndAlso current < plots.Count - 1 Then Present(current + 1)
    End Sub

End Module
