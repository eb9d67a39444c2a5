' Paints tool strip backgrounds and button highlights with custom gradients on top of what the
' professional renderer draws. Each override calls the base method first and then fills over its
' result, so the custom colors are what shows. All colors come from shared fields of clsColors.
' Every brush is created within a single paint call and disposed before that call returns.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Windows.Forms

Public Class clsToolStripRender
    Inherits System.Windows.Forms.ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)

        Dim backgrBrush As New LinearGradientBrush(e.AffectedBounds, _
                                                   clsColors.clrVerBG_White, _
                                                   clsColors.clrVerBG_GrayBlue, _
                                                   LinearGradientMode.Vertical)
        Dim shadowBrush As New SolidBrush(clsColors.clrVerBG_Shadow)

        ' A one-pixel-high band across the full width, two pixels above the bottom edge; for a
        ' strip 25 high it sits at y = 23.
        Dim lineRect As New Rectangle(0, e.ToolStrip.Height - 2, e.ToolStrip.Width, 1)

        e.Graphics.FillRectangle(backgrBrush, e.AffectedBounds)
        e.Graphics.FillRectangle(shadowBrush, lineRect)
        backgrBrush.Dispose()
        shadowBrush.Dispose()

    End Sub

    Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
        MyBase.OnRenderButtonBackground(e)

        ' Or evaluates both sides, so the cast runs even for a selected item; any item reaching
        ' this method that is not a ToolStripButton makes it throw.
        If e.Item.Selected Or DirectCast(e.Item, ToolStripButton).Checked Then

            ' For a 24 by 22 item, rect1 is 23 by 21 at (0,0) and rect2 is 22 by 20 at (1,1).
            ' Filling rect1 first leaves a one-pixel border on the left and top only.
            Dim rect1 As Rectangle = New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
            Dim rect2 As Rectangle = New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)

            Dim gradientBrush As LinearGradientBrush = New LinearGradientBrush(rect2, _
                                                                               clsColors.clrToolstripBtnGrad_White, _
                                                                               clsColors.clrToolstripBtnGrad_Blue, _
                                                                               LinearGradientMode.Vertical)

            Dim buttonBorderBrush As SolidBrush = New SolidBrush(clsColors.clrToolstripBtn_Border)


            e.Graphics.FillRectangle(buttonBorderBrush, rect1)
            e.Graphics.FillRectangle(gradientBrush, rect2)
            buttonBorderBrush.Dispose()
            gradientBrush.Dispose()

        End If

        ' This check runs after the selected block, so the pressed gradient is painted over the
        ' hover gradient.
        If e.Item.Pressed Then

            Dim rect1 As Rectangle = New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
            Dim rect2 As Rectangle = New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)

            Dim gradientBrush As LinearGradientBrush = New LinearGradientBrush(rect2, _
                                                                               clsColors.clrToolstripBtnGrad_White_Pressed, _
                                                                               clsColors.clrToolstripBtnGrad_Blue_Pressed, _
                                                                               LinearGradientMode.Vertical)

            Dim buttonBorderBrush As SolidBrush = New SolidBrush(clsColors.clrToolstripBtn_Border)


            e.Graphics.FillRectangle(buttonBorderBrush, rect1)
            e.Graphics.FillRectangle(gradientBrush, rect2)
            buttonBorderBrush.Dispose()
            gradientBrush.Dispose()

        End If

    End Sub


End Class
