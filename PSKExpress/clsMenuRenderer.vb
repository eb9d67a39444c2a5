Imports System.Drawing.Drawing2D

''' <summary>
''' Draws the main menu with the gradient of the tool strip and a highlighted selected item.
''' </summary>
Public Class clsMenuRenderer
    Inherits System.Windows.Forms.ToolStripProfessionalRenderer

    ''' <summary>
    ''' The base renderer paints first. Only a MenuStrip then gets the gradient over its whole
    ''' affected area, so other tool strips keep the professional look.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)
        If Not TypeOf e.ToolStrip Is MenuStrip Then Exit Sub
        ' The gradient runs from white at the top to gray-blue at the bottom. Using disposes the
        ' brush after each paint.
        Using backgrBrush As New LinearGradientBrush(e.AffectedBounds, clsColors.clrVerBG_White, clsColors.clrVerBG_GrayBlue, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(backgrBrush, e.AffectedBounds)
        End Using
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As ToolStripItemRenderEventArgs)
        ' An unselected item falls back to the base drawing, so only the selected item gets the
        ' custom fill and border.
        If Not e.Item.Selected Then
            MyBase.OnRenderMenuItemBackground(e)
            Exit Sub
        End If
        ' The rectangle is one pixel smaller in each direction because DrawRectangle draws one
        ' pixel past the width and height; at full size the right and bottom border lines would be
        ' clipped.
        Dim rect As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
        Using fill As New SolidBrush(clsColors.clrMenuItem_Selected), border As New Pen(clsColors.clrToolstripBtn_Border)
            e.Graphics.FillRectangle(fill, rect)
            e.Graphics.DrawRectangle(border, rect)
        End Using
    End Sub
End Class
