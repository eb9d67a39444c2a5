''' <summary>
''' Locators here are always six characters: a field pair A-R, a square digit pair, then a subsquare
''' pair A-X. Coordinates are decimal degrees.
''' </summary>
Public Class MaidenheadLocator

    ''' <summary>
    ''' Store a Latitude and Longitud coordinates
    ''' </summary>
    Public Structure LatLong
        ''' <summary>
        ''' Latitude value
        ''' </summary>
        ''' <remarks>Positive is North, negative is South</remarks>
        Public Lat As Double
        ''' <summary>
        ''' Longitud value
        ''' </summary>
        ''' <remarks>Positive is East, negative is West</remarks>
        Public [Long] As Double

        ''' <summary>
        ''' Convert the coordinates to a text representation
        ''' </summary>
        ''' <returns>String coordinates</returns>
        Public Overrides Function ToString() As String
            Return Lat.ToString(".") + If(Lat >= 0, "N", "S") + " " + [Long].ToString(".") + If([Long] >= 0, "E", "W")
        End Function

        ''' <summary>
        ''' Compare a LatLong value with another like anItem.CompareTo(otherItem)
        ''' </summary>
        ''' <param name="[to]">LatLong value to compare</param>
        ''' <returns>0 if it is equal, -1 if they are different</returns>
        Public Function CompareTo(ByVal [to] As Object) As Integer
            ' Only equality means anything here: any difference, or an argument that is not a
            ' LatLong, gives -1 and never 1, so this cannot order values. Doubles are compared
            ' exactly.
            If TypeOf [to] Is LatLong Then
                If Lat = CType([to], LatLong).Lat Then
                    If [Long] = CType([to], LatLong).[Long] Then
                        Return 0
                    End If
                End If
                Return -1
            End If
            Return -1
        End Function

    End Structure

    ''' <summary>
    ''' Convert a Locator into a Latitude, Longitude coordinates
    ''' </summary>
    ''' <param name="locator">Locator string value</param>
    ''' <returns>Coordinates with Latitude in Lat and Longitude in Long</returns>
    ''' <remarks>Locator must be 6 digits</remarks>
    Public Shared Function LocatorToLatLong(ByVal locator As String) As LatLong
        Dim chars() As Char
        Dim ch1, ch2, ch5 As Integer

        Dim ch3, ch4, ch6 As Integer
        Dim lat As Double, [long] As Double
        Dim coord As LatLong

        ' Format Locator
        locator = locator.Trim.ToUpper
        ' A four-character locator such as "IO91" becomes "IO91LL", a point near the middle of
        ' that square. Odd lengths and empty input still fail the pattern check below, and a null
        ' locator throws on Trim.
        While locator.Length < 6
            locator &= "L"
        End While

        ' Check format
        If Not System.Text.RegularExpressions.Regex.IsMatch(locator, _
            "^[A-R]{2}[0-9]{2}[A-X]{2}$") Then
            Throw New FormatException("Invalid locator format")
        End If

        ' Convert Locator string into chars
        chars = locator.ToCharArray
        ' Convert chars
        ch1 = Asc(chars(0)) - 65
        ' Characters are read out of order: 1, 3 and 5 give longitude and 2, 4 and 6 give
        ' latitude. 48 and 65 are the codes of '0' and 'A'.
        ch3 = Asc(chars(2)) - 48
        ch5 = Asc(chars(4)) - 65
        ch2 = Asc(chars(1)) - 65
        ch4 = Asc(chars(3)) - 48
        ch6 = Asc(chars(5)) - 65

        ' Transform into coordinates
        [long] = (180 - 20 * ch1 - 2 * ch3 - ch5 / 12) - 0.041666666666666664 ' half of 2/24
        lat = (-90 + 10 * ch2 + (ch4) + ch6 / 24) + 0.020833333333333332 ' half of 1/24

        coord.Lat = lat
        ' [long] was built as 180 minus the offsets, so negating it gives degrees East.
        coord.Long = -[long]

        Return coord
    End Function

    ''' <summary>
    ''' Convert Latitude Longitude Coordinates into Locator
    ''' </summary>
    ''' <param name="ll">Structure with coordinates</param>
    ''' <returns>String locator representation of coordinates</returns>
    Public Shared Function LatLongToLocator(ByVal ll As LatLong) As String
        Return LatLongToLocator(ll.Lat, ll.Long)
    End Function

    ''' <summary>
    ''' Convert Latitude Longitude Coordinates into Locator
    ''' </summary>
    ''' <param name="Lat">Latitud of coordinates</param>
    ''' <param name="Long">Longitud of coordinates</param>
    ''' <returns>String locator representation of coordinates</returns>
    ''' <remarks>Format retrieved is 6 characters long</remarks>
    Public Shared Function LatLongToLocator(ByVal Lat As Double, ByVal [Long] As Double) As String
        ' Lat must be in -90 to below 90 and Long in -180 to below 180. A negative value after the
        ' offsets makes CUShort throw OverflowException.
        Dim locator(5) As Char
        Dim A As UInt16
        Dim tmp As UInt16
        Dim EW As UInt16, NS As UInt16

        ' Add Offset to numbers
        Lat += 90
        [Long] += 180

        ' Convert coordinates
        ' Normalize to index > 0
        A = CUShort(Int([Long] / 20))
        ' Get remainder
        [Long] -= A * 20
        ' First Char
        locator(0) = Chr(65 + A)

        A = CUShort(Math.Truncate(Lat / 10))
        Lat -= A * 10
        locator(1) = Chr(65 + A)

        EW = CUShort(Math.Truncate([Long] / 2))
        NS = CUShort(Math.Truncate(Lat))
        [Long] -= EW * 2
        Lat -= NS

        locator(2) = Chr(48 + EW)
        locator(3) = Chr(48 + NS)

        tmp = CUShort(Math.Truncate(12 * [Long]))
        NS = CUShort(Math.Truncate(24 * Lat))

        locator(4) = Chr(65 + tmp)
        locator(5) = Chr(65 + NS)

        Return locator(0) & locator(1) & locator(2) & locator(3) & locator(4) & locator(5)
    End Function

    ''' <summary>
    ''' Convert Radians to Degree
    ''' </summary>
    ''' <param name="rad">Radians coordinate</param>
    ''' <returns>Degrees coordinate</returns>
    Public Shared Function RadToDeg(ByVal rad As Double) As Double
        Return rad / Math.PI * 180
    End Function

    ''' <summary>
    ''' Convert Degree to Radians
    ''' </summary>
    ''' <param name="deg">Degree coordinate</param>
    ''' <returns>Radians coordinate</returns>
    Public Shared Function DegToRad(ByVal deg As Double) As Double
        Return (deg / 180) * Math.PI
    End Function

    ''' <summary>
    ''' Calculate distance from locator A to locator B
    ''' </summary>
    ''' <param name="A">Locator string value</param>
    ''' <param name="B">Locator string value</param>
    ''' <returns>Distance in Kilometers</returns>
    Public Shared Function Distance(ByVal A As String, ByVal B As String) As Double
        Return Distance(LocatorToLatLong(A), LocatorToLatLong(B))
    End Function

    ''' <summary>
    ''' Calculate distance from locator A to locator B
    ''' </summary>
    ''' <param name="A">LatLong coordinate</param>
    ''' <param name="B">LatLong coordinate</param>
    ''' <returns>Distance in Kilometers</returns>
    Public Shared Function Distance(ByVal A As LatLong, ByVal B As LatLong) As Double

        ' Identical points return 0 before any trigonometry is done.
        If A.CompareTo(B) = 0 Then Return 0

        Dim coslambda, phi, long1, lat1, long2, lat2 As Double

        lat1 = DegToRad(A.Lat)
        long1 = DegToRad(A.Long)
        lat2 = DegToRad(B.Lat)
        long2 = DegToRad(B.Long)

        coslambda = Math.Cos(long1 - long2) * Math.Cos(lat1) * Math.Cos(lat2) + _
           Math.Sin(lat1) * Math.Sin(lat2)

        ' Atan of |sin/cos| only covers 0 to pi/2, so a negative cosine is folded into pi/2 to pi.
        ' The earth radius is 6367 km, so phi = pi/2 gives about 10001 km.
        phi = Math.Atan(Math.Abs(Math.Sqrt(1 - coslambda * coslambda) / coslambda))
        If coslambda < 0 Then
            phi = (Math.PI - phi)
        End If
        Return 6367 * phi
    End Function

    ''' <summary>
    ''' Calculate azimuth from locator A to locator B
    ''' </summary>
    ''' <param name="A">Locator string value</param>
    ''' <param name="B">Locator string value</param>
    ''' <returns>Degrees from locator A to locator B</returns>
    Public Shared Function Azimuth(ByVal A As String, ByVal B As String) As Double
        Return Azimuth(LocatorToLatLong(A), LocatorToLatLong(B))
    End Function

    ''' <summary>
    ''' Calculate azimuth from coordinate A to coordinate B
    ''' </summary>
    ''' <param name="A">LatLong coordinate</param>
    ''' <param name="B">LatLong coordinate</param>
    ''' <returns>Degrees from locator A to locator B</returns>
    Public Shared Function Azimuth(ByVal A As LatLong, ByVal B As LatLong) As Double

        If A.CompareTo(B) = 0 Then Return 0

        Dim coslambda, phi, t, long1, lat1, long2, lat2, az As Double

        lat1 = DegToRad(A.Lat)
        long1 = DegToRad(A.Long)
        lat2 = DegToRad(B.Lat)
        long2 = DegToRad(B.Long)


        coslambda = Math.Cos(long1 - long2) * Math.Cos(lat1) * Math.Cos(lat2) + _
           Math.Sin(lat1) * Math.Sin(lat2)

        phi = Math.Atan(Math.Abs(Math.Sqrt(1 - coslambda * coslambda) / coslambda))
        If coslambda < 0 Then
            phi = (Math.PI - phi)
        End If

        ' t is the eastward component and coslambda is reused as the northward component.
        t = Math.Sin(long2 - long1) * Math.Cos(lat2) * Math.Cos(lat1)
        coslambda = Math.Sin(lat2) - Math.Sin(lat1) * Math.Cos(phi)

        az = Math.Atan(Math.Abs(t / coslambda))
        If coslambda < 0 Then
            az = Math.PI - az
        End If
        If t < 0 Then az = -az
        ' 6.283185307179586 is 2 pi, so the result is 0 to 360 degrees clockwise from North.
        If az < 0 Then az += 6.283185307179586

        Return RadToDeg(az)
    End Function

    ''' <summary>
    ''' The first character of Deg must be the hemisphere letter. S or W makes the result negative,
    ''' and any other letter leaves it positive. "N051", "30", "45" gives 51.5125. CDbl parses using
    ''' the current culture.
    ''' </summary>
    Public Shared Function DMStoReal(ByVal Deg As String, ByVal Min As String, ByVal Sec As String) As Double
        ' Get Sign
        Dim sign As Integer = 1
        Dim signChar As Char = Deg.Chars(0)
        ' Delete
        Deg = Deg.Remove(0, 1)
        Dim dDeg As Double, dMin As Double, dSec As Double

        dDeg = CDbl(Deg)
        dMin = CDbl(Min)
        dSec = CDbl(Sec)

        If signChar = "S" Or signChar = "W" Then sign = -1
        Return ((dDeg + ((dMin + (dSec / 60)) / 60)) * sign)

    End Function

    Public Structure Numbers
        Public ip As Integer
        Public fp As Double
    End Structure

    Public Shared Function Num(ByVal x As Double) As Numbers
        Dim f As Numbers

        ' The whole part is truncated, so 2.7 gives ip 2 and fp 0.7.
        f.ip = CInt(Fix(x))
        f.fp = x - f.ip

        Return f
    End Function

    Public Shared Function RealtoDMS(ByVal value As Double) As String
        Dim deg As String, min As String, seg As String
        Dim tmp As Numbers

        ' The sign is dropped here, so callers must add the hemisphere themselves. The output is
        ' "ddd-mm-ss.ss".
        tmp = MaidenheadLocator.Num(Math.Abs(value))
        deg = tmp.ip.ToString("000")

        tmp = MaidenheadLocator.Num(tmp.fp * 60)
        min = tmp.ip.ToString("00")
        seg = (tmp.fp * 60).ToString("00.00")

        Return deg & "-" & min & "-" & seg
    End Function

End Class
