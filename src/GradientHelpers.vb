' Supplies colours for painting ToolStrip-like surfaces. CreateBandedGradientBrush samples a plain
' vertical gradient at three heights and rebuilds it as a four-stop blend with a hard step about a
' third of the way down. The shared RenderColors instance turns a ToolStripRenderMode plus a
' caller-supplied colour into a final colour. System mode returns a SystemColors entry or
' Transparent, Professional returns a ProfessionalColors entry or a fixed named colour, and every
' other mode returns the caller's colour unchanged. DropArrowButton uses the selected-gradient and
' pressed-border lookups for its hover painting.
Imports System.Drawing.Drawing2D

Module GradientHelpers

    ''' <summary>
    ''' Get the linear gradient brush.
    ''' </summary>
    ''' <param name="rect">The boundary of the brush.</param>
    ''' <param name="c1">The start color.</param>
    ''' <param name="c2">The end color.</param>
    Friend Function CreateBandedGradientBrush(ByVal rect As Rectangle, ByVal c1 As Color, ByVal c2 As Color) As LinearGradientBrush
        ' This plain two-colour gradient serves only as a colour source; its InterpolationColors
        ' are replaced before it is returned. rect needs a positive height, because a zero height
        ' makes both this constructor and the Bitmap constructor throw.
        Dim result As New LinearGradientBrush(rect, c1, c2, LinearGradientMode.Vertical)
        ' A one-pixel-wide strip is enough because a vertical gradient varies only with y, giving
        ' one row per pixel of rect's height.
        Dim bmp As New Bitmap(1, rect.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        ' The strip's row 0 is the rectangle's top edge, wherever that lies.
        g.TranslateTransform(-rect.X, -rect.Y)
        ' Fills the strip's single column, which the translation maps to bitmap x 0.
        g.FillRectangle(result, New Rectangle(rect.X, rect.Y, 1, rect.Height))
        Dim cbn As New ColorBlend(4)
        cbn.Colors(0) = bmp.GetPixel(0, 0)
        ' bmp.Height / 3 is a Double rounded to an Integer row. For a height of 30 the sampled
        ' rows are 0, 10 and 29; for 31 they are 0, 10 and 30.
        cbn.Colors(1) = bmp.GetPixel(0, bmp.Height / 3)
        cbn.Colors(2) = bmp.GetPixel(0, bmp.Height - 1)
        cbn.Colors(3) = bmp.GetPixel(0, bmp.Height / 3)
        ' Blend positions must start at 0 and end at 1. The two stops at 0.335 make a hard edge:
        ' the top third fades from the top colour to the one-third colour, then jumps to the
        ' bottom colour and fades back to the one-third colour by the bottom edge.
        cbn.Positions(0) = 0
        cbn.Positions(1) = 0.335
        cbn.Positions(2) = 0.335
        cbn.Positions(3) = 1
        ' The blend replaces the brush's original c1-to-c2 colours, while rect still fixes where
        ' the gradient starts and ends.
        result.InterpolationColors = cbn
        ' Only the temporary strip and its Graphics are disposed here; the returned brush goes to
        ' the caller, who must dispose it.
        g.Dispose()
        bmp.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' One shared instance serves every caller; the class keeps no state, so all calls with the
    ''' same arguments give the same colour.
    ''' </summary>
    Friend RenderColors As New ToolStripColors

    ''' <summary>
    ''' Every lookup has the same shape: System and Professional each map to a fixed colour, and all
    ''' other modes, including Custom and ManagerRenderMode, fall through to customColor. For
    ''' example, GetGripDark(System, Color.Red) gives SystemColors.ControlDarkDark, while
    ''' GetGripDark(Custom, Color.Red) gives Color.Red.
    ''' </summary>
    Friend Class ToolStripColors
        Public Function GetGradientEnd(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                ' Both ends of the toolbar gradient are Transparent in System mode, so filling
                ' with them paints nothing; only Professional and the custom modes show a
                ' gradient.
                Case ToolStripRenderMode.System : Return Color.Transparent
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ToolStripGradientEnd
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetGradientBegin(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return Color.Transparent
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ToolStripGradientBegin
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetGripDark(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ControlDarkDark
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.GripDark
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetSeparatorDark(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ControlDark
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.SeparatorDark
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetButtonSelectedGradientBegin(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                ' In System mode both ends of the selected gradient are ButtonHighlight, so
                ' DropArrowButton's hover fill becomes a flat colour instead of a gradient.
                Case ToolStripRenderMode.System : Return SystemColors.ButtonHighlight
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ButtonSelectedGradientBegin
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetButtonSelectedGradientEnd(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ButtonHighlight
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ButtonSelectedGradientEnd
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetButtonPressedBorder(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                ' DropArrowButton uses this for its hover border, passing DarkestColor as the
                ' custom fallback.
                Case ToolStripRenderMode.System : Return SystemColors.HotTrack
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ButtonPressedBorder
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetMenuItemPressedBegin(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                ' Both pressed colours are SystemColors.Control in System mode, so this pair is
                ' also flat there.
                Case ToolStripRenderMode.System : Return SystemColors.Control
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.MenuItemPressedGradientBegin
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetMenuItemPressedEnd(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.Control
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.MenuItemPressedGradientEnd
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetDropDownBackground(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.Control
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ToolStripDropDownBackground
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetGradientMiddle(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.Control
                Case ToolStripRenderMode.Professional : Return ProfessionalColors.ToolStripGradientMiddle
                Case Else : Return customColor
            End Select
        End Function

        ''' <summary>
        ''' This lookup and GetNoOverlay, GetNoGlow and GetNoHighlight return Transparent in both
        ''' fixed modes; only the custom modes can give them a visible colour.
        ''' </summary>
        Public Function GetNoFill(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return Color.Transparent
                Case ToolStripRenderMode.Professional : Return Color.Transparent
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetNoOverlay(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return Color.Transparent
                Case ToolStripRenderMode.Professional : Return Color.Transparent
                Case Else : Return customColor
            End Select
        End Function

        ''' <summary>
        ''' Professional mode here, and in the gray lookups below, uses fixed named colours rather
        ''' than ProfessionalColors, so these results do not change with the professional colour
        ''' table.
        ''' </summary>
        Public Function GetLightBackground(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ButtonHighlight
                Case ToolStripRenderMode.Professional : Return Color.WhiteSmoke
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetNoGlow(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return Color.Transparent
                Case ToolStripRenderMode.Professional : Return Color.Transparent
                Case Else : Return customColor
            End Select
        End Function
        Public Function GetNoHighlight(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return Color.Transparent
                Case ToolStripRenderMode.Professional : Return Color.Transparent
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetLightGrayBackground(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ButtonHighlight
                Case ToolStripRenderMode.Professional : Return Color.LightGray
                Case Else : Return customColor
            End Select
        End Function

        ''' <summary>
        ''' Professional mode returns Transparent for this border and for GetDisabledText, so only
        ''' System and the custom modes give them a visible colour.
        ''' </summary>
        Public Function GetControlDarkBorder(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ControlDark
                Case ToolStripRenderMode.Professional : Return Color.Transparent
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetDisabledText(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.GrayText
                Case ToolStripRenderMode.Professional : Return Color.Transparent
                Case Else : Return customColor
            End Select
        End Function
        ''' <summary>
        ''' In System mode this matches GetButtonPressedBorder, both giving HotTrack.
        ''' </summary>
        Public Function GetHighlightGray(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.HotTrack
                Case ToolStripRenderMode.Professional : Return Color.Gray
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetTextGray(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ControlText
                Case ToolStripRenderMode.Professional : Return Color.Gray
                Case Else : Return customColor
            End Select
        End Function

        Public Function GetDisabledGray(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.GrayText
                Case ToolStripRenderMode.Professional : Return Color.Gray
                Case Else : Return customColor
            End Select
        End Function
        ''' <summary>
        ''' Of the named colours returned in Professional mode, Firebrick is the only one that is
        ''' not transparent, white or gray. System mode returns ordinary ControlText, so alert text
        ''' has no distinct colour there.
        ''' </summary>
        Public Function GetAlertText(ByVal renderMode As ToolStripRenderMode, ByVal customColor As Color) As Color
            Select Case renderMode
                Case ToolStripRenderMode.System : Return SystemColors.ControlText
                Case ToolStripRenderMode.Professional : Return Color.Firebrick
                Case Else : Return customColor
            End Select
        End Function
    End Class

End Module
