Partial Public NotInheritable Class SplashScreen1

  ''' <summary>
  ''' Fills the splash labels when the form loads, before it is shown.
  ''' </summary>
  Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The label reads "Version " followed by the application's product version string.
    Me.Version.Text = "Version " & Application.ProductVersion
    Me.Copyright.Text = My.Application.Info.Copyright
  End Sub

End Class
