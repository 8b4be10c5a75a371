' Paints menus with fixed colors: a horizontal gradient strip background, a tinted image margin
' with a two-pixel divider and an outer border, boxed check marks, two-tone separators, and
' gradient highlights with rounded double borders for selected or open top-level items. Most
' overrides let the base renderer paint first and then draw over it, so the custom fill is what
' shows. Colors and the rounded-outline drawing come from clsColors. Each brush and pen is created
' and disposed within the same paint call.
Imports System.Drawing.Drawing2D

Public Class clsMenuRenderer
    Inherits ToolStripRenderer
    ''' <summary>
    ''' Forces black text on each item as it is set up, before any painting runs; Initialize below
    ''' does the same for the strip itself.
    ''' </summary>
    Protected Overrides Sub InitializeItem(ByVal item As ToolStripItem)
        MyBase.InitializeItem(item)
        item.ForeColor = Color.Black
    End Sub
    Protected Overrides Sub Initialize(ByVal toolStrip As ToolStrip)
        MyBase.Initialize(toolStrip)
        toolStrip.ForeColor = Color.Black
    End Sub
    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)
        Dim GraphicsBrush As LinearGradientBrush
        ' A temporary MenuStrip is built only to read its default BackColor as the gradient's
        ' left-hand color; the gradient fades from it to WhiteSmoke going right, and the strip is
        ' disposed once the fill is done.
        Dim mnuStrip As New MenuStrip
        GraphicsBrush = New LinearGradientBrush(e.AffectedBounds, _
                                                mnuStrip.BackColor, _
                                                Color.WhiteSmoke, _
                                                LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(GraphicsBrush, e.AffectedBounds)
        GraphicsBrush.Dispose()
        mnuStrip.Dispose()
    End Sub
    Protected Overrides Sub OnRenderImageMargin(ByVal e As ToolStripRenderEventArgs)
        MyBase.OnRenderImageMargin(e)
        ' Both gradient stops are the same color, so the margin is filled as a solid color.
        Dim GraphicsBrush As New LinearGradientBrush(e.AffectedBounds, clsColors.clrImageMarginLightGrey, clsColors.clrImageMarginLightGrey, LinearGradientMode.Horizontal)
        Dim solidBrushMarginLine As New SolidBrush(clsColors.clrImageMarginLine)
        Dim solidBrushWHITE As New SolidBrush(Color.White)
        ' The divider sits just right of the margin: for a 25 px wide margin, the dark line is at
        ' x = 25 and the white line at x = 26, both from y = 2 down the margin's height.
        Dim lineRect As New Rectangle(e.AffectedBounds.Width, 2, 1, e.AffectedBounds.Height)
        Dim lineRectWHITE As New Rectangle(e.AffectedBounds.Width + 1, 2, 1, e.AffectedBounds.Height)
        Dim solidBrushBackground As New SolidBrush(clsColors.clrSubmenuBG)
        ' rectBG covers the whole drop-down and is filled first; the margin, divider and border
        ' are drawn over it, so moving this fill later would hide them.
        Dim rectBG As New Rectangle(0, 0, e.ToolStrip.Width, e.ToolStrip.Height)
        Dim pBorder As New Pen(clsColors.clrMenuBorder)
        ' DrawRectangle draws its right and bottom edges at x + width and y + height, hence the
        ' minus one and minus two: on a 200x100 strip the border spans x 0 to 199 and y 1 to 99.
        Dim borderRect As New Rectangle(0, 1, e.ToolStrip.Width - 1, e.ToolStrip.Height - 2)
        e.Graphics.FillRectangle(solidBrushBackground, rectBG)
        e.Graphics.FillRectangle(GraphicsBrush, e.AffectedBounds)
        e.Graphics.FillRectangle(solidBrushMarginLine, lineRect)
        e.Graphics.FillRectangle(solidBrushWHITE, lineRectWHITE)
        e.Graphics.DrawRectangle(pBorder, borderRect)
        GraphicsBrush.Dispose()
        solidBrushMarginLine.Dispose()
        solidBrushWHITE.Dispose()
        solidBrushBackground.Dispose()
        pBorder.Dispose()
    End Sub
    Protected Overrides Sub OnRenderItemCheck(ByVal e As System.Windows.Forms.ToolStripItemImageRenderEventArgs)
        MyBase.OnRenderItemCheck(e)

        ' Both branches draw the same fixed 20x20 box with an 18x18 inner fill and the check image
        ' at (5, 3), measured from the item's top-left; only the outer box color depends on
        ' whether the item is selected.
        If e.Item.Selected = True Then
            Dim checkrec_border As New Rectangle(3, 1, 20, 20)
            Dim checkrec_coll As New Rectangle(4, 2, 18, 18)
            Dim solidBrushChecked As New SolidBrush(clsColors.clrToolstripBtn_Border)
            Dim solidBrushChecked2 As New SolidBrush(clsColors.clrCheckBG)
            e.Graphics.FillRectangle(solidBrushChecked, checkrec_border)
            e.Graphics.FillRectangle(solidBrushChecked2, checkrec_coll)
            e.Graphics.DrawImage(e.Image, New Point(5, 3))
            solidBrushChecked.Dispose()
            solidBrushChecked2.Dispose()
        Else
            Dim checkrec_border As New Rectangle(3, 1, 20, 20)
            Dim checkrec_coll As New Rectangle(4, 2, 18, 18)
            Dim solidBrushChecked As New SolidBrush(clsColors.clrSelectedBG_Drop_Border)
            Dim solidBrushChecked2 As New SolidBrush(clsColors.clrCheckBG)
            e.Graphics.FillRectangle(solidBrushChecked, checkrec_border)
            e.Graphics.FillRectangle(solidBrushChecked2, checkrec_coll)
            e.Graphics.DrawImage(e.Image, New Point(5, 3))
            solidBrushChecked.Dispose()
            solidBrushChecked2.Dispose()
        End If

    End Sub
    Protected Overrides Sub OnRenderSeparator(ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
        MyBase.OnRenderSeparator(e)
        Dim sepColor As New SolidBrush(clsColors.clrImageMarginLine)
        Dim sepColorWhite As New SolidBrush(Color.White)
        ' The lines start at x = 32 so they begin past the image margin. The dark line sits at y =
        ' 3 and the white line at y = 4, which gives an etched look.
        Dim lineRec As New Rectangle(32, 3, e.Item.Width - 32, 1)
        Dim lineRecWHITE As New Rectangle(32, 4, e.Item.Width - 32, 1)
        e.Graphics.FillRectangle(sepColor, lineRec)
        e.Graphics.FillRectangle(sepColorWhite, lineRecWHITE)
        sepColor.Dispose()
        sepColorWhite.Dispose()
    End Sub
    Protected Overrides Sub OnRenderArrow(ByVal e As System.Windows.Forms.ToolStripArrowRenderEventArgs)
        ' The color must be set before the base call, because the base draws the arrow using
        ' e.ArrowColor.
        e.ArrowColor = Color.Black
        MyBase.OnRenderArrow(e)
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderMenuItemBackground(e)
        ' Disabled items keep only the base painting.
        If e.Item.Enabled Then
            '--- menu heading
            If Not e.Item.IsOnDropDown AndAlso e.Item.Selected Then
                ' For a 60x22 top-level item this gives the fill (3, 2, 54, 18). An inner rounded
                ' outline at (2, 1, 54, 19) and an outer white one at (1, 0, 56, 21) follow, both
                ' with radius 4.
                Dim headerRec As Rectangle = New Rectangle(3, 2, e.Item.Width - 6, e.Item.Height - 4)
                Dim headerBackColor As New LinearGradientBrush(headerRec, _
                                                               clsColors.clrSelectedBG_Header_Blue, _
                                                               clsColors.clrSelectedBG_Header_Blue, _
                                                               LinearGradientMode.Vertical)
                Dim headerBorderColor As New SolidBrush(clsColors.clrToolstripBtn_Border)

                e.Graphics.FillRectangle(headerBackColor, headerRec)
                clsColors.DrawRoundedRectangle(e.Graphics, headerRec.Left - 1, headerRec.Top - 1, headerRec.Width, headerRec.Height + 1, 4, clsColors.clrToolstripBtn_Border)
                clsColors.DrawRoundedRectangle(e.Graphics, headerRec.Left - 2, headerRec.Top - 2, headerRec.Width + 2, headerRec.Height + 3, 4, Color.White)
                headerBackColor.Dispose()
                headerBorderColor.Dispose()
                e.Item.ForeColor = Color.Black
            ElseIf e.Item.IsOnDropDown AndAlso e.Item.Selected Then
                ' Drop-down items are inset 4 px on the left rather than 3, and get a
                ' white-to-blue top-to-bottom gradient with a single outline of radius 6.
                Dim subItemRec As Rectangle = New Rectangle(4, 2, e.Item.Width - 6, e.Item.Height - 4)
                Dim selectionBackColor As New LinearGradientBrush(subItemRec, _
                                                               clsColors.clrSelectedBG_White, _
                                                               clsColors.clrSelectedBG_Blue, _
                                                               LinearGradientMode.Vertical)
                Dim selectionBorderColor As New SolidBrush(clsColors.clrSelectedBG_Border)

                e.Graphics.FillRectangle(selectionBackColor, subItemRec)
                clsColors.DrawRoundedRectangle(e.Graphics, subItemRec.Left - 1, subItemRec.Top - 1, subItemRec.Width, _
                            subItemRec.Height + 1, 6, clsColors.clrSelectedBG_Border)
                selectionBackColor.Dispose()
                selectionBorderColor.Dispose()

                e.Item.ForeColor = Color.Black
            End If
            '--- submenu
            If DirectCast(e.Item, ToolStripMenuItem).DropDown.Visible AndAlso Not e.Item.IsOnDropDown Then
                Dim subItemRec As Rectangle = New Rectangle(3, 2, e.Item.Width - 6, e.Item.Height - 4)
                Dim submenuBackColor As New LinearGradientBrush(subItemRec, _
                                                               clsColors.clrSubmenuBG, _
                                                               clsColors.clrSubmenuBG, _
                                                               LinearGradientMode.Vertical)
                Dim selectionBorderColor As New SolidBrush(clsColors.clrSelectedBG_Drop_Border)

                e.Graphics.FillRectangle(submenuBackColor, subItemRec)
                clsColors.DrawRoundedRectangle(e.Graphics, subItemRec.Left - 1, subItemRec.Top - 1, subItemRec.Width, _
                            subItemRec.Height + 1, 4, clsColors.clrSelectedBG_Drop_Border)

                ' The white outline is one pixel larger on every side than the colored one, so the
                ' two form a double border, as on the selected heading.
                clsColors.DrawRoundedRectangle(e.Graphics, subItemRec.Left - 2, subItemRec.Top - 2, subItemRec.Width + 2, _
                            subItemRec.Height + 3, 4, Color.White)
                submenuBackColor.Dispose()
                selectionBorderColor.Dispose()
                '---set the forecolor
                e.Item.ForeColor = Color.Black
            End If
        End If
    End Sub

End Class
