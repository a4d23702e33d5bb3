''' <summary>
''' Drives the client's main form directly. Each test starts it through StartClient with a saved
''' address and ID, then sets its text boxes or clicks its button. It then checks the tray balloon,
''' the address label, the button caption or the timer. Settings written by StartClient or by
''' closing carry over from one test to the next. That is why the third test reloads them before it
''' opens a second form.
''' </summary>
Public Class ClientTests

    <Fact>
    Public Sub InputMistakesGiveTheirBalloons()
        Using client As Dynamic_IP_Client.MainForm = StartClient("", "07")
            Assert.Equal("You need to enter the address and ID to use this tool.", client.trayIcon.BalloonTipText)
            ' Three parts parse as an address, but are not the four that the client asks for.
            For Each address As String In New String() {"127.0.1", "127.0.0.256"}
                ' Cleared first, so each assertion sees only the balloon raised by this click.
                client.trayIcon.BalloonTipText = ""
                client.TextBox1.Text = address
                client.Button1.PerformClick()
                Assert.Equal("You have entered an invalid IP address.", client.trayIcon.BalloonTipText)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NoServerGivesCannotConnectAndShowsTheWindow()
        Using client As Dynamic_IP_Client.MainForm = StartClient("127.0.0.1", "07")
            Assert.StartsWith("Cannot connect with specified address.", client.trayIcon.BalloonTipText)
            ' Lets queued window messages run before Visible and the label are read.
            Application.DoEvents()
            Assert.True(client.Visible)
            Assert.Equal("Unknown", client.labelAddress.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddressAndIdAreKeptForTheNextStart()
        Using client As Dynamic_IP_Client.MainForm = StartClient("", "")
            client.TextBox1.Text = "127.0.0.1"
            client.MaskedTextBox2.Text = "42"
            ' Closing only hides the window, and saves the settings.
            client.Close()
            Assert.False(client.Visible)
        End Using
        ' Reload drops in-memory values, so the assertions below pass only if closing persisted
        ' them.
        Global.Dynamic_IP_Client.My.Settings.Reload()
        Using client As New Dynamic_IP_Client.MainForm
            client.Show()
            Assert.Equal("127.0.0.1", client.TextBox1.Text)
            Assert.Equal("42", client.MaskedTextBox2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EditingTheAddressPausesUpdates()
        Using client As Dynamic_IP_Client.MainForm = StartClient("", "")
            client.TabControl1.SelectedIndex = 1
            ' Focus in the address box stops the timer and renames the button; moving focus to the
            ' ID box must undo both.
            client.TextBox1.Focus()
            Assert.Equal("IP Changing", client.Button1.Text)
            Assert.False(client.Timer1.Enabled)
            client.MaskedTextBox2.Focus()
            Assert.Equal("Update Now", client.Button1.Text)
            Assert.True(client.Timer1.Enabled)
        End Using
    End Sub

End Class
