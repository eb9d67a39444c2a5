' Shows the result of a caller-supplied SQL query against the SQLite log database in a grid, and
' turns that grid into award output. The caller sets the public sql and AwardName fields before
' the form loads. Load opens the connection, fills a DataSet table named after mySettings.Logname
' and binds it to the grid through BindingSource1; FormClosed closes that same connection. The
' grid can be exported to CSV. The bar menu entries build a fixed-column text application from a
' block of grid rows, save it to My Documents, then print or email it as the user chooses.
Imports System.Data.SQLite

Public Class frmAwards
	''' <summary>
	''' Opened in Load and closed in FormClosed, so it stays open for the whole life of the form.
	''' </summary>
	Dim cn As SQLiteConnection
	Dim da As New SQLiteDataAdapter
	Dim ds As DataSet
	''' <summary>
	''' Base name of the CSV file written by btnProcessToFile.
	''' </summary>
	Public AwardName As String
	''' <summary>
	''' Must be set before the form loads, because Load uses it as the adapter's select command.
	''' </summary>
	Public sql As String

	Private Sub frmAwards_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		cn.Close()
		WriteWindowLocation(Me)
	End Sub

	Private Sub frmAwards_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim rowCount As Integer
		ReadWindowLocation(Me)
		ChangeColors()
		Dim cnString = "Data Source=" & mySettings.DataBaseName & ";Version=3;New=True;Compress=True"
		cn = New SQLiteConnection(cnString)
		cn.Open()
		ds = New DataSet(mySettings.Logname)
		da.SelectCommand = New SQLiteCommand(sql, cn)
		' The filled table takes the Logname name, and DataMember below must use that same name
		' for the grid to bind to it.
		da.Fill(ds, mySettings.Logname)
		BindingSource1.DataSource = ds
		BindingSource1.DataMember = mySettings.Logname
		DataGridView1.DataSource = BindingSource1
		DataGridView1.AutoResizeColumns()
		DataGridView1.Update()
		' Bar entries are sized to the loaded row count only when the digital menu is visible;
		' otherwise their Enabled state is left as it was.
		If mnuProcessDigital.Visible Then
			rowCount = DataGridView1.RowCount
			' An entry is enabled once the grid holds as many rows as its Tag, so row Tag - 1
			' exists when its handler reads it.
			mnu25bar.Enabled = rowCount >= 25
			mnu50bar.Enabled = rowCount >= 50
			mnu75bar.Enabled = rowCount >= 75
			mnu100bar.Enabled = rowCount >= 100
			mnu200bar.Enabled = rowCount >= 200
			mnu300bar.Enabled = rowCount >= 300
			mnu400bar.Enabled = rowCount >= 400
			mnu500bar.Enabled = rowCount >= 500
			mnu600bar.Enabled = rowCount >= 600
			mnu700bar.Enabled = rowCount >= 700
			mnu800bar.Enabled = rowCount >= 800
			mnu900bar.Enabled = rowCount >= 900
			mnu1000bar.Enabled = rowCount >= 1000
			mnu1100bar.Enabled = rowCount >= 1100
			mnu1200bar.Enabled = rowCount >= 1200
			mnu1300bar.Enabled = rowCount >= 1300
			mnu1400bar.Enabled = rowCount >= 1400
			mnu1500bar.Enabled = rowCount >= 1500
		End If
	End Sub
	Private Sub btnProcessToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessToFile.Click
		' The CSV file name comes from AwardName, which the caller sets.
		ExportDGVToCSV(MyDocumentsFolder & "\" & AwardName & ".csv", DataGridView1, True, ",")
	End Sub
	''' <summary>
	''' Handles the 25 to 100 entries with a 25-row block ending at the entry's Tag. For example,
	''' Tag 75 runs x from 51 to 75, numbers contacts 51 to 75 and reads grid rows 50 to 74.
	''' </summary>
	Private Sub mnu25bar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu25bar.Click, mnu50bar.Click, mnu75bar.Click, mnu100bar.Click
		Dim XmitMenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
		Dim msg As String
		Dim result As DialogResult
		Dim arr As ArrayList
		Dim LineString As String
		Dim sCellText As String
		Dim sGridText As String
		Dim sHeaders As String
		msg = "To Email this applicaiton click (Yes)" & vbCrLf &
			 "To print the applicaiton click (No)" & vbCrLf &
			 "To cancle this operation click (Cancel)"
		arr = New ArrayList
		' This 77-space template lets each field start at a fixed column, so the rows line up in
		' the monospaced printout.
		LineString = "                                                                             "
		sHeaders = "Contact  Call Sign Ten-Ten State Country                    Date          Mode"
		arr.Add(vbTab & vbTab & vbTab & "10-10 Digital Award Applicaiton")
		arr.Add("")
		arr.Add("Name: " & mySettings.FirstName & " " & mySettings.LastName)
		arr.Add("Call Sign: " & mySettings.Callsign)
		arr.Add("Ten-Ten: " & mySettings.TenTen)
		arr.Add("Address: " & mySettings.Address)
		arr.Add("City,State: " & mySettings.QTH)
		arr.Add("Postal Zip Code: " & mySettings.ZipCode)
		arr.Add("Email Address : " & mySettings.Email)
		arr.Add("")
		arr.Add(sHeaders)
		For x = CInt(XmitMenu.Tag - 24) To CInt(XmitMenu.Tag)
			sGridText = LineString
			' Insert adds text rather than overwriting it, so each later value starts at its
			' column only while the earlier values fit their gaps.
			sGridText = sGridText.Insert(0, x.ToString)
			sCellText = DataGridView1.Rows(x - 1).Cells("callsign").Value.ToString
			sGridText = sGridText.Insert(10, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("tenten").Value.ToString
			sGridText = sGridText.Insert(20, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("state").Value.ToString
			sGridText = sGridText.Insert(28, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("country").Value.ToString
			sGridText = sGridText.Insert(33, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("date_time").Value.ToString
			' Only the first ten characters of date_time are kept, so Substring throws if the
			' value is shorter than that.
			sGridText = sGridText.Insert(60, sCellText.Substring(0, 10))
			sCellText = DataGridView1.Rows(x - 1).Cells("mode").Value.ToString
			sGridText = sGridText.Insert(74, sCellText)
			' Trim removes the template padding left at both ends.
			arr.Add(sGridText.Trim(" "c))
		Next
		Dim strmessage As String = String.Join(vbCrLf, CType(arr.ToArray(GetType(String)), String()))

		' Both bar handlers write to this same path. The file is saved before the dialog, so it
		' exists even if the user cancels.
		Dim filename = MyDocumentsFolder & "\" & mySettings.Callsign & "DigitalAwardApplication.txt"
		SaveTextToFile(strmessage, filename, "")
		' Button3 is Cancel, so pressing Enter abandons the operation without printing or mailing.
		result = MessageBox.Show(msg, "Process Application", MessageBoxButtons.YesNoCancel,
								MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
		If result = DialogResult.Cancel Then Exit Sub
		If result = DialogResult.No Then
			PrintApplication(filename)
			Exit Sub
		End If
		' Email is tried only when a network is reported. Both failure branches tell the user
		' where the saved file is.
		If My.Computer.Network.IsAvailable Then
			' The Tag in the body identifies which bar is claimed, and the saved file path is
			' passed as the final argument.
			If SendMail(mySettings.Email, mySettings.DigitalAwardDirector, "Digital Award Submission",
						 "  Digital Award Submission " & XmitMenu.Tag.ToString & " Bar -- See the attached File", filename) Then
				MessageBox.Show("The Digital Award Submission as been Email to the Director",
							"Email Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				MessageBox.Show("An error has occured sending the email" & vbCrLf & LastErrorMsg &
								vbCrLf & "A file has been save at: " & filename, "Email Failure",
								MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("An internet connection was not detected.  A file has been saved at" & vbCrLf _
							& filename, "Fialed Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If

	End Sub
	''' <summary>
	''' Courier New is monospaced, which keeps the fixed-column layout aligned on paper.
	''' </summary>
	Private Sub PrintApplication(ByVal filename As String)
		Dim pr As TextPrint = New TextPrint(filename)
		pr.Font = New Font("Courier New", 9)
		pr.Print()
	End Sub
	''' <summary>
	''' Handles the 200 and higher entries with a 100-row block. For example, Tag 300 runs x from
	''' 201 to 300 and reads rows 200 to 299. Unlike the 25-row handler, it adds no blank line after
	''' the title.
	''' </summary>
	Private Sub mnu100bar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu200bar.Click, mnu300bar.Click, mnu400bar.Click, mnu500bar.Click, mnu600bar.Click, mnu700bar.Click, mnu800bar.Click, mnu900bar.Click, mnu1000bar.Click, mnu1100bar.Click, mnu1200bar.Click, mnu1300bar.Click, mnu1400bar.Click, mnu1500bar.Click
		Dim XmitMenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
		Dim msg As String
		Dim arr As ArrayList
		Dim LineString As String
		Dim sCellText As String
		Dim sGridText As String
		Dim sHeaders As String
		msg = "To Email this applicaiton click (Yes)" & vbCrLf &
			 "To print the applicaiton click (No)" & vbCrLf &
			 "To cancle this operation click (Cancel)"
		arr = New ArrayList
		LineString = "                                                                             "
		sHeaders = "Contact  Call Sign Ten-Ten State Country                    Date          Mode"
		arr.Add(vbTab & vbTab & vbTab & "10-10 Digital Award Applicaiton")
		arr.Add("Name: " & mySettings.FirstName & " " & mySettings.LastName)
		arr.Add("Call Sign: " & mySettings.Callsign)
		arr.Add("Ten-Ten: " & mySettings.TenTen)
		arr.Add("Address: " & mySettings.Address)
		arr.Add("City,State: " & mySettings.QTH)
		arr.Add("Postal Zip Code: " & mySettings.ZipCode)
		arr.Add("Email Address : " & mySettings.Email)
		arr.Add("")
		arr.Add(sHeaders)
		' The Load check rowCount >= Tag guarantees that row Tag - 1 exists; the lowest row read,
		' Tag - 100, stays at zero or above for these Tags.
		For x = CInt(XmitMenu.Tag - 99) To CInt(XmitMenu.Tag)
			sGridText = LineString
			sGridText = sGridText.Insert(0, x.ToString)
			sCellText = DataGridView1.Rows(x - 1).Cells("callsign").Value.ToString
			sGridText = sGridText.Insert(10, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("tenten").Value.ToString
			sGridText = sGridText.Insert(20, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("state").Value.ToString
			sGridText = sGridText.Insert(28, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("country").Value.ToString
			sGridText = sGridText.Insert(33, sCellText)
			sCellText = DataGridView1.Rows(x - 1).Cells("date_time").Value.ToString
			sGridText = sGridText.Insert(60, sCellText.Substring(0, 10))
			sCellText = DataGridView1.Rows(x - 1).Cells("mode").Value.ToString
			sGridText = sGridText.Insert(74, sCellText)
			arr.Add(sGridText.Trim(" "c))
		Next
		Dim strmessage As String = String.Join(vbCrLf, CType(arr.ToArray(GetType(String)), String()))
		Dim filename = MyDocumentsFolder & "\" & mySettings.Callsign & "DigitalAwardApplication.txt"
		SaveTextToFile(strmessage, filename, "")
		Dim result As DialogResult = MessageBox.Show(msg, "Process Application", MessageBoxButtons.YesNoCancel,
								MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
		If result = DialogResult.Cancel Then Exit Sub
		If result = DialogResult.No Then
			PrintApplication(filename)
			Exit Sub
		End If
		' Same outcome handling as the 25-row handler, so changes to messages or mail arguments
		' belong in both places.
		If My.Computer.Network.IsAvailable Then
			If SendMail(mySettings.Email, mySettings.DigitalAwardDirector, "Digital Award Submission",
						 "  Digital Award Submission " & XmitMenu.Tag.ToString & " Bar -- See the attached File", filename) Then
				MessageBox.Show("The Digital Award Submission as been Email to the Director",
							"Email Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				MessageBox.Show("An error has occured sending the email" & vbCrLf & LastErrorMsg &
								vbCrLf & "A file has been save at: " & filename, "Email Failure",
								MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("An internet connection was not detected.  A file has been saved at" & vbCrLf _
							& filename, "Fialed Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	Sub ChangeColors()
		' FormBackground holds a packed ARGB integer, which FromArgb unpacks into the form's
		' background color.
		Me.BackColor = Color.FromArgb(mySettings.FormBackground)
	End Sub
End Class
