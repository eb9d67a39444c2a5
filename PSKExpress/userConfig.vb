Imports System.ComponentModel

''' <summary>
''' The Program settings dialog: every setting in a property grid. OK keeps what was typed,
''' Cancel keeps the old values.
''' </summary>
Public Class userConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents Grid As New PropertyGrid With {.Dock = DockStyle.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
    Private edited As clsSettings

    Public Sub New()
        Text = "Program Settings"
        Size = New Size(520, 600)
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        buttons.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
        Controls.AddRange(New Control() {Grid, buttons})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    ''' <summary>
    ''' Shows a copy of the settings, so that Cancel leaves them as they were.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        edited = mySettings.Clone
        Grid.SelectedObject = edited
        Return MyBase.ShowDialog()
    End Function

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        mySettings = edited
        mySettings.WriteData()
    End Sub
End Class

''' <summary>
''' Shows RadioType, an index into RadioList, as its "model,maker model" entry and offers the
''' entries of RadioList to choose from.
''' </summary>
Public Class RadioTypeConverter
    Inherits Int32Converter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Enumerable.Range(0, RadioList.Length).ToArray)
    End Function

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If destinationType Is GetType(String) AndAlso TypeOf value Is Integer AndAlso CInt(value) >= 0 AndAlso CInt(value) < RadioList.Length Then
            Return RadioList(CInt(value))
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String AndAlso RadioList.Contains(CStr(value)) Then Return Array.IndexOf(RadioList, value)
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class
