''' <summary>
''' Registration dialog: it shows the name and key stored in settings and displays the number
''' GenerateNumber builds from the router address and the typed name, rebuilt on each edit with a
''' new random seed. OK stores the name and the key; MainForm passes that key to getTunnels at its
''' next load.
''' </summary>
Public Class dlgRegister

    Private Sub dlgRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtName.Text = My.Settings.registerName
        txtKey.Text = My.Settings.salt
        ' Called directly because filling txtName with text equal to its current value, such as ""
        ' into an empty box, raises no TextChanged.
        txtName_TextChanged(sender, e)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' The number is made from the router's address, so it is only known once the router was reached.
        If MainForm.theMac <> "" Then
            txtNumber.Text = MainForm.GenerateNumber(MainForm.theMac, txtName.Text)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        My.Settings.registerName = txtName.Text
        My.Settings.salt = txtKey.Text
        My.Settings.Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
