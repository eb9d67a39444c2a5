''' <summary>
''' Dialog that checks a registration code against the user's callsign, email and name and stores
''' the result in the shared MyRegistration object. On load it sets the background from mySettings
''' and shows the current registration state. Button1 validates the code and saves the outcome
''' whether it passes or fails. OK only closes the dialog and does not validate.
''' </summary>
Public Class Register
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Register_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ChangeColors()
        If MyRegistration.Registered Then
            lblRegistered.Text = "This applicaiton is registered"
        Else
            lblRegistered.Text = "This applciaiton is NOT registered"
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim accum As String
        Dim mine As String = ""
        Dim password As String = ""
        Dim mysink As New hash128

        ' The four fields are joined in this order with no separator, so the hash depends on both
        ' their content and their order.
        mine = mine & txtCallSign.Text
        mine = mine & txtEmail.Text
        mine = mine & txtFirstName.Text
        mine = mine & txtLastName.Text


        ' The fixed suffix is hashed with the details, so the expected code is not a plain hash of
        ' them.
        accum = mysink.MakeHash(mine & "PSKExpress")


        password = ""
        ' The eight boxes are joined into one string, so only the combined text counts, not how it
        ' is split across boxes.
        password = password & txtRegByte1.Text & txtRegByte2.Text
        password = password & txtRegByte3.Text & txtRegByte4.Text
        password = password & txtRegByte5.Text & txtRegByte6.Text
        password = password & txtRegByte7.Text & txtRegByte8.Text

        If accum = password Then
            lblRegistered.Text = "This applicaiton is registered"
            MyRegistration.Callsign = txtCallSign.Text
            MyRegistration.EmailAddress = txtEmail.Text
            MyRegistration.FirstName = txtFirstName.Text
            MyRegistration.LastName = txtLastName.Text
            MyRegistration.Hash = accum
            MyRegistration.Registered = True
            MyRegistration.SaveValues()
            MessageBox.Show("Registration has been succesfull", "Registered", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lblRegistered.Text = "This applciaiton is NOT registered"
            ' A failed check clears and saves the details, so an install that was registered
            ' becomes unregistered.
            MyRegistration.Callsign = ""
            MyRegistration.EmailAddress = ""
            MyRegistration.FirstName = ""
            MyRegistration.LastName = ""
            MyRegistration.Hash = ""
            MyRegistration.Registered = False
            MyRegistration.SaveValues()
            MessageBox.Show("Registration has been unsuccesfull", "Registered", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    Public Sub ChangeColors()


        ' FormBackground is read as a packed ARGB integer.
        BackColor = Color.FromArgb(mySettings.FormBackground)

    End Sub
End Class
