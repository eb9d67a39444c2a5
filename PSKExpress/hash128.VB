Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Security.Cryptography

Public Class hash128
    Dim tmpSource() As Byte
    Dim tmpHash() As Byte

    Public Function MakeHash(ByVal str As String) As String

        tmpSource = ASCIIEncoding.ASCII.GetBytes(str)

        tmpHash = New MD5CryptoServiceProvider().ComputeHash(tmpSource)

        MakeHash = ByteArrayToString(tmpHash)

    End Function

    Public Function Format(ByVal str As String) As String
        Dim f As Integer

        For f = 5 To 35 Step 5
            str = str.Insert(f - 1, "-")
        Next

        Return str
    End Function

    Private Function ByteArrayToString(ByVal arrInput() As Byte)
        Dim sb As New StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            sb.Append(arrInput(i).ToString("X2"))
        Next
        Return sb.ToString()
    End Function
End Class
