' Adds toolstrip styling and small data-holder classes to the UiDefaults module. CustomColorTable
' supplies fixed colors to the professional toolstrip renderer through overridden color
' properties. CustomToolStripRenderer and CustomProfessionalRenderer paint backgrounds, margins,
' checks, separators, arrows, menu items and buttons themselves, taking most colors from the
' BorderRenderer palette brought in by the Drawing.Borders import. Both renderers reset an item's
' ForeColor from the shared ColorObjectG field on each background paint and then override it per
' state, so the text color follows the last state painted. Most paint handlers call the base
' implementation first and draw over its result, disposing every brush and pen they create.
Imports Drawing.Borders

Namespace Geometry
Partial Module UiDefaults
    Public IsSavedFlag As Boolean = False
    ''' <summary>
    ''' Holds only two Single auto-properties; it has no logic and no check that Ende follows
    ''' Ankunft.
    ''' </summary>
    Public Class ArrivalTimes
        Public Property Ankunft As Single
        Public Property Ende As Single
    End Class
    ''' <summary>
    ''' Public fields rather than properties, so X, Y and Z are plain mutable Single values on a
    ''' reference type; copying a Point3 variable shares the same instance.
    ''' </summary>
    Public Class Point3
        Public X, Y, Z As Single
    End Class

    ''' <summary>
    ''' A ToolStripProfessionalRenderer built with this table asks these properties for each color
    ''' it paints. Overrides that return MyBase keep the default system color for that element.
    ''' </summary>
    Public Class CustomColorTable
        Inherits ProfessionalColorTable

        ''' <summary>
        ''' Begin, Middle and End of the checked-button gradient all return the same RGB value, so
        ''' the gradient paints as a flat fill.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        ''' <summary>
        ''' Pressed-button border; the same RGB value is used by CheckPressedBackground and
        ''' CheckSelectedBackground below.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedBorder As Color
            Get
                Return Color.FromArgb(49, 106, 197)
            End Get
        End Property

        ''' <summary>
        ''' All three pressed-gradient stops are equal, so the pressed fill is flat as well.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
            Get
                Return Color.FromArgb(152, 181, 226)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
            Get
                Return Color.FromArgb(152, 181, 226)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientMiddle As Color
            Get
                Return Color.FromArgb(152, 181, 226)
            End Get
        End Property

        ''' <summary>
        ''' Returning the base value keeps the default selected-button border.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonSelectedBorder As Color
            Get
                Return MyBase.ButtonSelectedBorder
            End Get
        End Property

        ''' <summary>
        ''' Uses the same RGB value as the checked gradient above, so selected and checked buttons
        ''' fill identically.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckBackground As Color
            Get
                Return Color.FromArgb(225, 230, 232)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckPressedBackground As Color
            Get
                Return Color.FromArgb(49, 106, 197)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckSelectedBackground As Color
            Get
                Return Color.FromArgb(49, 106, 197)
            End Get
        End Property

        Public Overrides ReadOnly Property GripDark As Color
            Get
                Return Color.FromArgb(193, 190, 179)
            End Get
        End Property

        Public Overrides ReadOnly Property GripLight As Color
            Get
                Return Color.FromArgb(255, 255, 255)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the button gradients, these three image-margin stops differ, so this margin
        ''' renders as a real gradient.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
            Get
                Return Color.FromArgb(254, 254, 251)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
            Get
                Return Color.FromArgb(189, 189, 163)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
            Get
                Return Color.FromArgb(236, 231, 224)
            End Get
        End Property

        ''' <summary>
        ''' These three revealed-margin values are the same as ToolStripGradientBegin, End and
        ''' Middle at the end of this class.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin As Color
            Get
                Return Color.FromArgb(247, 246, 239)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd As Color
            Get
                Return Color.FromArgb(230, 227, 210)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle As Color
            Get
                Return Color.FromArgb(242, 240, 228)
            End Get
        End Property

        ''' <summary>
        ''' The drop-down menu border uses a fixed named color instead of an RGB value.
        ''' </summary>
        Public Overrides ReadOnly Property MenuBorder As Color
            Get
                Return Color.Red
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemBorder As Color
            Get
                Return Color.RoyalBlue
            End Get
        End Property

        ''' <summary>
        ''' The three pressed menu-item gradient stops stay at the base defaults.
        ''' </summary>
        Public Overrides ReadOnly Property MenuItemPressedGradientBegin As Color
            Get
                Return MyBase.MenuItemPressedGradientBegin
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientEnd As Color
            Get
                Return MyBase.MenuItemPressedGradientEnd
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientMiddle As Color
            Get
                Return MyBase.MenuItemPressedGradientMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelected As Color
            Get
                Return Color.RoyalBlue
            End Get
        End Property

        ''' <summary>
        ''' Begin and End are equal, so a selected menu item gets a flat fill in the same RGB value
        ''' as the selected buttons.
        ''' </summary>
        Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        ''' <summary>
        ''' MenuStrip gradient; RaftingContainerGradientBegin and End below return the same two
        ''' values.
        ''' </summary>
        Public Overrides ReadOnly Property MenuStripGradientBegin As Color
            Get
                Return Color.FromArgb(229, 229, 215)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuStripGradientEnd As Color
            Get
                Return Color.FromArgb(244, 242, 232)
            End Get
        End Property

        ''' <summary>
        ''' The overflow button has three distinct stops, so it shows a visible gradient.
        ''' </summary>
        Public Overrides ReadOnly Property OverflowButtonGradientBegin As Color
            Get
                Return Color.FromArgb(243, 242, 240)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientEnd As Color
            Get
                Return Color.FromArgb(146, 146, 118)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientMiddle As Color
            Get
                Return Color.FromArgb(226, 225, 219)
            End Get
        End Property

        Public Overrides ReadOnly Property RaftingContainerGradientBegin As Color
            Get
                Return Color.FromArgb(229, 229, 215)
            End Get
        End Property

        Public Overrides ReadOnly Property RaftingContainerGradientEnd As Color
            Get
                Return Color.FromArgb(244, 242, 232)
            End Get
        End Property

        Public Overrides ReadOnly Property SeparatorDark As Color
            Get
                Return Color.FromArgb(197, 194, 184)
            End Get
        End Property

        Public Overrides ReadOnly Property SeparatorLight As Color
            Get
                Return Color.FromArgb(255, 255, 255)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripBorder As Color
            Get
                Return Color.FromArgb(163, 163, 124)
            End Get
        End Property

        ''' <summary>
        ''' Drop-down background is a single named color, not a gradient.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
            Get
                Return Color.AliceBlue
            End Get
        End Property

        ''' <summary>
        ''' Same three values as the ImageMarginRevealed gradient above.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripGradientBegin As Color
            Get
                Return Color.FromArgb(247, 246, 239)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientEnd As Color
            Get
                Return Color.FromArgb(230, 227, 210)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
            Get
                Return Color.FromArgb(242, 240, 228)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Derives from the plain ToolStripRenderer rather than the professional one, so it uses no
    ''' color table; the colors come from the BorderRenderer palette and fixed named colors.
    ''' </summary>
    Public Class CustomToolStripRenderer
        Inherits ToolStripRenderer

        ''' <summary>
        ''' Runs for each item when the renderer is attached. The white ForeColor set here is only a
        ''' starting value: OnRenderMenuItemBackground overwrites ForeColor on every paint.
        ''' </summary>
        Protected Overrides Sub InitializeItem(item As ToolStripItem)
            MyBase.InitializeItem(item)
            item.ForeColor = Color.White
        End Sub



        ''' <summary>
        ''' Sets the strip-level ForeColor once when the renderer is attached to a ToolStrip.
        ''' </summary>
        Protected Overrides Sub Initialize(toolStrip As ToolStrip)
            MyBase.Initialize(toolStrip)
            toolStrip.ForeColor = Color.White
        End Sub

        Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
            MyBase.OnRenderToolStripBackground(e)

            ' Horizontal gradient from PaletteColor01 to PaletteColor02 across AffectedBounds,
            ' drawn over the base output. The LinearGradientBrush constructor throws
            ' ArgumentException if that rectangle has zero width or height.
            Dim linearBrush As New System.Drawing.Drawing2D.LinearGradientBrush(e.AffectedBounds, BorderRenderer.PaletteColor01, BorderRenderer.PaletteColor02, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(linearBrush, e.AffectedBounds)
            linearBrush.Dispose()
        End Sub


        ''' <summary>
        ''' Paints in a fixed order, each layer drawn over the last: the whole strip in
        ''' PaletteColor03, then the image margin (both gradient stops are PaletteColor04, so the
        ''' fill is flat), then two 1-pixel columns at the margin's right edge, then the outer
        ''' border.
        ''' </summary>
        Protected Overrides Sub OnRenderImageMargin(e As System.Windows.Forms.ToolStripRenderEventArgs)
            MyBase.OnRenderImageMargin(e)

            Dim linearBrush As New System.Drawing.Drawing2D.LinearGradientBrush(e.AffectedBounds, BorderRenderer.PaletteColor04, BorderRenderer.PaletteColor04, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
            Dim barBrush As New SolidBrush(Color.Transparent)
            Dim secondBarBrush As New SolidBrush(Color.Transparent)
            ' The columns sit just right of the margin: for a margin 24 wide and 100 high, they
            ' are at x = 24 and x = 25, starting at y = 2 and 100 pixels high.
            Dim barRect = New Rectangle(e.AffectedBounds.Width, 2, 1, e.AffectedBounds.Height)
            Dim secondBarRect = New Rectangle(e.AffectedBounds.Width + 1, 2, 1, e.AffectedBounds.Height)

            Dim fillBrush As New SolidBrush(BorderRenderer.PaletteColor03)
            Dim fillRect = New Rectangle(0, 0, e.ToolStrip.Width, e.ToolStrip.Height)
            Dim borderPen As New Pen(BorderRenderer.PaletteColor13)
            ' DrawRectangle covers Width + 1 by Height + 1 pixels, so the -1 and -2 keep the
            ' outline inside the strip: for a 200 by 150 strip the rectangle (0, 1, 199, 148)
            ' reaches x = 199 and y = 149, the last pixel row and column.
            Dim borderRect = New Rectangle(0, 1, e.ToolStrip.Width - 1, e.ToolStrip.Height - 2)

            e.Graphics.FillRectangle(fillBrush, fillRect)
            e.Graphics.FillRectangle(linearBrush, e.AffectedBounds)
            e.Graphics.FillRectangle(barBrush, barRect)
            e.Graphics.FillRectangle(secondBarBrush, secondBarRect)
            e.Graphics.DrawRectangle(borderPen, borderRect)
            linearBrush.Dispose()
            barBrush.Dispose()
            secondBarBrush.Dispose()
            fillBrush.Dispose()
            borderPen.Dispose()
        End Sub


        ''' <summary>
        ''' Draws a 20 by 20 square at (3, 1), then an 18 by 18 square at (4, 2) inside it. This
        ''' leaves a one-pixel frame whose color is PaletteHighlightColor when the item is selected
        ''' and PaletteColor12 otherwise; the inner fill is PaletteColor14 in both cases.
        ''' </summary>
        Protected Overrides Sub OnRenderItemCheck(ByVal e As System.Windows.Forms.ToolStripItemImageRenderEventArgs)
            MyBase.OnRenderItemCheck(e)

            If e.Item.Selected Then
                Dim rc As Rectangle = New Rectangle(3, 1, 20, 20)
                Dim innerRc As Rectangle = New Rectangle(4, 2, 18, 18)
                Dim backBrush As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                Dim checkBrush As New SolidBrush(BorderRenderer.PaletteColor14)
                e.Graphics.FillRectangle(backBrush, rc)
                e.Graphics.FillRectangle(checkBrush, innerRc)
                backBrush.Dispose()
                checkBrush.Dispose()
            Else
                Dim rc As Rectangle = New Rectangle(3, 1, 20, 20)
                Dim innerRc As Rectangle = New Rectangle(4, 2, 18, 18)
                Dim backBrush As New SolidBrush(BorderRenderer.PaletteColor12)
                Dim checkBrush As New SolidBrush(BorderRenderer.PaletteColor14)
                e.Graphics.FillRectangle(backBrush, rc)
                e.Graphics.FillRectangle(checkBrush, innerRc)
                backBrush.Dispose()
                checkBrush.Dispose()
            End If

            ' The check image is drawn last so it sits on top of both squares, two pixels inside
            ' the inner one.
            e.Graphics.DrawImage(e.Image, New Point(5, 3))

        End Sub

        ''' <summary>
        ''' Draws a dark line at y = 3 and a white line at y = 4, both starting at x = 32 and ending
        ''' at the item's right edge: for a 150-pixel item, each line is 118 pixels wide.
        ''' </summary>
        Protected Overrides Sub OnRenderSeparator(ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
            MyBase.OnRenderSeparator(e)
            Dim darkBrush As New SolidBrush(BorderRenderer.PaletteColor06)
            Dim lightBrush As New SolidBrush(Color.White)
            Dim rc As Rectangle = New Rectangle(32, 3, e.Item.Width - 32, 1)
            Dim rc2 As Rectangle = New Rectangle(32, 4, e.Item.Width - 32, 1)
            e.Graphics.FillRectangle(darkBrush, rc)
            e.Graphics.FillRectangle(lightBrush, rc2)
            darkBrush.Dispose()
            lightBrush.Dispose()
        End Sub

        Protected Overrides Sub OnRenderArrow(e As System.Windows.Forms.ToolStripArrowRenderEventArgs)
            ' ArrowColor must be set before calling the base method, because the base method draws
            ' the arrow using e.ArrowColor; reversing the order would paint the arrow in its
            ' default color.
            e.ArrowColor = Color.White
            MyBase.OnRenderArrow(e)
        End Sub

        ''' <summary>
        ''' Each paint first resets ForeColor to ColorObjectG. The selected branches then set it to
        ''' black, and the open-drop-down check runs after them, so a selected top-level item whose
        ''' drop-down is open ends up with a DarkBlue fill and white text.
        ''' </summary>
        Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
            MyBase.OnRenderMenuItemBackground(e)

            e.Item.ForeColor = CType(ColorObjectG, Color)
            If e.Item.Enabled = True Or e.Item.Enabled = False Then

                ' Top-level selected item. For a 60 by 22 item, the fill rectangle is (3, 2, 54,
                ' 18), and the two DrawRoundedBorder calls use (2, 1, 54, 19) and (1, 0, 56, 21),
                ' each shifted one pixel further up and left and enlarged. Both gradient stops are
                ' PaletteColor09, so the fill is flat.
                If e.Item.IsOnDropDown = False AndAlso e.Item.Selected Then
                    ' Selected item on the menu bar
                    Dim rect As Rectangle = New Rectangle(3, 2, e.Item.Width - 6, e.Item.Height - 4)
                    Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, BorderRenderer.PaletteColor09, BorderRenderer.PaletteColor09, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                    Dim solidBrush As New SolidBrush(BorderRenderer.PaletteColor09)
                    e.Graphics.FillRectangle(gradientBrush, rect)
                    gradientBrush.Dispose()
                    solidBrush.Dispose()
                    BorderRenderer.DrawRoundedBorder(e.Graphics, rect.Left - 1, rect.Top - 1, rect.Width, rect.Height + 1, 4, Color.White)
                    BorderRenderer.DrawRoundedBorder(e.Graphics, rect.Left - 2, rect.Top - 2, rect.Width + 2, rect.Height + 3, 4, Color.White)
                    e.Item.ForeColor = Color.Black
                ElseIf e.Item.IsOnDropDown AndAlso e.Item.Selected Then
                    ' Selected item in a drop-down
                    Dim rect As Rectangle = New Rectangle(4, 2, e.Item.Width - 6, e.Item.Height - 4)
                    Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, BorderRenderer.PaletteColor09, BorderRenderer.PaletteColor09, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                    Dim solidBrush As New SolidBrush(BorderRenderer.PaletteColor10)
                    e.Graphics.FillRectangle(gradientBrush, rect)
                    gradientBrush.Dispose()
                    solidBrush.Dispose()
                    BorderRenderer.DrawRoundedBorder(e.Graphics, rect.Left - 1, rect.Top - 1, rect.Width, rect.Height + 1, 6, BorderRenderer.PaletteColor10)
                    e.Item.ForeColor = Color.Black
                End If

                ' Open item on the menu bar
                If CType(e.Item, ToolStripMenuItem).DropDown.Visible AndAlso e.Item.IsOnDropDown = False Then
                    Dim rect As Rectangle = New Rectangle(3, 2, e.Item.Width - 6, e.Item.Height - 4)
                    ' Both stops are DarkBlue, so the open item gets a flat dark fill that covers
                    ' any selected fill painted just before it.
                    Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.DarkBlue, Color.DarkBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                    Dim solidBrush As New SolidBrush(BorderRenderer.PaletteColor12)
                    e.Graphics.FillRectangle(gradientBrush, rect)
                    gradientBrush.Dispose()
                    solidBrush.Dispose()
                    BorderRenderer.DrawRoundedBorder(e.Graphics, rect.Left - 1, rect.Top - 1, rect.Width, rect.Height + 1, 4, BorderRenderer.PaletteColor12)
                    BorderRenderer.DrawRoundedBorder(e.Graphics, rect.Left - 2, rect.Top - 2, rect.Width + 2, rect.Height + 3, 4, BorderRenderer.PaletteColor12)
                    e.Item.ForeColor = Color.White
                End If

            End If
        End Sub


    End Class

    ''' <summary>
    ''' Derives from ToolStripProfessionalRenderer with its default color table, so any element not
    ''' overridden here keeps the professional look; the two overrides paint over the base output.
    ''' </summary>
    Public Class CustomProfessionalRenderer
        Inherits ToolStripProfessionalRenderer


        Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
            MyBase.OnRenderToolStripBackground(e)

            ' Flat fill in PaletteColor15, then a 1-pixel line in PaletteColor17 at Height - 2.
            ' For a strip 25 pixels high, the line is at y = 23, and this handler leaves the last
            ' row, y = 24, as the base painted it.
            Dim linearBrush As New System.Drawing.Drawing2D.LinearGradientBrush(e.AffectedBounds, BorderRenderer.PaletteColor15, BorderRenderer.PaletteColor15, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
            Dim barBrush As New SolidBrush(BorderRenderer.PaletteColor17)
            Dim barRectangle As Rectangle = New Rectangle(0, e.ToolStrip.Height - 2, e.ToolStrip.Width, 1)

            ' Background, then the line along the bottom edge
            e.Graphics.FillRectangle(linearBrush, e.AffectedBounds)
            e.Graphics.FillRectangle(barBrush, barRectangle)
            linearBrush.Dispose()
            barBrush.Dispose()
        End Sub


        Protected Overrides Sub OnRenderButtonBackground(e As ToolStripItemRenderEventArgs)
            MyBase.OnRenderButtonBackground(e)

            ' The reset comes first so an item that is no longer selected, checked or pressed goes
            ' back to the shared default text color.
            e.Item.ForeColor = CType(ColorObjectG, Color)

            ' Selected button
            If e.Item.Selected Then
                ' For a 24 by 22 button, rc covers x 0 to 22 and y 0 to 20, and rect covers x 1 to
                ' 22 and y 1 to 20. Only the left column and top row keep the highlight color, and
                ' the right column x = 23 and bottom row y = 21 are not painted by either fill.
                Dim rc As Rectangle = New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
                Dim rect As Rectangle = New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)
                e.Item.ForeColor = Color.Black
                Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, BorderRenderer.PaletteColor19, BorderRenderer.PaletteColor19, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                Dim borderBrush As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                e.Graphics.FillRectangle(borderBrush, rc)
                e.Graphics.FillRectangle(gradientBrush, rect)
                gradientBrush.Dispose()
                borderBrush.Dispose()
                Return
            End If

            ' Checked button
            If CType(e.Item, ToolStripButton).Checked Then
                Dim rc As Rectangle = New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
                Dim rect As Rectangle = New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)
                e.Item.ForeColor = Color.Black
                Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.LightYellow, Color.LightYellow, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                Dim borderBrush As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                e.Graphics.FillRectangle(borderBrush, rc)
                e.Graphics.FillRectangle(gradientBrush, rect)
                gradientBrush.Dispose()
                borderBrush.Dispose()
            End If

            ' Pressed button
            If e.Item.Pressed Then
                Dim rc As Rectangle = New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
                Dim rect As Rectangle = New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)
                e.Item.ForeColor = Color.Black
                Dim gradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, BorderRenderer.PaletteColor22, BorderRenderer.PaletteColor22, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                Dim borderBrush As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                e.Graphics.FillRectangle(borderBrush, rc)
                e.Graphics.FillRectangle(gradientBrush, rect)
                gradientBrush.Dispose()
                borderBrush.Dispose()
            End If
        End Sub


    End Class


    ''' <summary>
    ''' Auto-properties only, with no validation, so nothing checks that Endzeit is at or after
    ''' Startzeit or keeps the Single fields in any range.
    ''' </summary>
    Public Class ProductionOrder
        Public Property Periode As Integer
        Public Property Maschine As Integer
        Public Property Produkt As Integer
        Public Property Startzeit As Integer
        Public Property Endzeit As Integer
        Public Property Beschaeftigungsgrad As Single
        Public Property Bearbeitungszeit As Single
        Public Property Name As String
        Public Property Nichtverfügbarkeit As Single
    End Class


    ''' <summary>
    ''' Periode is Single here but Integer in ProductionOrder, so comparing or joining the two
    ''' converts between the types.
    ''' </summary>
    Public Class PeriodData
        Public Property Periode As Single
        Public Property Materialbedarf As Single
    End Class


    ''' <summary>
    ''' Uses Double coordinates, unlike Point3's Single fields; Y is declared before X, which
    ''' affects only reflection-based member order.
    ''' </summary>
    Public Class Coordinate2D
        Public Property Y As Double
        Public Property X As Double
    End Class

End Module
End Namespace
