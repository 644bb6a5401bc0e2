Imports System.IO
Imports System.Net.Sockets
''' <summary>
''' The controller's command link: a text line for each command, answered by one or more lines.
''' </summary>
Public Module RMC

    Private Const CommandPort As Integer = 50150

    Public IsConnected As Boolean = False
    Public ReadOnly Profile As New ProfileReply

    Private link As TcpClient
    Private reader As StreamReader
    Private writer As StreamWriter

    ''' <summary>
    ''' Opens the command link to the controller at address. The link is the same for every
    ''' controller type. Throws SocketException when no controller answers.
    ''' </summary>
    Public Sub Connect(ByVal address As String, ByVal type As String)
        link = New TcpClient(address, CommandPort)
        reader = New StreamReader(link.GetStream())
        writer = New StreamWriter(link.GetStream()) With {.AutoFlush = True}
        IsConnected = True
    End Sub

    Public Sub WriteLine(ByVal command As String)
        writer.WriteLine(command)
    End Sub

    Public Function ReadLine() As String
        Return reader.ReadLine()
    End Function

    Public Sub Disconnect()
        link.Close()
    End Sub

    ''' <summary>
    ''' The tables of the reply to "mprofile", read from the link when asked for. Each is a header
    ''' line of column names, a line per row, and an empty line after the last row.
    ''' </summary>
    Public Class ProfileReply

        Public Function Table(ByVal index As Integer) As DataTable
            Dim result As DataTable = Nothing
            For Each tableIndex In Enumerable.Range(0, index + 1)
                result = New DataTable("Profile" & tableIndex)
                Dim line = ReadLine()
                If line <> "" Then
                    For Each columnName In line.Split(","c)
                        result.Columns.Add(columnName)
                    Next
                    line = ReadLine()
                    While line <> ""
                        result.Rows.Add(line.Split(","c))
                        line = ReadLine()
                    End While
                End If
            Next
            Return result
        End Function

    End Class

End Module
