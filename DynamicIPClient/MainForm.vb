''' <summary>
''' Sends a one-byte numeric ID over TCP port 10405 to a server at a user-entered IPv4 address,
''' shows the text reply, and records when the last good reply came in. The Load handler, the timer
''' tick and the button all call process(). process() saves the address and ID, checks them, runs
''' the exchange synchronously on the UI thread, and reports failures in tray balloon tips. A user
''' close only hides the form, so only the tray menu's Exit ends the application.
''' </summary>
Public Class MainForm

    Dim lastUpdate As Date
    Dim currentPublic As String
    Dim connectIP As String
    Dim connectTunnel As String

    Private Sub trayIcon_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trayIcon.DoubleClick
        WindowState = FormWindowState.Normal
        Visible = True
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved before the close is cancelled, so the values persist even when the
        ' form only hides.
        My.Settings.address = TextBox1.Text
        My.Settings.id = MaskedTextBox2.Text
        My.Settings.Save()

        ' Only a user close becomes a hide; other reasons, such as Application.Exit, close the
        ' form for real.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = My.Settings.address
        MaskedTextBox2.Text = My.Settings.id

        ' The masked box fills empty positions with underscores, so trimming them tests whether
        ' any ID digit was entered; when both values are present the form starts hidden.
        If TextBox1.Text <> "" And MaskedTextBox2.Text.Trim("_"c) <> "" Then
            labelAddress.Text = "Unknown"
            ' Hide is posted to run after Load, so the form's first showing does not undo it.
            BeginInvoke(New MethodInvoker(AddressOf Hide))
        End If

        process()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        process()
    End Sub

    Public Sub process()
        My.Settings.address = TextBox1.Text
        My.Settings.id = MaskedTextBox2.Text
        My.Settings.Save()

        ' The four-segment check rejects text that IPAddress.TryParse accepts but that is not
        ' dotted IPv4, such as "10.1" or IPv6 text.
        Dim seperate() As String = TextBox1.Text.Split("."c)
        Button1.Text = "Updating..."
        Button1.Enabled = False

        If TextBox1.Text = "" Or MaskedTextBox2.Text.Trim("_"c) = "" Then
            trayIcon.BalloonTipIcon = ToolTipIcon.Error
            trayIcon.BalloonTipTitle = "TunnelWatch Client Error"
            trayIcon.BalloonTipText = "You need to enter the address and ID to use this tool."
            trayIcon.ShowBalloonTip(10)
        ElseIf seperate.GetLength(0) <> 4 OrElse Not Net.IPAddress.TryParse(TextBox1.Text, Nothing) Then
            trayIcon.BalloonTipIcon = ToolTipIcon.Error
            trayIcon.BalloonTipTitle = "TunnelWatch Client Error"
            trayIcon.BalloonTipText = "You have entered an invalid IP address."
            trayIcon.ShowBalloonTip(10)
        Else
            Dim data(512) As Byte
            Dim serverEP As New Net.IPEndPoint(Net.IPAddress.Parse(TextBox1.Text), 10405)

            Dim sock As New Net.Sockets.Socket(serverEP.AddressFamily, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)

            ' "42__" trims to "42", Val gives 42, and the single byte 42 is the whole request.
            data(0) = CType(Val(MaskedTextBox2.Text.Trim("_"c)), Byte)

            Try
                ' A reply that takes longer than 30 seconds raises an exception, which the Catch
                ' below handles.
                sock.ReceiveTimeout = 30000
                sock.Connect(serverEP)
                sock.Send(data, 1, Net.Sockets.SocketFlags.None)
                ' One Receive reads up to 512 bytes, and count limits the decode to the bytes that
                ' actually arrived.
                Dim count As Integer = sock.Receive(data, 512, Net.Sockets.SocketFlags.None)
                sock.Close()

                Dim result As String = System.Text.Encoding.ASCII.GetString(data, 0, count)
                ' Any reply containing ERROR counts as a server failure; any other reply is shown
                ' as the address.
                If result.Contains("ERROR") Then
                    trayIcon.BalloonTipIcon = ToolTipIcon.Error
                    trayIcon.BalloonTipTitle = "TunnelWatch Client Error"
                    trayIcon.BalloonTipText = "The server reported an error:" & vbNewLine & result
                    trayIcon.ShowBalloonTip(30)
                Else
                    labelUpdated.Text = FormatDateTime(Now, DateFormat.ShortDate) & " " & FormatDateTime(Now, DateFormat.ShortTime)
                    labelAddress.Text = result
                    trayIcon.Text = "Last Updated: " & labelUpdated.Text
                End If

            Catch ex As Exception
                sock.Close()
                trayIcon.BalloonTipIcon = ToolTipIcon.Error
                trayIcon.BalloonTipTitle = "TunnelWatch Client Error"
                trayIcon.BalloonTipText = "Cannot connect with specified address." & vbNewLine & "1.) Ensure address is correct" & vbNewLine & "2.) Ensure that the main office is running the server"
                trayIcon.ShowBalloonTip(10)

                ' On failure the form is restored and shown so the user can correct the address.
                WindowState = FormWindowState.Normal
                BeginInvoke(New MethodInvoker(AddressOf Show))
            End Try
        End If

        ' Every path through process() reaches this point, so the button disabled at the start is
        ' always re-enabled.
        Button1.Text = "Update Now"
        Button1.Enabled = True
    End Sub

    Private Sub cmsExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsExit.Click
        Application.Exit()
    End Sub

    Private Sub trayIcon_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trayIcon.MouseDoubleClick
        Me.Visible = True
        Me.Show()

    End Sub

    Private Sub cmsAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsAbout.Click
        Dim about As New AboutBox1
        about.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        process()
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' The timer stops while the address is being edited, so process() cannot run on half-typed
        ' input.
        Button1.Text = "IP Changing"
        Button1.Enabled = False
        Timer1.Stop()
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ' The timer restarts when focus leaves the box, so periodic updates resume with the edited
        ' address.
        connectIP = TextBox1.Text
        Button1.Text = "Update Now"
        Button1.Enabled = True
        Timer1.Start()
    End Sub
End Class
