' Stand-in for the 5012 router's telnet command line, for running and testing the server without the router.
' It is not the router's software: it knows only the commands that the server sends.
' Start: Router5012.exe ADDRESS USERNAME PASSWORD MAC (it listens on ADDRESS, port 23).
Public Class Router

    ' Tunnel destinations as the last "save" stored them.
    Public ReadOnly Saved As New Dictionary(Of Integer, String)
    Private ReadOnly destinations As New Dictionary(Of Integer, String)
    Private ReadOnly listener As TcpListener
    Private ReadOnly username, password, mac As String

    Public Shared Sub Main(ByVal args() As String)
        Dim theRouter As New Router(args(0), args(1), args(2), args(3))
        Console.WriteLine("5012 stand-in listening on " & args(0) & ":23")
        theRouter.Run()
    End Sub

    Public Sub New(ByVal address As String, ByVal username As String, ByVal password As String, ByVal mac As String)
        Me.username = username
        Me.password = password
        Me.mac = mac
        listener = New TcpListener(IPAddress.Parse(address), 23)
        listener.Start()
    End Sub

    ' Serves sessions, each on a thread of its own, until the process ends.
    Public Sub Run()
        Do
            Dim session As New Threading.Thread(AddressOf Serve)
            session.IsBackground = True
            session.Start(listener.AcceptTcpClient())
        Loop
    End Sub

    Private Sub Serve(ByVal state As Object)
        Using client As TcpClient = CType(state, TcpClient)
            Try
                Dim reader As New StreamReader(client.GetStream(), Text.Encoding.ASCII)
                Dim writer As New StreamWriter(client.GetStream(), Text.Encoding.ASCII)
                writer.AutoFlush = True
                writer.NewLine = vbCrLf
                Dim line, user As String
                Do
                    writer.Write("Username:")
                    user = reader.ReadLine()
                    writer.Write("Password:")
                    line = reader.ReadLine()
                    If line Is Nothing Then Exit Sub
                Loop Until user = username And line = password

                ' The view: user, system, or the number of the tunnel whose view it is.
                Const userView As Integer = -2, systemView As Integer = -1
                Dim view As Integer = userView
                Do
                    writer.WriteLine()
                    If view = userView Then
                        writer.Write("<5012>")
                    ElseIf view = systemView Then
                        writer.Write("[5012]")
                    Else
                        writer.Write("[5012-Tunnel " & view & "]")
                    End If
                    line = reader.ReadLine()
                    If line Is Nothing Then Exit Sub
                    Dim words() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim command As String = String.Join(" ", words)

                    If command = "quit" Then
                        If view = userView Then Exit Sub
                        view = If(view = systemView, userView, systemView)
                    ElseIf view = userView And command = "display interface ethernet 0/0" Then
                        writer.WriteLine("Ethernet0/0 current state : UP")
                        writer.WriteLine("Line protocol current state : UP")
                        writer.WriteLine("Hardware address is " & mac)
                    ElseIf view = userView And command = "sys" Then
                        view = systemView
                    ElseIf view = systemView And words.Length = 3 AndAlso command.StartsWith("interface tunnel ") AndAlso IsNumeric(words(2)) Then
                        view = CInt(words(2))
                    ElseIf view >= 0 And words.Length = 2 AndAlso words(0) = "destination" Then
                        SyncLock Saved
                            destinations(view) = words(1)
                        End SyncLock
                    ElseIf view = systemView And command = "save" Then
                        writer.Write("Are you sure? [Y/N]")
                        line = reader.ReadLine()
                        If line Is Nothing Then Exit Sub
                        If line.Trim().ToLower() = "y" Then
                            SyncLock Saved
                                For Each tunnel As KeyValuePair(Of Integer, String) In destinations
                                    Saved(tunnel.Key) = tunnel.Value
                                    Console.WriteLine("Saved: tunnel " & tunnel.Key & " destination " & tunnel.Value)
                                Next
                            End SyncLock
                        End If
                    Else
                        writer.WriteLine("% Unrecognized command")
                    End If
                Loop
            Catch ex As IOException
                ' The peer ended the session.
            End Try
        End Using
    End Sub

End Class
