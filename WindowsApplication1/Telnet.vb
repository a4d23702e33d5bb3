''' <summary>
''' Minimal telnet client for scripted router sessions: the constructor opens the TCP connection and
''' sets isConnected, WaitFor reads until a text appears while stripping telnet option commands and
''' refusing each offered option, and Send writes a line, optionally after waiting for a prompt.
''' HasTimedOut stays set once a wait fails by deadline or by the peer closing, so every later
''' WaitFor returns False and the two-argument Send writes nothing; a caller can run a whole script
''' and check the flag once. GetLastResponse gives only what the latest WaitFor collected, since
''' each call clears it.
''' </summary>
Public Class Telnet
    ' Seconds that each wait may take.
    Public Timeout As Integer = 5
    ' Ends each sent text with CR LF.
    Public AppendEnter As Boolean = True
    Public isConnected As Boolean = False
    ' Set when a wait did not see its text in time; later waits then return at once.
    Public HasTimedOut As Boolean = False

    Private client As Net.Sockets.TcpClient
    Private stream As Net.Sockets.NetworkStream
    Private echo As Boolean
    Private lastResponse As String = String.Empty

    Public Sub New(ByVal host As String, ByVal port As Integer, ByVal echoToConsole As Boolean)
        echo = echoToConsole
        Try
            client = New Net.Sockets.TcpClient(host, port)
            stream = client.GetStream()
            isConnected = True
        Catch ex As Exception
            isConnected = False
        End Try
    End Sub

    Public Sub Send(ByVal theText As String)
        If isConnected = False Then Exit Sub
        If AppendEnter Then theText = theText & vbCrLf
        Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(theText)
        stream.Write(data, 0, data.Length)
    End Sub

    Public Sub Send(ByVal prompt As String, ByVal theText As String)
        If WaitFor(prompt) Then Send(theText)
    End Sub

    Public Function WaitFor(ByVal theText As String) As Boolean
        lastResponse = String.Empty
        If isConnected = False Or HasTimedOut Then Return False

        Dim deadline As Date = Now.AddSeconds(Timeout)
        Dim data(1023) As Byte
        Dim count As Integer
        Dim t As Integer
        Do Until lastResponse.Contains(theText)
            Dim wait As Double = (deadline - Now).TotalMilliseconds
            ' Poll takes microseconds, hence the milliseconds times 1000.
            If wait <= 0 OrElse client.Client.Poll(CInt(wait * 1000), Net.Sockets.SelectMode.SelectRead) = False Then
                HasTimedOut = True
                Return False
            End If
            count = stream.Read(data, 0, data.Length)
            If count = 0 Then
                ' The peer closed the session before the text came.
                HasTimedOut = True
                Return False
            End If
            Dim received As String = String.Empty
            t = 0
            While t < count
                If data(t) = 255 And t + 1 < count Then
                    ' IAC DO or WILL: refuse the option with WONT or DONT.
                    If data(t + 1) = 253 Or data(t + 1) = 251 Then
                        ' DO (253) is answered with WONT (252) and WILL (251) with DONT (254),
                        ' repeating the option byte: 255 253 1 gets 255 252 1.
                        stream.Write(New Byte() {255, CByte(If(data(t + 1) = 253, 252, 254)), data(t + 2)}, 0, 3)
                    End If
                    ' WILL, WONT, DO and DONT (251 to 254) carry an option byte, so they take
                    ' three bytes; other commands take two.
                    t = t + If(data(t + 1) >= 251, 3, 2)
                Else
                    received = received & Chr(data(t))
                    t = t + 1
                End If
            End While
            If echo Then Console.Write(received)
            lastResponse = lastResponse & received
        Loop
        Return True
    End Function

    Public Function GetLastResponse() As String
        Return lastResponse
    End Function
End Class
