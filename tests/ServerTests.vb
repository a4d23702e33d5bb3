Public Class ServerTests

    <Fact>
    Public Sub ClientUpdatesReachTheRouterWithinTheLicence()
        ' The server keeps its files in its working folder: give it a fresh one.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

        ' The first start, in a process of its own, writes the trial file and clears its settings.
        Dim firstStart As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe") & """")
        firstStart.UseShellExecute = False
        firstStart.EnvironmentVariables("XDG_DATA_HOME") = Environment.CurrentDirectory
        Using first As Process = Process.Start(firstStart)
            Assert.True(PumpUntil(Function() IO.File.Exists(Environment.SystemDirectory & "\net.manifest"), 30))
            first.Kill()
            first.WaitForExit()
        End Using

        ' The next start reads the router's settings back and its MAC from the router, and keeps to the tray.
        Dim router As New Router5012.Router("127.0.0.1", "admin", "secret", "0011-2233-4455")
        Dim routerThread As New Threading.Thread(AddressOf router.Run)
        routerThread.IsBackground = True
        routerThread.Start()
        Global.WindowsApplication1.My.Settings.routerAddress = "127.0.0.1"
        Global.WindowsApplication1.My.Settings.routerUsername = "admin"
        Global.WindowsApplication1.My.Settings.routerPassword = "secret"
        Dim server As WindowsApplication1.MainForm = Global.WindowsApplication1.My.MyProject.Forms.MainForm
        server.Show()
        Assert.Equal("0011-2233-4455", server.theMac)
        Assert.Contains("Started,  1 licensed tunnel(s).", server.txtLog.Text)
        Assert.True(PumpUntil(Function() Not server.Visible, 5))

        ' Router trouble: no router at the address, then a wrong password (the router asks again and the
        ' wait times out); neither leaves the tunnel marked as set.
        server.txtAddress.Text = "127.0.0.2"
        Assert.False(server.process(7, "127.0.0.1"))
        Assert.True(PumpUntil(Function() server.txtLog.Text.Contains("ERROR: Cannot connect to the router!"), 5))
        server.txtAddress.Text = "127.0.0.1"
        server.txtPass.Text = "wrong"
        Assert.False(server.process(7, "127.0.0.1"))
        Assert.True(PumpUntil(Function() server.txtLog.Text.Contains("ERROR: Cannot communicate properly with the router. Check username and password."), 5))
        Assert.False(IO.File.Exists("tunnel7.dat"))

        ' Clients that close or reset the connection end neither the program nor the listener: one closes before
        ' its ID, one resets while the server waits for it, and one (from another address) resets while its update
        ' waits for a router that answers only after the reset.
        server.txtPass.Text = "secret"
        server.txtAddress.Text = "127.0.0.3"
        Dim lateRouter As New Router5012.Router("127.0.0.3", "admin", "secret", "0011-2233-4455")
        For Each id As Byte() In New Byte()() {Nothing, New Byte() {}, New Byte() {7}}
            Dim early As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
            early.Bind(New Net.IPEndPoint(Net.IPAddress.Parse("127.0.0.2"), 0))
            early.Connect("127.0.0.1", 10405)
            If id IsNot Nothing Then
                early.Send(id)
                PumpUntil(Function() IO.File.Exists("tunnel7.dat"), If(id.Length = 0, 1, 5))
                early.LingerState = New Net.Sockets.LingerOption(True, 0)
            End If
            early.Close()
        Next
        Threading.ThreadPool.QueueUserWorkItem(Sub(state) lateRouter.Run())
        Assert.True(PumpUntil(Function() server.txtLog.Text.Contains("ERROR: Server cannot communicate with router."), 10))
        Assert.DoesNotContain("check licenses", server.txtLog.Text)
        Assert.Equal("127.0.0.2", lateRouter.Saved(7))
        server.txtAddress.Text = "127.0.0.1"

        ' With the right one the client's update reaches the router, and the client stays in the tray.
        Using client As Dynamic_IP_Client.MainForm = StartClient("127.0.0.1", "07")
            Assert.Equal("127.0.0.1", client.labelAddress.Text)
            Assert.True(PumpUntil(Function() Not client.Visible, 5))
            client.Show()
            Assert.Equal("127.0.0.1", router.Saved(7))
            Assert.True(PumpUntil(Function() server.txtLog.Text.Contains("Updated IP address for tunnel  7 address is now 127.0.0.1"), 5))

            ' An address that is already set is answered without the router.
            router.Saved.Clear()
            client.Button1.PerformClick()
            Assert.Equal("127.0.0.1", client.labelAddress.Text)
            Assert.Empty(router.Saved)

            ' One licensed tunnel: a second one is refused, and the router is not touched.
            client.MaskedTextBox2.Text = "08"
            client.Button1.PerformClick()
            Assert.StartsWith("The server reported an error:", client.trayIcon.BalloonTipText)
            Assert.False(router.Saved.ContainsKey(8))
            Assert.True(PumpUntil(Function() server.txtLog.Text.Contains("ERROR: Cannot communicate with router - check licenses."), 5))
        End Using
        Assert.Contains("Updated IP address for tunnel  7", IO.File.ReadAllText("C:\dipserverlog.txt"))
        server.Dispose()
    End Sub

    <Fact>
    Public Sub RegisterKeepsNameAndKey()
        Dim server As WindowsApplication1.MainForm = Global.WindowsApplication1.My.MyProject.Forms.MainForm
        server.theMac = "0011-2233-4455"
        Using dialog As New WindowsApplication1.dlgRegister
            dialog.Show()
            dialog.txtName.Text = "Example Company"
            Assert.NotEqual("", dialog.txtNumber.Text)
            ' The number is what is sent for a key; it is no key itself.
            dialog.txtKey.Text = dialog.txtNumber.Text
            dialog.OK_Button.PerformClick()
        End Using
        Global.WindowsApplication1.My.Settings.Reload()
        Assert.Equal("Example Company", Global.WindowsApplication1.My.Settings.registerName)
        Assert.Equal(0, server.getTunnels(Global.WindowsApplication1.My.Settings.salt, server.theMac))
    End Sub

End Class
