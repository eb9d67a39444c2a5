''' <summary>
''' The colours of the menu and tool strip renderers.
''' </summary>
Public Class clsColors
    ''' <summary>
    ''' clsMenuRenderer uses clrVerBG_White and clrVerBG_GrayBlue as the top and bottom stops of the
    ''' menu strip's vertical gradient.
    ''' </summary>
    Public Shared clrVerBG_White As Color = Color.FromArgb(255, 255, 255)
    Public Shared clrVerBG_GrayBlue As Color = Color.FromArgb(196, 203, 219)
    Public Shared clrVerBG_Shadow As Color = Color.FromArgb(181, 190, 206)
    ''' <summary>
    ''' These are the normal and pressed gradient pairs for tool strip buttons; both stops of the
    ''' pressed pair are darker.
    ''' </summary>
    Public Shared clrToolstripBtnGrad_White As Color = Color.FromArgb(255, 255, 255)
    Public Shared clrToolstripBtnGrad_Blue As Color = Color.FromArgb(161, 189, 207)
    Public Shared clrToolstripBtnGrad_White_Pressed As Color = Color.FromArgb(230, 230, 230)
    Public Shared clrToolstripBtnGrad_Blue_Pressed As Color = Color.FromArgb(117, 157, 184)
    ''' <summary>
    ''' clsMenuRenderer also uses this colour to outline the selected menu item.
    ''' </summary>
    Public Shared clrToolstripBtn_Border As Color = Color.FromArgb(83, 118, 150)
    Public Shared clrMenuItem_Selected As Color = Color.FromArgb(193, 210, 238)
End Class
