''' <summary>
''' Fills DataGridView1 from civ.csv in the cf1 folder when the form loads, splitting each line into
''' cells at "=". Window position is restored on load and saved on close, and the background colour
''' comes from mySettings.
''' </summary>
Public Class frmCIV
    Private Sub readfiletodatagrid(ByRef fname As String)
        If (System.IO.File.Exists(fname)) = True Then
            Dim strArray() As String
            Dim str As String
            'open the file
            Dim objReader As New System.IO.StreamReader(fname)
            'read it to end
            Do While objReader.Peek() <> -1
                str = objReader.ReadLine()
                ' "A=B" becomes two cells, and a line without "=" fills only the first cell.
                strArray = str.Split(New Char() {"="c})
                Me.DataGridView1.Rows.Add(strArray)
            Loop
            objReader.Close()
        Else
            ' On a missing file the grid stays empty.
            MsgBox("File Does Not Exist")
        End If
    End Sub

    Private Sub frmCIV_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteWindowLocation(Me)
    End Sub

    Private Sub frmCIV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
        Dim fname As String = cf1 & "\civ.csv"
        readfiletodatagrid(fname)
    End Sub
    Public Sub ChangeColors()
        Me.BackColor = Color.FromArgb((mySettings.FormBackground))
    End Sub
End Class
