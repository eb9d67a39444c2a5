' Shows the logbook table in a grid bound through BindingSource1, and lets the user edit, filter
' and save it, or export the rows on view as CSV or ADIF. Edits stay in the dataset ds until
' da.Update writes the table named by mySettings.Logname, either from the Update button or when
' the window closes. A right-click records a grid row, and the context menu later uploads that one
' contact to eQSL and marks it as sent.
Imports System.IO
Imports System.Data.SQLite

Public Class logtable
    Public cn As SQLiteConnection
    Public da As New SQLiteDataAdapter
    Public ds As DataSet
    Public sql As String
    ''' <summary>
    ''' Grid row index under the last right-click; only CellMouseDown sets it, and the eQSL menu
    ''' item reads it.
    ''' </summary>
    Private SelectedRow As Integer

    ''' <summary>
    ''' Last row filter expression, built from the chosen column and the search text.
    ''' </summary>
    Private filter As String

    Private Sub logtable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeColors()
        ReadWindowLocation(Me)
        ' The title shows the log name and the grid's row count at load time, e.g. "Logbook for
        ' mylog -- 250 Records".
        Text = "Logbook for " & mySettings.Logname & " -- " & dgv.RowCount.ToString & " Records"

    End Sub
    Private Sub logtable_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'If changes then ask to save data.
        If (ds.HasChanges = True) Then
            If MessageBox.Show("Do you want to save the changes to this log?", "Database Changes", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                da.Update(ds, mySettings.Logname)
            End If
        End If
        ' Choosing Cancel at the prompt still closes the window, and the pending changes are
        ' dropped without being written.
        cn.Close()
        WriteWindowLocation(Me)
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Cursor = Cursors.AppStarting
        ' The row being edited is still open in the binding source; it is saved too, unless it is
        ' the grid's new row and nobody filled it in.
        Dim current As DataRowView = TryCast(BindingSource1.Current, DataRowView)
        ' Example: clicking Update while the blank new row has focus cancels that row, so
        ' da.Update does not insert an empty record.
        If current IsNot Nothing AndAlso current.IsNew AndAlso current.Row.ItemArray.All(Function(v) IsDBNull(v)) Then BindingSource1.CancelEdit() Else BindingSource1.EndEdit()
        ' Writes the inserted, changed and deleted rows of the named table in one pass.
        da.Update(ds, mySettings.Logname)
        Cursor = Cursors.Default


    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Yes picks CSV and No picks ADIF; Cancel, or closing the box, exports nothing.
        Dim result = MessageBox.Show("Export as CSV, Click Yes, Export as ADIF, Click No, Otherwise Click Cancel", "Export Table", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
        If result = DialogResult.Yes Then
            ExportCSV()
        ElseIf result = DialogResult.No Then
            ExportADIF()
        End If
    End Sub

    Private Sub ExportCSV()
        'export current data grid in CSV format
        Dim sfd As New SaveFileDialog
        With sfd
            .InitialDirectory = mySettings.LastPath
            .AddExtension = True
            .DefaultExt = "csv"
            .Title = "Save to CSV file"
            If .ShowDialog() = DialogResult.OK Then
                ExportDGVToCSV(.FileName, dgv, True, ",")
                ' Remembers the chosen folder, so the next CSV or ADIF save dialog opens there.
                mySettings.LastPath = IO.Path.GetDirectoryName(IO.Path.GetFullPath(.FileName))
            End If

        End With
    End Sub
    Private Sub ExportADIF()
        Dim adifData As New List(Of String)
        Dim fileName As String
        Dim sfd As New SaveFileDialog
        With sfd
            .InitialDirectory = mySettings.LastPath
            .AddExtension = True
            .DefaultExt = "adif"
            .Title = "Save to ADIF file"
            If .ShowDialog() = DialogResult.OK Then
                fileName = .FileName

                ' The rows the grid shows, through its filter and in its order.
                Dim adifRows As DataRow() = BindingSource1.List.Cast(Of DataRowView).Select(Function(v) v.Row).ToArray
                For Each r As DataRow In adifRows
                    adifData.Add(DoRowToADIF(r))
                Next
                ' Writes one line per contact with no ADIF header; an existing file of that name
                ' is overwritten.
                System.IO.File.WriteAllLines(fileName, adifData.ToArray())
                MessageBox.Show("ADIF file saved as " & fileName)
            End If
        End With
    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click

        ' The button works as a checked toggle; turning it off clears the filter and both inputs,
        ' so the grid shows every row again.
        If btnFilter.Checked Then
            btnFilter.Text = "Filter ON"
            txtFilter.Enabled = True
            cboFilter.Enabled = True
        Else
            btnFilter.Text = "Filter OFF"
            txtFilter.Enabled = False
            cboFilter.Enabled = False
            'restore the display to show all data
            BindingSource1.Filter = String.Empty
            txtFilter.Clear()
            cboFilter.Text = String.Empty
        End If
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilter.SelectedIndexChanged

        ' The filter is built only when a column is chosen after text has been typed; with an
        ' empty text box the current filter stays in place.
        If txtFilter.Text <> String.Empty Then
            ' Single quotes are doubled for the DataView expression, so column Call with the text
            ' O'B gives "Call LIKE '%O''B%'".
            filter = cboFilter.SelectedItem + " LIKE '%" + txtFilter.Text.Replace("'", "''") + "%'"
            BindingSource1.Filter = filter
        End If
    End Sub

    Private Sub SendToEQSLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendToEQSLToolStripMenuItem.Click
        Dim adif As New ArrayList
        Dim send As Boolean = False
        Dim msg As String
        ' SelectedRow comes from the last right-click, so the context menu acts on the row under
        ' the mouse. A contact logged by the program holds an empty EQSLSentDate, one imported may
        ' hold none.
        If IsDBNull(dgv.Rows(SelectedRow).Cells("EQSLSentDate").Value) OrElse dgv.Rows(SelectedRow).Cells("EQSLSentDate").Value = "" Then
            send = True
        Else
            msg = "The EQSLSentDate field contains the following data > " + dgv.Rows(SelectedRow).Cells("EQSLSentDate").Value
            msg &= " <" & vbCrLf & "If this is a date, are you sure you want to send an EQSL to this call?"
            If MessageBox.Show(msg, "EQSL Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                send = True
            Else
                send = False
            End If
        End If
        If send = True Then

            ' Each ADIF field is written as <NAME:length>value, so a user name of "ABC" becomes
            ' "<EQSL_USER:3>ABC"; the header ends at <EOH>, and the single contact record follows
            ' it.
            adif.Add("<ADIF_VER:4>2.00")
            adif.Add("<EQSL_USER:" & mySettings.EQSLuser.Length.ToString & ">" & mySettings.EQSLuser)
            adif.Add("<EQSL_PSWD:" & mySettings.EQSLPass.Length.ToString & ">" & mySettings.EQSLPass)
            If mySettings.EQSLQTHName <> "" Then
                adif.Add("<APP_EQSL_QTH_NICKNAME:" & mySettings.EQSLQTHName.Length.ToString & ">" & mySettings.EQSLQTHName)
            End If
            adif.Add("<EOH>")
            Dim drv As DataRowView = dgv.Rows(SelectedRow).DataBoundItem
            adif.Add(DoRowToADIF(drv.Row))
            Dim data As String = ""
            ' Joins the parts, with no separator, into the one string handed to sendEQSL.
            For Each a In adif
                data += a
            Next


            If sendEQSL(data) = True Then
                ' Only a successful upload marks the row, with the current UTC date in yyyy-MM-dd
                ' form and EQSLSent set to 1; on failure the row stays unmarked, so it can be sent
                ' again.
                dgv.Rows(SelectedRow).Cells("EQSLSentDate").Value = Format(Date.UtcNow, "yyyy-MM-dd")
                dgv.Rows(SelectedRow).Cells("EQSLSent").Value = 1
                ' The grid leaves the row in an edit until another row is chosen; ending it here
                ' puts the marks into the dataset, so Update and closing the window see them.
                drv.EndEdit()
            End If
        End If


    End Sub

    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.CellMouseDown
        ' Only the right button moves the target, so selecting with a left-click does not change
        ' which contact the menu sends.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            SelectedRow = e.RowIndex
        End If
    End Sub
    Public Sub ChangeColors()
        ' FormBackground holds a packed ARGB integer; the method is public, so code outside the
        ' form can reapply the setting while the form is open.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub

End Class
