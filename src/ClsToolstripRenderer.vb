' Custom toolstrip renderer that replaces the professional renderer's look. The strip background
' is a vertical gradient from WhiteSmoke to a default ToolStrip's back color, with a one-pixel
' shadow line near the bottom. Highlighted buttons get a bordered gradient, pressed buttons a flat
' blue fill, and separators a thin silver line. The strip border is suppressed.
Imports System.Drawing.Drawing2D

Public Class clsToolstripRenderer
    Inherits ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)
        Dim GradBrush As LinearGradientBrush
        ' A throwaway ToolStrip is built only to read its default BackColor for the gradient's end
        ' color, and it is disposed at the end.
        Dim MyToolStrip As New ToolStrip
        GradBrush = New LinearGradientBrush(e.AffectedBounds, _
                                            Color.WhiteSmoke, _
                                            MyToolStrip.BackColor, _
                                            System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        Dim ShadowBrush As New SolidBrush(clrVerBG_Shadow)
        ' One pixel tall at Height - 2, so a 25-pixel strip gets its shadow on row 23.
        Dim BottomEdgeRect As New Rectangle(0, e.ToolStrip.Height - 2, e.ToolStrip.Width, 1)

        ' The gradient is filled first so the shadow line drawn after it stays visible.
        e.Graphics.FillRectangle(GradBrush, e.AffectedBounds)
        e.Graphics.FillRectangle(ShadowBrush, BottomEdgeRect)
        GradBrush.Dispose()
        ShadowBrush.Dispose()
        MyToolStrip.Dispose()
    End Sub

    Protected Overrides Sub OnRenderButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderButtonBackground(e)

        ' Hovered or checked buttons get the white-to-blue highlight.
        If e.Item.Selected = True Or CType(e.Item, ToolStripButton).Checked Then
            ' The stroke fills the whole item, and the fill is inset one pixel over it, leaving a
            ' one-pixel frame. For a 24x22 item, the stroke is 23x21 at 0,0 and the fill is 22x20
            ' at 1,1.
            Dim strokeRect As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
            Dim fillRect As New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)

            'create a gradient using the predefined color table
            Dim gradBrush As New LinearGradientBrush(fillRect, clrSelectedBG_White, _
                                                    clrToolstripBtnGrad_Blue_Pressed, _
                                                    System.Drawing.Drawing2D.LinearGradientMode.Vertical)

            Dim strokeBrush As New SolidBrush(clrToolstripBtn_Border)

            e.Graphics.FillRectangle(strokeBrush, strokeRect)
            e.Graphics.FillRectangle(gradBrush, fillRect)
            strokeBrush.Dispose()
            gradBrush.Dispose()
        End If

        ' pressed buttons are filled with the pressed blue only
        If e.Item.Pressed Then
            ' This runs after the highlight block, so a pressed button is painted over with solid
            ' pressed blue.
            Dim strokeRect As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
            Dim fillRect As New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)

            'create a gradient using the predefined color table
            Dim gradBrush As New LinearGradientBrush(fillRect, clrToolstripBtnGrad_Blue_Pressed, _
                                                    clrToolstripBtnGrad_Blue_Pressed, _
                                                    System.Drawing.Drawing2D.LinearGradientMode.Vertical)

            Dim strokeBrush As New SolidBrush(clrToolstripBtn_Border)

            e.Graphics.FillRectangle(strokeBrush, strokeRect)
            e.Graphics.FillRectangle(gradBrush, fillRect)
            strokeBrush.Dispose()
            gradBrush.Dispose()
        End If
    End Sub

    Protected Overrides Sub OnRenderSeparator(ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
        ' One pixel wide at x = 0, with 4 pixels trimmed top and bottom, so a 25-pixel item gets a
        ' 17-pixel line.
        e.Graphics.FillRectangle(Brushes.Silver, 0, 4, 1, e.Item.Bounds.Height - 8)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overloads Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        ' Empty method - do not call base class implementation,
        '  which draws toolstrip border.
    End Sub
End Class
