''' <summary>
''' Holds a county name plus latitude and longitude stored as text.
''' </summary>
Public Class tgeo
  Public county As String
  Public latitude As String
  Public longitude As String
End Class
