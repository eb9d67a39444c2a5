''' <summary>
''' Looks up the callsign typed into TextBox1 and shows the returned record in Panel1. Pressing
''' Enter in the box runs the same lookup as the button. The window position is restored on load and
''' saved on close.
''' </summary>
Public Class QuickLook


    ''' <summary>
    ''' The panel is hidden first, so it stays hidden when the lookup returns "!ERROR". The lookup
    ''' type is copied from settings before each call, so a changed setting takes effect on the next
    ''' lookup.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Panel1.Visible = False
        mylookup.LookupType = mySettings.LookUpType
        Dim result As tfccrec
        result = mylookup.LookupCall(TextBox1.Text)
        If result.callsign <> "!ERROR" Then
            ' An unknown call gives an empty record.
            lblFirstName.Text = If(result.callsign <> "", result.callsign, TextBox1.Text & " not found")
            lblEntityname.Text = result.entityname
            If result.address <> "" Then
                lblAddress.Text = result.address
            Else
                ' Without a street address the PO box is shown, even if it is empty too.
                lblAddress.Text = "PO Box " & result.pobox
            End If
            lblQTH.Text = result.city & " " & result.state & " " & result.zipcode
            lblCounty.Text = result.county & "  County " & result.grid
            lblgeo.Text = "Lat: " & result.latitude & "   Lon:" & result.longitude
            lblTenTen.Text = "TenTen: " & result.tenten & "  VP: " & result.vp
            lblEpc.Text = "EPC: " & result.EPC & "  070:" & result.P070
            Panel1.Visible = True
        End If

    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Nothing is passed as the event args because the click handler never reads them.
            Button1_Click(Me, Nothing)
        End If
    End Sub

    Private Sub QuickLook_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteWindowLocation(Me)
    End Sub

    Private Sub QuickLook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub

    Public Sub ChangeColors()
        ' The setting holds a packed ARGB integer.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub
End Class
