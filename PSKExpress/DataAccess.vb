' Wraps a SQLite log database. Each public method opens its own connection to the file path it is
' given, runs one SQL string built by concatenation, and closes the connection, so no connection
' state is shared between calls. A log is one table named by the logname argument. CreateNewTable
' lays out its columns and indexes, AddRecord turns a tLogRec into an INSERT, and GetDataTable,
' ExecuteScalar, CheckForColumn and GetTables read back. Most failures while running SQL are shown
' in an ExceptionHandler dialog and turned into an empty table, 0 or False, but ExecuteScalar lets
' them reach the caller.
Option Explicit On

Imports System.Data
Imports System.Data.SQLite


Public Class DataAccess

    ''' <summary>
    ''' One log entry as AddRecord writes it. The String fields go into TEXT columns as quoted
    ''' literals, and the six Integer QSL, EQSL and LOTW flags go in unquoted.
    ''' </summary>
    Structure tLogRec
        Public datetime As String
        Public Callsign As String
        Public Name As String
        Public RstRcv As String
        Public RstSnt As String
        Public Band As String
        Public Mode As String
        Public Country As String
        Public State As String
        Public County As String
        Public grid As String
        Public tenten As String
        Public vp As String
        Public epc As String
        Public p070 As String
        Public comments As String
        Public QSLSent As Integer
        Public QSLRcvd As Integer
        Public QSLSentDate As String
        Public QSLRcvdDate As String
        Public EQSLSent As Integer
        Public EQSLRcvd As Integer
        Public EQSLSentDate As String
        Public EQSLRcvdDate As String
        Public LOTWSent As Integer
        Public LOTWRcvd As Integer
        Public LOTWSentDate As String
        Public LOTWRcvdDate As String
        Public ExchangeSent As String
        Public ExchangeRcvd As String
    End Structure

    Public CommonFolder As String
    Public UserDataFolder As String

    ''' <summary>
    ''' Loads the whole result of sql into a new DataTable named logname. On error the dialog is
    ''' shown and the table is returned as it stood, never Nothing, so callers can always walk its
    ''' Rows.
    ''' </summary>
    Public Function GetDataTable(ByVal sql As String, ByVal database As String, ByVal logname As String) As DataTable
        Dim dt As New DataTable()
        Try
            ' Using disposes both the command and the connection even when Open or Load throws.
            Using cnn As New SQLite.SQLiteConnection("Data Source=" & database), mycommand As New SQLite.SQLiteCommand(cnn)
                cnn.Open()
                mycommand.CommandText = sql
                Dim reader As SQLiteDataReader = mycommand.ExecuteReader()
                dt.Load(reader)
                dt.TableName = logname
                reader.Close()
            End Using
        Catch ex As Exception
            Dim msg As New ExceptionHandler
            msg.msg2.Text = ex.Message
            msg.TextBox1.Text = ex.StackTrace
            msg.ShowDialog()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns the number of rows the statement changed, or 0 after the dialog when execution
    ''' fails. Open sits before the Try, so a failure to open the connection reaches the caller.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal sql As String, ByVal database As String) As Integer
        Dim cnn As New SQLite.SQLiteConnection("Data Source=" & database)
        cnn.Open()

        Dim mycommand As New SQLite.SQLiteCommand(cnn)
        mycommand.CommandText = sql
        Try
            Return mycommand.ExecuteNonQuery()
        Catch ex As Exception
            Dim msg As New ExceptionHandler
            msg.msg2.Text = ex.Message
            msg.TextBox1.Text = ex.StackTrace
            msg.ShowDialog()
        Finally
            mycommand.Dispose()
            cnn.Close()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Has no Catch, so SQL errors reach the caller. Returns "" both when no row comes back and when
    ''' the value is NULL.
    ''' </summary>
    Public Function ExecuteScalar(ByVal sql As String, ByVal database As String) As String
        Dim cnn As New SQLite.SQLiteConnection("Data Source=" & database)
        cnn.Open()

        Dim mycommand As New SQLite.SQLiteCommand(cnn)
        mycommand.CommandText = sql

        Try
            Dim result = mycommand.ExecuteScalar()
            ' Any other value is turned into text, so a COUNT of 5 comes back as "5".
            If result IsNot Nothing AndAlso Not IsDBNull(result) Then Return (result.ToString)
            Return ""
        Finally
            mycommand.Dispose()
            cnn.Close()
        End Try
    End Function

    ''' <summary>
    ''' With value O'Neil the result is O''Neil, which SQLite stores as O'Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        'doubles single quotes so the value stays inside its SQL string literal
        Return Replace(value, "'", "''")
    End Function

    Public Sub AddRecord(ByVal rec As tLogRec, ByVal logname As String, ByVal database As String)
        'prepares an insert SQL statement and adds it to the current Log database
        'for the rec passed in.
        Dim sFields As String
        ' These names must match columns made by CreateNewTable, and SQLite compares them without
        ' regard to case. Exchange_Sent and Exchange_Rcvd are filled here, not the ExchangeSent
        ' and ExchangeRcvd columns that CreateNewTable also makes.
        sFields = " (`date_time`,`callsign`,`name`,`rstrcv`,`rstsnt`,`band`,"
        sFields = sFields & "`mode`,`country`,`state`,`county`,`grid`,`tenten`,`vp`,`epc`,`p070`,`comments`,"
        sFields = sFields & "`QSLSent`,`QSLSentDate`,`QSLRcvd`,`QSLRcvdDate`,"
        sFields = sFields & "`EQSLSent`,`EQSLSentDate`,`EQSLRcvd`,`EQSLRcvdDate`,"
        sFields = sFields & "`LOTWSent`,`LOTWSentDate`,`LOTWRcvd`,`LOTWRcvdDate`,"
        sFields = sFields & "`Exchange_Sent`,`Exchange_Rcvd`)"
        ' Values are appended in the column order above, not in tLogRec field order. For example,
        ' QSLSent is followed by QSLSentDate, so both lists must change together.
        Dim sql As String = "INSERT INTO " & logname & sFields & " VALUES('"
        If rec.datetime <> "" Then
            sql = sql & SqlText(rec.datetime) & "','"
        Else
            ' HH is the 24-hour clock, so 2:05:09 PM UTC is written with the time 14:05:09.
            sql = sql & Format(DateTime.UtcNow, "yyyy-MM-dd HH:mm:ss") & "','"
        End If
        sql = sql & SqlText(rec.Callsign) & "','"
        sql = sql & SqlText(rec.Name) & "','"
        sql = sql & SqlText(rec.RstRcv) & "','"
        sql = sql & SqlText(rec.RstSnt) & "','"
        sql = sql & SqlText(rec.Band) & "','"
        sql = sql & SqlText(rec.Mode) & "','"
        sql = sql & SqlText(rec.Country) & "','"
        sql = sql & SqlText(rec.State) & "','"
        sql = sql & SqlText(rec.County) & "','"
        sql = sql & SqlText(rec.grid) & "','"
        sql = sql & SqlText(rec.tenten) & "','"
        sql = sql & SqlText(rec.vp) & "','"
        sql = sql & SqlText(rec.epc) & "','"
        sql = sql & SqlText(rec.p070) & "','"
        sql = sql & SqlText(rec.comments) & "',"
        ' Each flag is written bare through CStr, so 1 lands as ,1, and is stored as a number. The
        ' quote after it opens the next string literal.
        sql = sql & CStr(rec.QSLSent) & ",'"
        sql = sql & SqlText(rec.QSLSentDate) & "',"
        sql = sql & CStr(rec.QSLRcvd) & ",'"
        sql = sql & SqlText(rec.QSLRcvdDate) & "',"
        sql = sql & CStr(rec.EQSLSent) & ",'"
        sql = sql & SqlText(rec.EQSLSentDate) & "',"
        sql = sql & CStr(rec.EQSLRcvd) & ",'"
        sql = sql & SqlText(rec.EQSLRcvdDate) & "',"
        sql = sql & CStr(rec.LOTWSent) & ",'"
        sql = sql & SqlText(rec.LOTWSentDate) & "',"
        sql = sql & CStr(rec.LOTWRcvd) & ",'"
        sql = sql & SqlText(rec.LOTWRcvdDate) & "','"
        sql = sql & SqlText(rec.ExchangeSent) & "','"
        sql = sql & SqlText(rec.ExchangeRcvd) & "')"
        ' ExecuteNonQuery catches its own execution errors, so this Catch only sees failures
        ' outside them, such as opening the connection.
        Try
            ExecuteNonQuery(sql, database)
        Catch ex As Exception
            Dim msg As New ExceptionHandler
            msg.msg2.Text = ex.Message
            msg.TextBox1.Text = ex.StackTrace
            msg.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Every column is nullable, and pkey is an autoincrementing primary key. Indexes named
    ''' logname_call and logname_date_time follow on Callsign and date_time.
    ''' </summary>
    Public Sub CreateNewTable(ByVal logname As String, ByVal database As String)
        Dim sql As String = "CREATE TABLE [" & logname & _
            "] ([date_time] TEXT  NULL," & _
            "[Callsign] TEXT  NULL," & _
            "[Name] TEXT  NULL," & _
            "[RSTRCV] TEXT  NULL," & _
            "[RSTSNT] TEXT  NULL," & _
            "[Exchange_Sent] TEXT  NULL," & _
            "[Exchange_Rcvd] TEXT  NULL," & _
            "[Band] TEXT  NULL," & _
            "[Mode] TEXT  NULL," & _
            "[Country] TEXT  NULL," & _
            "[State] TEXT  NULL," & _
            "[County] TEXT  NULL," & _
            "[Grid] TEXT  NULL," & _
            "[TenTen] TEXT  NULL," & _
            "[VP] TEXT  NULL," & _
            "[EPC] TEXT  NULL," & _
            "[P070] TEXT  NULL," & _
            "[Comments] TEXT  NULL," & _
            "[QSLSent] INTEGER  NULL," & _
            "[QSLSentDate] TEXT  NULL," & _
            "[QSLRcvd] INTEGER  NULL," & _
            "[QSLRcvdDate] TEXT  NULL," & _
            "[EQSLSent] INTEGER  NULL," & _
            "[EQSLSentDate] TEXT  NULL," & _
            "[EQSLRcvd] INTEGER  NULL," & _
            "[EQSLRcvdDate] TEXT  NULL," & _
            "[LOTWSent] INTEGER  NULL," & _
            "[LOTWSentDate] TEXT  NULL," & _
            "[LOTWRcvd] INTEGER  NULL," & _
            "[LOTWRcvdDate] TEXT  NULL," & _
            "[ExchangeSent] TEXT  NULL," & _
            "[ExchangeRcvd] TEXT  NULL,[pkey] INTEGER  PRIMARY KEY AUTOINCREMENT NULL)"
        ' Each statement opens its own connection. A failure is reported by ExecuteNonQuery's
        ' dialog and does not stop the later statements.
        ExecuteNonQuery(sql, database)
        sql = "CREATE INDEX [" & logname & "_call] ON [" & logname & "]([Callsign]  ASC)"
        ExecuteNonQuery(sql, database)
        sql = "CREATE INDEX [" & logname & "_date_time] ON [" & logname & "]([date_time]  ASC)"
        ExecuteNonQuery(sql, database)

    End Sub
    Public Sub ClearTable(ByVal LogName As String, ByVal database As String)
        ' Nothing is deleted unless the user answers Yes. The DELETE has no WHERE, so every row
        ' goes, but the table and its indexes remain.
        If MessageBox.Show("This action will delete all records in the table.  Are you sure?", "Delete Records", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Dim sql As String = "delete from " & LogName
            ExecuteNonQuery(sql, database)
        End If
    End Sub
    ''' <summary>
    ''' Probes by selecting the column. SQLite rejects an unknown column name, which lands in the
    ''' Catch, shows the dialog and returns False. True needs no rows, so an empty table still
    ''' passes.
    ''' </summary>
    Public Function CheckForColumn(ByVal col As String, ByVal logname As String, ByVal database As String) As Boolean
        Dim sql As String = "select " & col & " from " & logname

        Dim cnn As New SQLite.SQLiteConnection("Data Source=" & database)
        cnn.Open()

        Dim mycommand As New SQLite.SQLiteCommand(cnn)
        mycommand.CommandText = sql
        Try
            mycommand.ExecuteNonQuery()
            Return (True)
        Catch ex As Exception
            Dim msg As New ExceptionHandler
            msg.msg2.Text = ex.Message
            msg.TextBox1.Text = ex.StackTrace
            msg.ShowDialog()
            Return (False)
        Finally
            mycommand.Dispose()
            cnn.Close()
        End Try

    End Function

    Public Sub UpdateTableQSL(ByVal logname As String)
    End Sub

    Public Function GetTables() As ArrayList
        'returns the names of the tables in the database
        Dim alResults As New ArrayList

        Try
            Dim sql As String = "SELECT name FROM sqlite_master "
            sql &= "WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%' "
            sql &= "ORDER BY 1"
            ' The database path comes from mySettings rather than an argument, and logname only
            ' names the returned DataTable. Views are listed as well as tables, sorted by name
            ' because ORDER BY 1 means the first selected column.
            Dim dt As DataTable = Me.GetDataTable(sql, mySettings.DataBaseName, mySettings.Logname)

            For Each row As DataRow In dt.Rows
                ' Column 0 is the name column, added as an Object.
                alResults.Add(row(0))
            Next
        Catch ex As Exception
            Dim msg As New ExceptionHandler
            msg.msg2.Text = ex.Message
            msg.TextBox1.Text = ex.StackTrace
            msg.ShowDialog()
        End Try
        Return alResults
    End Function

End Class
