''' <summary>
''' Callsign lookup. LookupType 1 and 2 read the MySQL database fccuser through the mysql module:
''' the licence table fcc, and the EPC, 070 and 10-10 lists in the tables epc, p070 and tenten.
''' Any other LookupType looks up nothing.
''' </summary>
Public Class LookupClass

    ''' <summary>
    ''' Raised on the lookup's own thread when a lookup started by StartLookup has been made.
    ''' </summary>
    Public Event ThreadComplete(ByVal res As tfccrec)

    Public Property LookupType As Integer = 0
    Public Property CDDrive As String = ""

    ''' <summary>
    ''' Returns the record of the call, with every field empty when the database holds nothing for
    ''' it. A record whose callsign is "!ERROR" means no lookup was made: LookupType is not a
    ''' database type, or the database connection is not open.
    ''' </summary>
    Public Function LookupCall(ByVal callsign As String) As tfccrec
        Dim rec As New tfccrec
        Dim cmd As Global.MySql.Data.MySqlClient.MySqlCommand
        Dim rd As Global.MySql.Data.MySqlClient.MySqlDataReader

        If LookupType <> 1 And LookupType <> 2 Then
            rec.callsign = "!ERROR"
            Return rec
        End If

        ' The lookup threads and the other users of the module share one connection.
        SyncLock mysql.conn
            mysql.openmysql()
            If mysql.conn.State <> ConnectionState.Open Then
                rec.callsign = "!ERROR"
                Return rec
            End If

            cmd = New Global.MySql.Data.MySqlClient.MySqlCommand("select * from fcc where `callsign`=@callsign", mysql.conn)
            cmd.Parameters.AddWithValue("@callsign", callsign)
            rd = cmd.ExecuteReader()
            If rd.Read() Then
                rec.usi = rd("usi").ToString
                rec.callsign = rd("callsign").ToString
                rec.licenseID = rd("licenseID").ToString
                rec.firstname = rd("firstname").ToString
                rec.mi = rd("mi").ToString
                rec.lastname = rd("lastname").ToString
                rec.address = rd("address").ToString
                rec.city = rd("city").ToString
                rec.state = rd("state").ToString
                rec.zipcode = rd("zipcode").ToString
                rec.pobox = rd("pobox").ToString
                rec.opclass = rd("opclass").ToString
                rec.prevcall = rd("prevcall").ToString
                rec.status = rd("status").ToString
                rec.grantdate = rd("grantdate").ToString
                rec.expiredate = rd("expiredate").ToString
                rec.cancellationdate = rd("cancellationdate").ToString
                rec.effdate = rd("effdate").ToString
                rec.actiondate = rd("actiondate").ToString
                rec.entityname = rd("entityname").ToString
                rec.county = rd("county").ToString
                rec.latitude = rd("latitude").ToString
                rec.longitude = rd("longitude").ToString
                rec.grid = rd("grid").ToString
                rec.comments = rd("comments").ToString
                rec.country = rd("country").ToString
            End If
            rd.Close()

            ' The lists are read for every call, so a station without a licence row still gets its
            ' EPC, 070 and 10-10 numbers.
            cmd = New Global.MySql.Data.MySqlClient.MySqlCommand("select `epc` from epc where `callsign`=@callsign", mysql.conn)
            cmd.Parameters.AddWithValue("@callsign", callsign)
            rd = cmd.ExecuteReader()
            If rd.Read() Then rec.EPC = rd("epc").ToString
            rd.Close()

            cmd = New Global.MySql.Data.MySqlClient.MySqlCommand("select `p070` from p070 where `callsign`=@callsign", mysql.conn)
            cmd.Parameters.AddWithValue("@callsign", callsign)
            rd = cmd.ExecuteReader()
            If rd.Read() Then rec.P070 = rd("p070").ToString
            rd.Close()

            cmd = New Global.MySql.Data.MySqlClient.MySqlCommand("select `tenx`,`vp` from tenten where `call`=@callsign", mysql.conn)
            cmd.Parameters.AddWithValue("@callsign", callsign)
            rd = cmd.ExecuteReader()
            If rd.Read() Then
                rec.tenten = rd("tenx").ToString
                rec.vp = rd("vp").ToString
            End If
            rd.Close()
        End SyncLock

        Return rec
    End Function

    ''' <summary>
    ''' Looks the call up on a thread of its own, which then raises ThreadComplete with the record,
    ''' empty for an unknown call. When no lookup is made (see LookupCall) nothing is raised.
    ''' </summary>
    Public Sub StartLookup(ByVal callsign As String)
        Dim t As New System.Threading.Thread(AddressOf LookupThread)
        t.IsBackground = True
        t.Start(callsign)
    End Sub

    Private Sub LookupThread(ByVal callsign As Object)
        Dim res As tfccrec = LookupCall(CStr(callsign))
        If res.callsign <> "!ERROR" Then
            RaiseEvent ThreadComplete(res)
        End If
    End Sub

End Class
