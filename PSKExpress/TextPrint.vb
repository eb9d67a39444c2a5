Imports System.Drawing.Printing

''' <summary>
''' Prints a text file on the default printer in Font, page after page.
''' </summary>
Public Class TextPrint
    Inherits PrintDocument

    Public Font As New Font("Courier New", 10)
    Private lines As String()
    Private nextLine As Integer

    Public Sub New(ByVal filename As String)
        DocumentName = IO.Path.GetFileName(filename)
        lines = IO.File.ReadAllLines(filename)
    End Sub

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        MyBase.OnBeginPrint(e)
        ' Resetting here lets the same document be printed or previewed again from its first line
        ' instead of starting past the end.
        nextLine = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Dim y As Single = e.MarginBounds.Top
        Dim h As Single = Font.GetHeight(e.Graphics)
        ' A line is drawn only if its full height fits above the bottom margin: with a 15-unit
        ' line and 600 units between margins, 40 lines fit per page.
        While nextLine < lines.Length AndAlso y + h <= e.MarginBounds.Bottom
            e.Graphics.DrawString(lines(nextLine), Font, Brushes.Black, e.MarginBounds.Left, y)
            y += h
            nextLine += 1
        End While
        ' nextLine carries the position into the next page.
        e.HasMorePages = nextLine < lines.Length
    End Sub
End Class
