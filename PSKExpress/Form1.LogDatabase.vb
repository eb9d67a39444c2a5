' Drives the log panel's look and the main form's data menu. It restyles the log labels and input
' fields from fonts and colours kept in settings, and lets the user pick new ones. It creates,
' opens and backs up the SQLite database file, and chooses or creates the log table inside it. It
' exports filtered contacts to ADIF or CSV after showing them in a grid, and fills the QSL status
' form by querying six date columns for the current callsign and band. The shared state is
' mySettings.DataBaseName and mySettings.Logname: every query and file operation here reads or
' changes them, so the open table must be chosen before querying. It also turns modem mode and
' speed pairs into log mode names, closes the form on a rig poll error, clears the text buffers
' and opens a web link on a background thread.
Imports System
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Reflection
Imports System.Diagnostics
Imports System.Windows.Forms

Imports ICSharpCode
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Imports System.Data.SQLite
Imports Microsoft.Win32

Imports MySql.Data
Imports MySql.Data.Types
Imports MySql.Data.MySqlClient


Imports System.Management

Partial Public Class Form1

#Region "Log Panel"

    ''' <summary>
    ''' Labels, radio buttons and group boxes take LogLabelFont and LogLabelFontColor, while text
    ''' boxes and combo boxes take LogTextboxFont and LogTextBoxFontColor. The buttons only get the
    ''' label colour, not a font. The stored font string is deserialized again for every control
    ''' instead of once. Both font menu handlers call this after writing settings, so a new setting
    ''' shows only once this runs.
    ''' </summary>
    Private Sub UpdateLogPanelProperties()

        lblCallSign.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblCallSign.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edcall.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edcall.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblName.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblName.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edname.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edname.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblRstSnt.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblRstSnt.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edrsnt.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edrsnt.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblRstRcv.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblRstRcv.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edrstrcv.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edrstrcv.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblBand.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblBand.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        cboband.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        cboband.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        rbus.Font = DeserializeFontObject(mySettings.LogLabelFont)
        rbus.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        rbdx.Font = DeserializeFontObject(mySettings.LogLabelFont)
        rbdx.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)


        cbocountry.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        cbocountry.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblState.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblState.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        cbostate.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        cbostate.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblCounty.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblCounty.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        cbocounty.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        cbocounty.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblGrid.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblGrid.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edgrid.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edgrid.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)


        lblTenTen.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblTenTen.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edtenten.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edtenten.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblVP.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblVP.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edvp.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edvp.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblEPC.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblEPC.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edepc.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edepc.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lbl070.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lbl070.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        ed070.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        ed070.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)


        lblComments.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblComments.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        edcomments.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        edcomments.ForeColor = Color.FromArgb(mySettings.LogTextBoxFontColor)

        lblGeo.Font = DeserializeFontObject(mySettings.LogLabelFont)
        lblGeo.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)

        Panel3.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        Panel3.Font = DeserializeFontObject(mySettings.LogLabelFont)
        gbSolar.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        gbSolar.Font = DeserializeFontObject(mySettings.LogLabelFont)

        gbMacros.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        gbMacros.Font = DeserializeFontObject(mySettings.LogLabelFont)

        gbOrigian.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        gbOrigian.Font = DeserializeFontObject(mySettings.LogLabelFont)


        gbradio.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        gbradio.Font = DeserializeFontObject(mySettings.LogLabelFont)

        Panelbtn.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        btnlog.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)
        btnClear.ForeColor = Color.FromArgb(mySettings.LogLabelFontColor)

    End Sub


    ''' <summary>
    ''' Cancelling the font dialog leaves settings as they were. On OK only LogLabelFont is
    ''' rewritten, so the label colour keeps its stored value, and then the whole panel is restyled.
    ''' </summary>
    Private Sub SetLabelPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLabelPropertiesToolStripMenuItem.Click
        Dim fd As New System.Windows.Forms.FontDialog
        Dim cd As New System.Windows.Forms.ColorDialog

        fd.Font = DeserializeFontObject(mySettings.LogLabelFont)
        cd.Color = Color.FromArgb(mySettings.LogLabelFontColor)

        'if we dont care less about the color we just check for ok on the fontdialor
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            mySettings.LogLabelFont = SerializeFontObject(fd.Font)
            UpdateLogPanelProperties()
        End If

    End Sub


    ''' <summary>
    ''' The colour dialog opens only after the font dialog is accepted. If the colour dialog is
    ''' cancelled, the new font is still saved and applied with the old text colour.
    ''' </summary>
    Private Sub SetTextboxPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTextboxPropertiesToolStripMenuItem.Click
        Dim fd As New System.Windows.Forms.FontDialog
        Dim cd As New System.Windows.Forms.ColorDialog

        fd.Font = DeserializeFontObject(mySettings.LogTextboxFont)
        cd.Color = Color.FromArgb(mySettings.LogTextBoxFontColor)

        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            mySettings.LogTextboxFont = SerializeFontObject(fd.Font)
            If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
                mySettings.LogTextBoxFontColor = cd.Color.ToArgb
            End If
            UpdateLogPanelProperties()
        End If


    End Sub



#End Region

#Region "Data Menu"
    ''' <summary>
    ''' Lets the user choose the 070 or EPC column, a date range or the whole log, and ADIF or CSV
    ''' output. It runs the query into a DataSet, shows the result in a new DataForm grid and then
    ''' saves the file. Nothing happens if the export options dialog is cancelled.
    ''' </summary>
    Private Sub EPCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EPCToolStripMenuItem.Click
        Dim Connection As SQLiteConnection
        Dim dadapter As New SQLiteDataAdapter
        Dim ds As DataSet
        Dim dform As New DataForm
        Dim exdialog As New epc070ExportDialog
        Dim sfd As New SaveFileDialog
        Dim filename As String

        'allow the user to fine tune what gets added to the Query string
        If exdialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim q As String
            If exdialog.rb070.Checked Then
                ' The 070 query matches the mode text PSK31 with no wildcard, while the EPC query
                ' uses PSK%, which takes any mode beginning with PSK, for example PSK63 or PSK125.
                ' Both keep only rows where the chosen column is not empty.
                q = "select date_time,callsign,band,mode,country,state,p070 from " & mySettings.Logname & " where `p070` <> '' and `mode` like 'PSK31'"
                dform.Text = "Data Form - 070"
            Else
                q = "select date_time,callsign,band,mode,country,state,epc from " & mySettings.Logname & " where `epc` <> '' and `mode` like 'PSK%'"
                dform.Text = "Data Form - EPC"
            End If
            ' Date limits apply only when the whole-log box is unchecked. Either way, grouping by
            ' callsign leaves one row per callsign.
            If exdialog.cbWholeLog.Checked Then
                q &= " group by `callsign`"
            Else
                If exdialog.cbStartDate.Checked Then
                    ' The start date gets 00:00:00 and the end date gets 23:59:59, so both
                    ' boundary days are fully included. An entry D becomes `date_time` >= 'D
                    ' 00:00:00'. This is a text comparison, so the entry must use the same layout
                    ' as the stored date_time values.
                    q &= " and `date_time` >= '" & exdialog.txtStartDate.Text.Replace("'", "''") & " 00:00:00'"
                End If
                If exdialog.cbEndDate.Checked Then
                    q &= " and `date_time` <= '" & exdialog.txtEndDate.Text.Replace("'", "''") & " 23:59:59'"
                End If
                q &= " group by `callsign`"
            End If


            ' The connection is opened only long enough to fill the DataSet. The DataSet keeps the
            ' rows after Close, which is what the grid binds to.
            Connection = New SQLiteConnection("Data Source=" & mySettings.DataBaseName & ";Version=3;New=True;Compress=True")
            Connection.Open()

            ds = New DataSet(mySettings.Logname)
            dadapter.SelectCommand = New SQLiteCommand(q, Connection)
            dadapter.Fill(ds, mySettings.Logname)
            Connection.Close()

            ''Creata a data form
            With dform
                ' The grid is bound through BindingSource1 to the table named after the log,
                ' because Fill stored the rows under mySettings.Logname.
                .Show()
                .BindingSource1.DataSource = ds
                .BindingSource1.DataMember = mySettings.Logname
                .DataGridView1.DataSource = .BindingSource1
                .DataGridView1.AutoResizeColumns()
                .DataGridView1.Update()
            End With

            'Export an ADIF file
            If (exdialog.rbADIF.Checked()) Then
                ' The ADIF text is built in memory: three header lines, then one entry per result
                ' row. It is written only if the save dialog is accepted.
                Dim rowstrings As New ArrayList
                Dim i As String
                Dim l As DataTable
                Dim rw As DataRow

                rowstrings.Add("ADIF Export from PSK Express Version " & My.Application.Info.Version.ToString)
                rowstrings.Add("<ADIF_VER:4>1.00")
                rowstrings.Add("<EOH>")

                ' The suggested name is the callsign followed directly by the suffix, with no
                ' separator, inside the documents folder.
                filename = MyDocumentsFolder & "\" & mySettings.Callsign
                If exdialog.rb070.Checked Then
                    filename &= "070Export.adif"
                Else
                    filename &= "EPCExport.adif"
                End If

                ' The same query string is run a second time through myData.GetDataTable for the
                ' ADIF rows, rather than reusing the DataSet shown in the grid.
                l = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)

                For Each rw In l.Rows
                    rowstrings.Add(DoRowToADIF1(rw))
                Next

                With sfd
                    .InitialDirectory = MyDocumentsFolder
                    .FileName = filename
                    .Title = "Save to ADIF file"

                    If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                        filename = sfd.FileName
                        ' Append is False, so an existing file at the chosen path is overwritten.
                        ' Encoding.Default writes in the system's ANSI code page.
                        Dim streamWriter As New StreamWriter(filename, False, Encoding.Default)
                        For Each i In rowstrings
                            streamWriter.WriteLine(i)
                            ' DoEvents lets the window repaint between lines while a long export
                            ' is written.
                            Application.DoEvents()
                        Next

                        streamWriter.Flush()
                        streamWriter.Close()
                        MessageBox.Show("ADIF file saved as: " & filename)
                    End If
                End With
            Else
                'Export a csv file
                filename = MyDocumentsFolder & "\" & mySettings.Callsign
                ' The CSV default name follows the same callsign-plus-suffix pattern as the ADIF
                ' branch.
                If exdialog.rb070.Checked Then
                    filename &= "070Export.csv"
                Else
                    filename &= "EPCExport.csv"
                End If

                With sfd
                    .InitialDirectory = MyDocumentsFolder
                    .FileName = filename
                    .Title = "Save to CSV File"


                    If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                        filename = sfd.FileName
                        ' The CSV is written from the DataGridView and its bound rows, with a
                        ' comma as the delimiter, not from a fresh query.
                        ExportDGVToCSV(filename, dform.DataGridView1, True, ",")
                    End If

                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' The form is shown first, then filled from the log for the callsign and band now on the
    ''' panel.
    ''' </summary>
    Private Sub QSLStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QSLStatusToolStripMenuItem.Click

        frmQSLStatus.Show()
        DoQSLStatus()
    End Sub

    ''' <summary>
    ''' Runs six queries, each limited to the panel's callsign and selected band and to rows where
    ''' one QSL date column is not empty. A matching row ticks that checkbox and shows the date from
    ''' the first returned row. With no match the box is cleared and the date is blanked. With an
    ''' empty callsign nothing is queried, and the form keeps whatever it showed before.
    ''' </summary>
    Private Sub DoQSLStatus()
        Dim q As String = ""

        If edcall.Text <> "" Then
            frmQSLStatus.Text = "QSL Status for " + edcall.Text + " on " + cboband.SelectedItem

            'Does it need A QSL Card
            q = "SELECT `QSLSentDate` from " & mySettings.Logname
            ' Doubling single quotes keeps an apostrophe in the callsign from ending the SQL
            ' string literal early.
            q &= " WHERE `Callsign`='" & edcall.Text.Replace("'", "''") & "' AND "
            q &= "`Band`='" + cboband.SelectedItem + "' AND "
            q &= "`QSLSentDate`<>''"
            Dim DT As New DataTable
            DT = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)
            ' Several contacts on the same band can match. Only the first row returned is shown,
            ' and the query sets no order.
            If DT.Rows.Count > 0 Then
                frmQSLStatus.cbQSLSnt.Checked = True
                frmQSLStatus.edQSLSntDate.Text = DT.Rows(0)(0).ToString
            Else
                frmQSLStatus.cbQSLSnt.Checked = False
                frmQSLStatus.edQSLSntDate.Text = ""
            End If

            'Has it been returned with the correct check????
            q = "SELECT `QSLRcvdDate` from " & mySettings.Logname
            q &= " WHERE `Callsign`='" & edcall.Text.Replace("'", "''") & "' AND "
            q &= "`Band`='" + cboband.SelectedItem + "' AND "
            q &= "`QSLRcvdDate`<>''"
            DT = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)
            ' Received paper card: same pattern as the sent check, on QSLRcvdDate.
            If DT.Rows.Count > 0 Then
                frmQSLStatus.cbQSLRcvd.Checked = True
                frmQSLStatus.edQSLRcvdDate.Text = DT.Rows(0)(0).ToString
            Else
                frmQSLStatus.cbQSLRcvd.Checked = False
                frmQSLStatus.edQSLRcvdDate.Text = ""
            End If

            'QSL SENT respond via eQSL
            q = "SELECT `EQSLSentDate` from " & mySettings.Logname
            q &= " WHERE `Callsign`='" & edcall.Text.Replace("'", "''") & "' AND "
            q &= "`Band`='" + cboband.SelectedItem + "' AND "
            q &= "`EQSLSentDate`<>''"
            DT = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)
            If DT.Rows.Count > 0 Then
                frmQSLStatus.cbEQSLSnt.Checked = True
                frmQSLStatus.edEQSLSentDate.Text = DT.Rows(0)(0).ToString
            Else
                frmQSLStatus.cbEQSLSnt.Checked = False
                frmQSLStatus.edEQSLSentDate.Text = ""
            End If

            'QSL Card Received
            q = "SELECT `EQSLRcvdDate` from " & mySettings.Logname
            q &= " WHERE `Callsign`='" & edcall.Text.Replace("'", "''") & "' AND "
            q &= "`Band`='" + cboband.SelectedItem + "' AND "
            q &= "`EQSLRcvdDate`<>''"
            DT = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)
            If DT.Rows.Count > 0 Then
                frmQSLStatus.cbEQSLRcvd.Checked = True
                frmQSLStatus.edEQSLRcvdDate.Text = DT.Rows(0)(0).ToString
            Else
                frmQSLStatus.cbEQSLRcvd.Checked = False
                frmQSLStatus.edEQSLRcvdDate.Text = ""
            End If

            'Has it been sent to LOTW
            q = "SELECT `LOTWSentDate` from " & mySettings.Logname
            q &= " WHERE `Callsign`='" & edcall.Text.Replace("'", "''") & "' AND "
            q &= "`Band`='" + cboband.SelectedItem + "' AND "
            q &= "`LOTWSentDate`<>''"
            ' LOTW upload status uses the same rule: any non-empty LOTWSentDate for this callsign
            ' and band counts as sent.
            DT = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)
            If DT.Rows.Count > 0 Then
                frmQSLStatus.cbLOTWQSLSent.Checked = True
                frmQSLStatus.edLOTWQSLSentDate.Text = DT.Rows(0)(0).ToString
            Else
                frmQSLStatus.cbLOTWQSLSent.Checked = False
                frmQSLStatus.edLOTWQSLSentDate.Text = ""
            End If

            'Has a QSL card been returned via LOTW
            q = "SELECT `LOTWRcvdDate` from " & mySettings.Logname
            q &= " WHERE `Callsign`='" & edcall.Text.Replace("'", "''") & "' AND "
            q &= "`Band`='" + cboband.SelectedItem + "' AND "
            q &= "`LOTWRcvdDate`<>''"
            ' The last of the six checks, on LOTWRcvdDate, fills the LOTW received checkbox and
            ' date.
            DT = myData.GetDataTable(q, mySettings.DataBaseName, mySettings.Logname)
            If DT.Rows.Count > 0 Then
                frmQSLStatus.cbLOTWQSLRcvd.Checked = True
                frmQSLStatus.edLOTWQSLRcvdDate.Text = DT.Rows(0)(0).ToString
            Else
                frmQSLStatus.cbLOTWQSLRcvd.Checked = False
                frmQSLStatus.edLOTWQSLRcvdDate.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' DataBaseName is switched to the chosen path before the old file is removed and before the
    ''' table prompt. Cancelling the log name prompt therefore still leaves settings pointing at the
    ''' new path. Any exception is shown in the ExceptionHandler window with its message and stack
    ''' trace.
    ''' </summary>
    Private Sub CreateNewDatabase()
        Try
            Dim sFile As New SaveFileDialog
            sFile.Filter = DialogFilter
            sFile.FilterIndex = 0
            sFile.DefaultExt = "s3db"
            sFile.AddExtension = True
            sFile.InitialDirectory = mySettings.LastPath
            sFile.Title = "Type a name for the new Database"
            If sFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                mySettings.DataBaseName = sFile.FileName
                ' Deleting an existing file of that name makes the new database start with no
                ' tables.
                If FileExists(sFile.FileName) Then
                    File.Delete(sFile.FileName)
                End If
                mySettings.LastPath = Path.GetDirectoryName(Path.GetFullPath(sFile.FileName)) ' store this as the default direcotry

                CreatNewTable()

            End If

        Catch ex As Exception
            Dim f As New ExceptionHandler
            f.msg2.Text = ex.Message
            f.TextBox1.Text = ex.StackTrace
            f.ShowDialog()
        End Try


    End Sub

    ''' <summary>
    ''' Only the file path is chosen here. OpenTable then lists that file's tables and sets the
    ''' active log.
    ''' </summary>
    Private Sub OpenDataBase()
        Try
            Dim sFile As New OpenFileDialog
            sFile.Filter = DialogFilter
            sFile.FilterIndex = 0
            sFile.Title = "Open Database File"
            sFile.InitialDirectory = mySettings.LastPath
            sFile.DefaultExt = "s3db"
            If sFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                mySettings.LastPath = Path.GetDirectoryName(Path.GetFullPath(sFile.FileName)) ' store this as the default direcotry
                mySettings.DataBaseName = sFile.FileName
                Me.OpenTable()

            End If
        Catch ex As Exception
            Dim f As New ExceptionHandler
            f.msg2.Text = ex.Message
            f.TextBox1.Text = ex.StackTrace
            f.ShowDialog()
        End Try


    End Sub


    ''' <summary>
    ''' Copies the file named by DataBaseName to the chosen path and overwrites any file already
    ''' there. LastPath is updated only after the copy succeeds, because a failed copy jumps to the
    ''' catch block first.
    ''' </summary>
    Private Sub BackupDatabase()
        Try
            Dim sFile As New SaveFileDialog
            sFile.Filter = DialogFilter
            sFile.FilterIndex = 0
            sFile.InitialDirectory = mySettings.LastPath
            sFile.Title = "Backup database to a file"
            sFile.DefaultExt = "s3db"
            sFile.AddExtension = True

            If sFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                File.Copy(mySettings.DataBaseName, sFile.FileName, True)
                mySettings.LastPath = Path.GetDirectoryName(Path.GetFullPath(sFile.FileName)) ' store this as the default direcotry
            End If
        Catch ex As Exception
            Dim f As New ExceptionHandler
            f.msg2.Text = ex.Message
            f.TextBox1.Text = ex.StackTrace
            f.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps asking for a log name until a valid name is accepted or the dialog is cancelled. The
    ''' text box is reset to LogBook on every pass.
    ''' </summary>
    Private Sub CreatNewTable()
        Dim dialog As New InputDialog
        Dim name As String
        Dim s As String
        Do
            dialog.Label1.Text = "Select a log name"
            dialog.TextBox1.Text = "LogBook"
            dialog.TextBox1.Focus()
            If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                name = dialog.TextBox1.Text
                ' If the name is already in TableList, "_1" is appended once, so an existing
                ' LogBook gives LogBook_1. The new name is not checked against the list again.
                ' TableList is refilled from the database only in OpenTable.
                If CheckTableName(name) Then
                    If TableList.Contains(name) Then
                        name &= "_1"
                    End If
                    mySettings.Logname = name
                    ' Logname is set before the table is created, so later queries target the new
                    ' table, and the window title then shows both the file and the log.
                    myData.CreateNewTable(name, mySettings.DataBaseName)
                    Me.Text = "PSKExpress - Database: " & mySettings.DataBaseName & " - Log: " & mySettings.Logname

                    Exit Do
                Else
                    ' The message lists InvaldiCharacters joined by spaces. After it is closed,
                    ' the loop shows the name dialog again.
                    s = String.Join(" ", InvaldiCharacters) + vbCrLf + " are not allowable character including the space." + vbCrLf + " First character can not be a number"
                    If MsgBox("Invald characters in the table name" & vbCrLf + s, MsgBoxStyle.Critical, "Naming Error") <> MsgBoxResult.Ok Then
                        Exit Do
                    End If
                End If
            Else
                Exit Do
            End If
        Loop

    End Sub


    ''' <summary>
    ''' The picker is placed 50 pixels below and 100 pixels right of the main form's corner.
    ''' TableList is refilled from myData.GetTables before it is listed. Cancelling keeps the
    ''' current Logname. On OK, CheckColumns runs against the chosen table before the title is
    ''' updated.
    ''' </summary>
    Private Sub OpenTable()
        Dim listdialog As New frmTableList
        listdialog.Top = Me.Top + 50
        listdialog.Left = Me.Left + 100
        TableList.Clear()
        TableList.AddRange(myData.GetTables)
        listdialog.ListBox1.Items.AddRange(TableList.ToArray(GetType(String)))
        If listdialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            mySettings.Logname = listdialog.tablename
            CheckColumns() 'update and chekc for colums
            Me.Text = "PSKExpress - Database: " & mySettings.DataBaseName & " - Log: " & mySettings.Logname
        End If
    End Sub

    Private Sub NewLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewLogToolStripMenuItem.Click
        CreatNewTable()

    End Sub

    Private Sub OpenLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLogToolStripMenuItem.Click
        OpenTable()
    End Sub


    Private Sub BackupDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupDatabaseToolStripMenuItem.Click

        BackupDatabase()
    End Sub
#End Region

    ''' <summary>
    ''' Mode matching ignores case, but speed must match the exact text. BPSK with "62.5" gives
    ''' PSK63, while "31.250" falls through to plain PSK. Any MFSK speed other than "15.625" gives
    ''' MFSK8. A mode not listed returns an empty string. mode must not be Nothing, because ToUpper
    ''' is called on it.
    ''' </summary>
    Public Function FormatMode(ByVal mode As String, ByVal speed As String) As String
        Dim b As String = ""
        Select Case mode.ToUpper
            Case "BPSK", "BPSK-M"
                If speed = "31.25" Then
                    b = "PSK31"
                ElseIf speed = "62.5" Then
                    b = "PSK63"
                ElseIf speed = "125.0" Then
                    b = "PSK125"
                Else
                    b = "PSK"
                End If
            Case "FSK", "RTTY-L", "RTTY-U"
                b = "RTTY"
            Case "MFSK-L", "MFSK-U"
                If speed = "15.625" Then
                    b = "MFSK16"
                Else
                    b = "MFSK8"
                End If
            Case "CW"
                b = "CW"
        End Select

        Return b
    End Function

    ''' <summary>
    ''' A status of zero is ignored. Any other value turns CAT off through EnableCAT, tells the
    ''' user, and closes the main form.
    ''' </summary>
    Private Sub RigStatus(ByVal status As Integer) Handles myrig.PollStatus
        If status <> 0 Then
            CATEnable = False
            EnableCAT(CATEnable)
            Dim msg As String = "A communication error has occured in the rig control module and control has been disabled"
            msg &= vbCrLf & "To elimiate the possible CPU loop that may have developed in the hamlib DLL, the program must be shutdown"
            msg &= vbCrLf & "Click OK and the program will automatically shutdown correclty and save all your settings"
            msg &= vbCrLf & "Please be paitent as this may take some time.  You will have to restart the program"
            MessageBox.Show(msg, "Rig Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Empties both text buffers and sets MM.wBufferCount to zero. It then reuses the Clear button
    ''' handler with Nothing as the event arguments to reset the log entry fields.
    ''' </summary>
    Private Sub ClearAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllToolStripMenuItem.Click
        RxBuffer.Clear()
        TxBuffer.Clear()


        MM.wBufferCount = 0
        btnClear_Click(Me, Nothing)
    End Sub


    ''' <summary>
    ''' Starting the browser on its own thread keeps the click handler from waiting on
    ''' Process.Start.
    ''' </summary>
    Private Sub tsCopyright_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCopyright.Click
        'Start a thread and go to the n7ygwebsite
        Dim t As New Thread(AddressOf n7ygwebsite)
        t.Name = "n7ygwebsite Background Thread"
        t.Start()
    End Sub

    Private Sub n7ygwebsite()

        Dim linkString As String = "http://www.calnebex.example"
        ' Process.Start with a web address hands it to the system's default handler, normally the
        ' browser.
        System.Diagnostics.Process.Start(linkString)

    End Sub

End Class
