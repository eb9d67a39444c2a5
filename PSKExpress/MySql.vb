''' <summary>
''' Holds one shared MySQL connection, opened against a host chosen by the lookup-type setting and
''' used for non-query commands. MySQL errors are shown to the user rather than raised.
''' </summary>
Module mysql

    Public conn As New Global.MySql.Data.MySqlClient.MySqlConnection

    ''' <summary>
    ''' Needs openmysql to have opened conn first. Returns True on success. On a MySQL error it
    ''' shows the message and returns the default False.
    ''' </summary>
    Public Function ExecuteNonMysqlQuery(ByVal sql As String) As Boolean
        Try
            Dim cmd As New Global.MySql.Data.MySqlClient.MySqlCommand(sql, conn)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Global.MySql.Data.MySqlClient.MySqlException
            MessageBox.Show(ex.Message)
        End Try
    End Function

    Sub openmysql()
        Dim CS As String
        Select Case mySettings.LookUpType
            Case 1
                CS = "Server=127.0.0.1;Uid=fccuser;Database=fccuser;"
            Case 2
                CS = "Server=203.0.113.10;Uid=fccuser;Database=fccuser;"
            ' Any lookup type other than 1 or 2 leaves the connection untouched.
            Case Else
                Exit Sub
        End Select
        Try
            ' The string is assigned and Open is tried only while the connection is not open.
            If conn.State <> ConnectionState.Open Then
                conn.ConnectionString = CS
                conn.Open()
            End If
        Catch ex As Global.MySql.Data.MySqlClient.MySqlException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Sub closemysql()
        conn.Close()
    End Sub
End Module
