''' <summary>
''' Collects export bounds: either a complete export or a date range picked on two DateTimePickers,
''' stored as fixed-width timestamp text in two public fields. The rbQSO radio button enables the
''' group boxes, and Button1 computes the bounds. The window position is restored and the colour
''' applied on load, and the position is saved on close.
''' </summary>
Public Class ExportType


    ''' <summary>
    ''' These defaults span the whole range, so the fields hold usable bounds even if Button1 is
    ''' never clicked.
    ''' </summary>
    Public ExportDateStart As String = "1900-01-01 00:00:01"
    Public ExportDateStop As String = "2100-12-31 23:59:59"

    Private Sub rbQSO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbQSO.CheckedChanged

        GroupBox1.Enabled = rbQSO.Checked
        GroupBox2.Enabled = rbQSO.Checked

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If rbComplete.Checked Then
            ExportDateStart = "1900-01-01 00:00:01"
            ExportDateStop = "2100-12-31 23:59:59"
        Else
            ' D4 and D2 zero-pad the parts, so month 3 becomes "03". The text then keeps one width
            ' and sorts in date order. The stop bound gets 23:59:59 so the whole last day is
            ' included.
            ExportDateStart = DateTimePicker1.Value.Year.ToString("D4") + "-" + DateTimePicker1.Value.Month.ToString("D2") + "-" + DateTimePicker1.Value.Day.ToString("D2") + " 00:00:00"
            ExportDateStop = DateTimePicker2.Value.Year.ToString("D4") + "-" + DateTimePicker2.Value.Month.ToString("D2") + "-" + DateTimePicker2.Value.Day.ToString("D2") + " 23:59:59"
        End If
    End Sub

    Private Sub ExportType_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '
        ' Save the position of the form before it closes
        '
        WriteWindowLocation(Me)

    End Sub

    Private Sub ExportType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '
        ' Reposition the log screen to its previous position
        '
        ReadWindowLocation(Me)

        ChangeColors()

    End Sub

    Public Sub ChangeColors()
        Me.BackColor = System.Drawing.Color.FromArgb(mySettings.FormBackground)

    End Sub

End Class
