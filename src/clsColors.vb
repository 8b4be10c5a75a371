Imports System.Drawing.Drawing2D

''' <summary>
''' The colours of the menu and toolbar renderers, and the rounded frame they draw around
''' selected items.
''' </summary>
Public Module clsColors
    Public clrImageMarginLightGrey As Color = Color.FromArgb(241, 241, 241)
    Public clrImageMarginLine As Color = Color.FromArgb(197, 197, 197)
    Public clrSubmenuBG As Color = Color.FromArgb(250, 250, 250)
    Public clrMenuBorder As Color = Color.FromArgb(151, 151, 151)
    Public clrToolstripBtn_Border As Color = Color.FromArgb(60, 127, 177)
    Public clrCheckBG As Color = Color.FromArgb(226, 238, 252)
    Public clrSelectedBG_Drop_Border As Color = Color.FromArgb(128, 128, 128)
    Public clrSelectedBG_Header_Blue As Color = Color.FromArgb(200, 224, 246)
    Public clrSelectedBG_White As Color = Color.FromArgb(250, 252, 255)
    Public clrSelectedBG_Blue As Color = Color.FromArgb(213, 231, 250)
    Public clrSelectedBG_Border As Color = Color.FromArgb(168, 206, 243)
    Public clrVerBG_Shadow As Color = Color.FromArgb(180, 180, 180)
    Public clrToolstripBtnGrad_Blue_Pressed As Color = Color.FromArgb(177, 210, 240)

    ''' <summary>
    ''' Draws the outline of a width x height rectangle at x, y whose corners are arcs of the given
    ''' radius.
    ''' </summary>
    Public Sub DrawRoundedRectangle(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer,
                                    ByVal width As Integer, ByVal height As Integer,
                                    ByVal radius As Integer, ByVal lineColor As Color)
        Dim diameter As Integer = radius * 2
        Using path As New GraphicsPath, linePen As New Pen(lineColor)
            path.AddArc(x, y, diameter, diameter, 180, 90)
            path.AddArc(x + width - diameter, y, diameter, diameter, 270, 90)
            path.AddArc(x + width - diameter, y + height - diameter, diameter, diameter, 0, 90)
            path.AddArc(x, y + height - diameter, diameter, diameter, 90, 90)
            path.CloseFigure()
            g.DrawPath(linePen, path)
        End Using
    End Sub
End Module
