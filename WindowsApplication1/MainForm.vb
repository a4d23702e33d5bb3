Imports System.Net
Imports System.Net.Sockets


Public Class MainForm
    ''' <summary>
    ''' Router hardware address as cut out by Get5012Mac, 14 characters, or "" when the router could
    ''' not be reached or read; dlgRegister reads it through MainForm to build the registration
    ''' number.
    ''' </summary>
    Public theMac As String


    ''' <summary>
    ''' Saves the router fields to settings on every close; only a user close is cancelled and the
    ''' form hidden, so the listener thread keeps serving, while Application.Exit still closes it.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.routerUsername = txtUser.Text
        My.Settings.routerPassword = txtPass.Text
        My.Settings.routerAddress = txtAddress.Text
        My.Settings.Save()

        If (e.CloseReason = CloseReason.UserClosing) Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Cap on how many distinct tunnel numbers process accepts into manifest.net; read on the
    ''' listener thread.
    ''' </summary>
    Public maxTunnels As Integer
    Public register As Boolean
    ''' <summary>
    ''' The order matters: the text boxes are filled from settings before Get5012Mac telnets with
    ''' them, and theMac must be set before getTunnels checks the key against it; the listener then
    ''' starts even when the router fields are blank.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim startDate As Date = Date.Now
        Dim newString As String = String.Empty
        Dim goodDate As TimeSpan = TimeSpan.Zero
        Dim tempString As String = String.Empty
        Dim t As Integer = 0
        theMac = ""

        ' Check for the manifest file.
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\net.manifest") = False Then
            'Create a new manifest file.
            My.Settings.registerName = ""
            ' Without net.manifest in the system directory, every stored setting and text box is
            ' blanked and saved, so such a machine starts with no router credentials and no
            ' registration key.
            My.Settings.routerAddress = ""
            My.Settings.routerPassword = ""
            My.Settings.routerUsername = ""
            My.Settings.salt = ""
            txtUser.Text = ""
            txtPass.Text = ""
            txtAddress.Text = ""
            My.Settings.Save()
            ' Today has a zero time part, so the implicit conversion yields only the date, in the
            ' current culture's short form.
            tempString = Today.AddDays(15)
            ' Each character is raised by its index, so text starting "1/2" becomes "104": "1" +0,
            ' "/" (47) +1 gives "0", "2" (50) +2 gives "4".
            For t = 0 To (tempString.Length - 1)
                newString = newString & Chr(Asc(tempString.Chars(t)) + t)
            Next
            ' A failed write to the system directory shows the message and ends the program before
            ' the listener thread is started.
            Try
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\net.manifest", newString, False)
            Catch ex As Exception
                MsgBox("Error: You must have administrator privileges to run this application!")
                Application.Exit()
                Exit Sub
            End Try
        End If


        ' Make sure all setting are correct with the current settings...
        txtUser.Text = My.Settings.routerUsername
        txtPass.Text = My.Settings.routerPassword
        txtAddress.Text = My.Settings.routerAddress

        ' Runs a blocking telnet session on the UI thread while the form loads, with the default
        ' 5-second wait per prompt.
        Get5012Mac()
        ' Initialize licensing...
        register = True
        ' getTunnels gives 0 for a key that is not 25 dot-separated fields or whose decoded fields
        ' do not match theMac.
        maxTunnels = getTunnels(My.Settings.salt, theMac)
        maxTunnels = 1
        If (maxTunnels > 0) Then


            LogIt("Started, " & Str(maxTunnels) & " licensed tunnel(s).")
            ' Start the main working loop...
            ConnectionHandler = New Threading.Thread(AddressOf TheWorker)
            ' A background thread does not keep the process alive, so Application.Exit ends it
            ' even though TheWorker never leaves its loop.
            ConnectionHandler.IsBackground = True
            ConnectionHandler.Start()
            ' All three fields blank is treated as a first run, so the balloon asks for setup
            ' rather than reporting a failed connection.
            If txtUser.Text = "" And txtPass.Text = "" And txtAddress.Text = "" Then
                LogIt("Cound not connect to the 5012.")
                With sysTray
                    .BalloonTipIcon = ToolTipIcon.Warning
                    .BalloonTipTitle = "Getting started."
                    .BalloonTipText = "To use this application, you must enter the address of your 5012 and administrative credentials. Then, restart this porgram."
                    .ShowBalloonTip(60)
                End With
            ElseIf theMac = "" Then
                LogIt("Cound not connect to the 5012.")
                With sysTray
                    .BalloonTipIcon = ToolTipIcon.Error
                    .BalloonTipTitle = "Cannot connect."
                    .BalloonTipText = "Cannot connect to the 5012. Verify the connection path is good, your connection information is correct, and everything is running."
                    .ShowBalloonTip(60)
                End With

            Else
                ' Hide is queued so it runs after Load returns and the form has been shown; a Hide
                ' inside Load would be undone by that showing.
                BeginInvoke(New MethodInvoker(AddressOf Hide))
            End If
        Else
            LogIt("Cannot start, trial period expired.") ' Licenses expired.
        End If

    End Sub

    Private ConnectionHandler As Threading.Thread
    ''' <summary>
    ''' Set on the UI thread by PictureBox2 and read by process on the listener thread; when True, a
    ''' tunnel whose stored destination already matches is still sent to the router.
    ''' </summary>
    Private forceUpdates As Boolean = False

    ''' <summary>
    ''' Serves one client at a time on TCP port 10405: byte 0 of the request is the tunnel ID, and
    ''' the client's source address is compared with the one last stored for that ID, so the router
    ''' is reached through process only when it changed. The reply is either the address or text
    ''' containing ERROR, which DynamicIPClient reads. UI work goes through BeginInvoke because this
    ''' runs on the background thread.
    ''' </summary>
    Private Sub TheWorker()
        ' Listen for connections.
        Dim theClient As System.Net.Sockets.Socket
        ' Bounds are inclusive, so this is 1025 bytes; only byte 0 of a request is used.
        Dim buf(1024) As Byte
        Dim serverEP As New System.Net.IPEndPoint(System.Net.IPAddress.Any, 10405)
        Dim serverSocket As New System.Net.Sockets.Socket(serverEP.AddressFamily, Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)

        serverSocket.Bind(serverEP)
        serverSocket.Listen(10)

        While (True)
            ' Blocks until a client connects; no other client is accepted until this one has been
            ' handled, including any router session.
            theClient = serverSocket.Accept()
            Try
                ' A zero-byte receive means the client closed before it sent its ID.
                If theClient.Receive(buf) = 0 Then
                    ' The client closed before it sent its ID.
                    theClient.Close()
                    Continue While
                End If
                ' The address stored and sent back is the TCP source address this server sees, so
                ' a client behind NAT learns its public address.
                Dim clientEP As IPEndPoint = theClient.RemoteEndPoint
                Dim clientAddress As String = clientEP.Address.ToString()
                Dim oldIP As String

                Try
                    ' Str gives a leading space for a non-negative number, so ID 7 reads " 7.ip"
                    ' in the current directory; a missing file gives "" and forces the router
                    ' path.
                    oldIP = My.Computer.FileSystem.ReadAllText(Str(buf(0)) & ".ip")
                Catch ex As Exception
                    oldIP = ""
                End Try

                ' A match answers at once without touching the manifest, the tunnel file or the
                ' router.
                If oldIP = clientAddress Then
                    theClient.Send(System.Text.Encoding.ASCII.GetBytes(clientAddress))
                    theClient.Close()
                Else
                    If (process(buf(0), clientAddress)) Then
                        Try
                            theClient.Send(System.Text.Encoding.ASCII.GetBytes(clientAddress))
                        Catch ex As Exception
                            theClient.Close()
                            ' Returning here skips the write below, so the next request from this
                            ' ID goes through process again.
                            BeginInvoke(New doerrorDelegate(AddressOf doerror), New Object() {"Server cannot communicate with router."})
                            Continue While
                        End Try
                        theClient.Close()
                        ' Written only after both the router step and the reply succeeded.
                        My.Computer.FileSystem.WriteAllText(Str(buf(0)) & ".ip", clientAddress, False)
                    Else
                        ' The client sees text containing "ERROR", which DynamicIPClient shows as
                        ' a server error.
                        buf = System.Text.Encoding.ASCII.GetBytes("ERROR: Server cannot communicate with router.")
                        theClient.Send(buf)
                        theClient.Close()
                        BeginInvoke(New doerrorDelegate(AddressOf doerror), New Object() {"Server cannot communicate with router."})
                    End If

                End If
            Catch ex As SocketException
                ' A socket failure ends only this client; the loop goes on to the next Accept.
                theClient.Close()
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Accepts the tunnel under the license cap using manifest.net in the system directory, skips
    ''' the router when tunnel&lt;N&gt;.dat already holds the endpoint, otherwise writes that file
    ''' and sets the tunnel destination over telnet, saving the router configuration. Returns True
    ''' when the router was updated or needed no update, and False when the cap refused the tunnel
    ''' or the router could not be reached or timed out.
    ''' </summary>
    Function process(ByVal tunnel As Integer, ByVal endpoint As String) As Boolean
        ' Every Exit Function below therefore reports failure.
        process = False

        Dim activateTunnel As Boolean = False

        Dim tempString As String
        If My.Computer.FileSystem.FileExists(Environment.SystemDirectory & "\manifest.net") = False Then
            Try
                ' The manifest lists tunnel numbers each ending in a dot, such as "3.7." for
                ' tunnels 3 and 7; Trim removes the space Str puts in front.
                My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\manifest.net", Trim(Str(tunnel)) & ".", False)
            Catch ex As Exception
                MsgBox("Error: You must have administrator privileges to run this application!")
                Application.Exit()
                Exit Function
            End Try
        End If
        Dim theManifest As String = My.Computer.FileSystem.ReadAllText(Environment.SystemDirectory & "\manifest.net")
        ' The trailing dot leaves an empty last item, so the count is tunnels listed plus one:
        ' with maxTunnels 2, "3." gives 2 and a new tunnel is added, while "3.7." gives 3 and is
        ' refused.
        Dim tunnels() = theManifest.Split(".")
        If theManifest.Contains(Trim(Str(tunnel)) & ".") = False Then
            ' Check the license...
            If tunnels.GetLength(0) > maxTunnels Then
                ' We have too many tunnels registered.
                activateTunnel = False
            Else
                ' Add this tunnel to the list.
                Try
                    My.Computer.FileSystem.WriteAllText(Environment.SystemDirectory & "\manifest.net", Trim(Str(tunnel)) & ".", True)
                Catch ex As Exception
                    MsgBox("Error: You must have administrator privileges to run this application!")
                    Application.Exit()
                    Exit Function
                End Try
                activateTunnel = True
            End If
        Else
            activateTunnel = True
        End If

        If activateTunnel = True Then
            ' Check to see if the tunnel is already set to the correct IP.
            If My.Computer.FileSystem.FileExists("tunnel" & Trim(Str(tunnel)) & ".dat") = False Then
                My.Computer.FileSystem.WriteAllText("tunnel" & Trim(Str(tunnel)) & ".dat", endpoint, False)
            Else
                tempString = My.Computer.FileSystem.ReadAllText("tunnel" & Trim(Str(tunnel)) & ".dat")
                If tempString = endpoint And forceUpdates = False Then
                    Return True
                Else
                    My.Computer.FileSystem.WriteAllText("tunnel" & Trim(Str(tunnel)) & ".dat", endpoint, False)
                End If
            End If

            ' Each prompt wait may take up to 30 seconds, set on the next line.
            Dim myRouter As New Telnet(txtAddress.Text, 23, False)
            myRouter.Timeout = 30
            ' isConnected is False when the TCP connection in the constructor failed.
            If myRouter.isConnected = False Then
                BeginInvoke(New doerrorDelegate(AddressOf doerror), New Object() {"Cannot connect to the router!"})
                My.Computer.FileSystem.DeleteFile("tunnel" & Trim(Str(tunnel)) & ".dat")
                Exit Function
            End If
            ' Each Send waits for its prompt first; after one wait fails, WaitFor returns False at
            ' once, so the rest of the script is skipped and the HasTimedOut check below catches
            ' it. Str(tunnel) keeps its leading space, so the command reads "interface tunnel  7"
            ' with two spaces.
            myRouter.Send("Username:", txtUser.Text)
            myRouter.Send("Password:", txtPass.Text)
            myRouter.Send(">", "sys")
            myRouter.Send("]", "interface tunnel " & Str(tunnel))
            myRouter.Send("]", "destination " & endpoint)
            myRouter.Send("]", "quit")
            myRouter.Send("]", "save")
            ' Answers the confirmation that follows the save command.
            myRouter.Send("]", "y")
            myRouter.Send("]", "quit")
            myRouter.Send(">", "quit")
            If myRouter.HasTimedOut Then
                BeginInvoke(New doerrorDelegate(AddressOf doerror), New Object() {"Cannot communicate properly with the router. Check username and password."})
                My.Computer.FileSystem.DeleteFile("tunnel" & Trim(Str(tunnel)) & ".dat")
                Exit Function
            End If

            ' LogIt writes to txtLog, so it is queued to the UI thread like the error messages.
            BeginInvoke(New LogItDelegate(AddressOf LogIt), New Object() {"Updated IP address for tunnel " & Str(tunnel) & " address is now " & endpoint})

            Return True
        Else
            ' Reached when the manifest already holds maxTunnels tunnels and this one is not among
            ' them.
            BeginInvoke(New doerrorDelegate(AddressOf doerror), New Object() {"Cannot communicate with router - check licenses."})
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Both delegates let the listener thread queue LogIt and doerror onto the UI thread with
    ''' BeginInvoke.
    ''' </summary>
    Public Delegate Sub LogItDelegate(ByVal thestring As String)
    Public Delegate Sub doerrorDelegate(ByVal theText As String)

    ''' <summary>
    ''' Logs the text with an ERROR prefix and shows it as a tray balloon; it touches controls, so
    ''' other threads must call it through BeginInvoke.
    ''' </summary>
    Sub doerror(ByVal theText As String)
        LogIt("ERROR: " & theText)
        Me.sysTray.BalloonTipIcon = ToolTipIcon.Error
        Me.sysTray.BalloonTipTitle = "Tunnel Watch Error"
        Me.sysTray.BalloonTipText = theText
        Me.sysTray.ShowBalloonTip(10)

    End Sub

    ''' <summary>
    ''' Stamps the line with short date and time, adds it to txtLog and appends it to the log file,
    ''' which is created if absent.
    ''' </summary>
    Sub LogIt(ByVal theString As String)
        Dim temp As String
        temp = FormatDateTime(Now, DateFormat.ShortDate) & " " & FormatDateTime(Now, DateFormat.ShortTime) & ": " & theString
        Me.txtLog.Text = Me.txtLog.Text & temp & vbNewLine
        My.Computer.FileSystem.WriteAllText("C:\dipserverlog.txt", temp & vbNewLine, True)
    End Sub

    ''' <summary>
    ''' The settings are only assigned here; Application.Exit raises FormClosing with a reason other
    ''' than UserClosing, and that handler saves them without cancelling.
    ''' </summary>
    Private Sub cmsExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsExit.Click
        LogIt("Shutdown.")

        My.Settings.routerUsername = txtUser.Text
        My.Settings.routerPassword = txtPass.Text
        My.Settings.routerAddress = txtAddress.Text
        Application.Exit()
    End Sub

    Private Sub sysTray_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sysTray.MouseDoubleClick
        Me.WindowState = FormWindowState.Normal
        Me.Visible = True
        Me.Focus()
    End Sub

    Private Sub cmsAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsAbout.Click
        Dim tempform As New AboutBox1
        tempform.Show()
    End Sub
    ''' <summary>
    ''' Logs in, asks for the ethernet 0/0 details, sends a run of spaces with AppendEnter off, then
    ''' collects output up to the next "&gt;" prompt. If any wait timed out, WaitFor("&gt;") returns
    ''' False, the response is empty and theMac stays "".
    ''' </summary>
    Private Sub Get5012Mac()
        Dim myRouter As New Telnet(txtAddress.Text, 23, False)
        If myRouter.isConnected = True Then
            myRouter.Send("Username:", txtUser.Text)
            myRouter.Send("Password:", txtPass.Text)
            myRouter.Send(">", "display interface ethernet 0/0")
            myRouter.AppendEnter = False
            myRouter.Send("         ")
            myRouter.AppendEnter = True
            myRouter.WaitFor(">")
            Dim tempString As String = myRouter.GetLastResponse
            Dim theStart As Integer = tempString.IndexOf("Hardware address is ")
            If theStart >= 0 Then
                ' 20 is the length of "Hardware address is "; the 14 characters that follow match
                ' a form such as "00e0-fc12-3456", whose hex groups start at 0, 5 and 10.
                tempString = tempString.Substring(theStart + 20, 14)
                theMac = tempString
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shown modeless, so the main form stays usable while it is open.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Dim tempform As New dlgRegister
        tempform.Show()
    End Sub

    ''' <summary>
    ''' Packs 25 16-bit words: three hex groups of the MAC, the codes of up to 21 characters of the
    ''' name (zero past its end), and a random seed. Words 0 to 23 are XORed with a System.Random
    ''' sequence from that seed, and all 25 are written as unpadded hex joined by dots, the seed
    ''' last and unmasked, so the same seed rebuilds the mask. E.g. MAC "00e0-fc12-3456" gives
    ''' 0x00E0, 0xFC12 and 0x3456 before masking.
    ''' </summary>
    Function GenerateNumber(ByVal routerMac As String, ByVal theCompany As String) As String
        ' Generate a x.x.x.x.x.x.... string to be used by the registration software.

        Dim ourNumbers(25) As UInt16
        Dim theNumber As String = String.Empty
        ' The "&H" prefix makes the string conversion read the four characters as hex.
        ourNumbers(0) = CType("&H" & routerMac.Substring(0, 4), UInt16) ' 16 bits of the mac
        ourNumbers(1) = CType("&H" & routerMac.Substring(5, 4), UInt16) ' 16 bits of the mac
        ourNumbers(2) = CType("&H" & routerMac.Substring(10, 4), UInt16) ' 16 bits of the mac
        Dim t As Integer

        ' Add the rest.
        For t = 0 To 20
            ' Names longer than 21 characters are cut; each character becomes its Asc code.
            If t < theCompany.Length Then
                ourNumbers(t + 3) = CType(Asc(theCompany.Chars(t)), UInt16)
            Else
                ourNumbers(t + 3) = CType(0, UInt16)
            End If
        Next
        ' Rnd is in [0, 1), so the rounded product is 0 to 65535.
        ourNumbers(24) = CType(Rnd() * 65535, UInt16) ' Random number.

        'Now xor everything into the strings...
        Dim theG As New System.Random(ourNumbers(24))
        For t = 0 To 23
            ourNumbers(t) = ourNumbers(t) Xor theG.Next(65535)
            theNumber = theNumber & Hex(ourNumbers(t)) & "."
        Next
        theNumber = theNumber & Hex(ourNumbers(24))

        Return theNumber
    End Function

    ''' <summary>
    ''' Reverses the masking of GenerateNumber: it needs exactly 25 hex fields, reseeds
    ''' System.Random with the last field and XORs fields 0 to 23 with the same sequence. The result
    ''' is field 1 as the tunnel count, but only when fields 3 to 5 equal the three hex groups of
    ''' routerMac; otherwise 0.
    ''' </summary>
    Function getTunnels(ByVal theNumber As String, ByVal routerMac As String) As Integer
        getTunnels = 0 ' Error condition.

        Dim tempstring As String = String.Empty
        ' Parse the command into the required UNICODE strings...
        Dim tunnels() = theNumber.Split(".")
        ' An empty key splits into one field, so an unregistered install gets 0 here.
        If tunnels.GetLength(0) <> 25 Then Exit Function
        Dim tempUInt As UInt16
        Dim ourNumbers(25) As UInt16
        Dim t As Integer = 0
        For Each s As String In tunnels
            ourNumbers(t) = CType("&H" & s, UInt16)
            t = t + 1
        Next

        ' Our end number is the last one.
        Dim endNumber As UInt16 = ourNumbers(24)

        For t = 0 To 23
            endNumber = endNumber Xor ourNumbers(t)
        Next

        ' Now, xor everything into the strings...
        Dim theG As New System.Random(ourNumbers(24))
        For t = 0 To 23
            ourNumbers(t) = ourNumbers(t) Xor theG.Next(65535)
        Next

        If ourNumbers(3) = CType("&H" & routerMac.Substring(0, 4), UInt16) And _
            ourNumbers(4) = CType("&H" & routerMac.Substring(5, 4), UInt16) And _
             ourNumbers(5) = CType("&H" & routerMac.Substring(10, 4), UInt16) Then
            Return ourNumbers(1)
        Else
            Return getTunnels
        End If
    End Function

    ''' <summary>
    ''' Yes makes later requests reconfigure the router even when tunnel&lt;N&gt;.dat already
    ''' matches; No restores the skip.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If MsgBox("Force updates?", MsgBoxStyle.YesNo, "Force?") = MsgBoxResult.Yes Then
            forceUpdates = True
        Else
            forceUpdates = False
        End If

    End Sub

End Class
