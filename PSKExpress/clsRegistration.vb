''' <summary>
''' The saved registration of the program, kept with GetSetting and SaveSetting under
''' "PSKExpress\Registration".
''' </summary>
Public Class clsRegistration
    Public Callsign As String
    Public EmailAddress As String
    Public FirstName As String
    Public LastName As String
    Public Hash As String
    Public Registered As Boolean

    ''' <summary>
    ''' GetSetting returns the given default for a missing value, so a first run gives empty strings
    ''' and "False".
    ''' </summary>
    Public Sub New()
        Callsign = GetSetting("PSKExpress", "Registration", "Callsign", "")
        EmailAddress = GetSetting("PSKExpress", "Registration", "EmailAddress", "")
        FirstName = GetSetting("PSKExpress", "Registration", "FirstName", "")
        LastName = GetSetting("PSKExpress", "Registration", "LastName", "")
        Hash = GetSetting("PSKExpress", "Registration", "Hash", "")
        ' CBool throws InvalidCastException if the stored text is not Boolean text; SaveValues
        ' writes Registered.ToString, which reads back.
        Registered = CBool(GetSetting("PSKExpress", "Registration", "Registered", "False"))
    End Sub

    ''' <summary>
    ''' Nothing is kept until this runs; changing the fields alone is lost when the program ends.
    ''' </summary>
    Public Sub SaveValues()
        SaveSetting("PSKExpress", "Registration", "Callsign", Callsign)
        SaveSetting("PSKExpress", "Registration", "EmailAddress", EmailAddress)
        SaveSetting("PSKExpress", "Registration", "FirstName", FirstName)
        SaveSetting("PSKExpress", "Registration", "LastName", LastName)
        SaveSetting("PSKExpress", "Registration", "Hash", Hash)
        SaveSetting("PSKExpress", "Registration", "Registered", Registered.ToString)
    End Sub
End Class
