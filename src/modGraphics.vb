' Shared GDI+ drawing helpers for custom controls: colour adjustment, bevelled borders and boxes,
' path-based text with an optional outline, and a shaded round light. DrawBevelBox builds on
' DrawBorder, which uses AdjustColorBrightness to derive lighter and darker edge colours from the
' given colours. Each drawing routine sets the canvas SmoothingMode itself and leaves it changed
' for the caller.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D

Friend Module modGraphics

    Friend Function MakeOpaque(ByVal cColor As Color) As Color
        Dim intCurrentColor As Integer

        ' ToArgb packs AARRGGBB, so the low byte is blue and bits 16-23 are red.
        intCurrentColor = cColor.ToArgb()
        Dim intBlue As Integer = intCurrentColor And 255
        Dim intGreen As Integer = (intCurrentColor >> 8) And 255
        Dim intRed As Integer = (intCurrentColor >> 16) And 255

        ' Passing the channels back restores the original colour with full alpha.
        ' For example, ARGB 80 FF 80 00 becomes FF FF 80 00.
        Return Color.FromArgb(255, intRed, intGreen, intBlue)
    End Function

    ''' <summary>
    ''' Shifts red, green and blue by the same signed amount, clamping each to 0-255 and keeping
    ''' alpha; for example (200, 100, 10) with +80 gives (255, 180, 90), and with -80 gives (120,
    ''' 20, 0).
    ''' </summary>
    Friend Function AdjustColorBrightness(ByVal cColor As Color, ByVal intBrightnessModifier As Integer) As Color
        Dim intCurrentColor As Integer

        intCurrentColor = cColor.ToArgb()
        Dim intBlue As Integer = intCurrentColor And 255
        Dim intGreen As Integer = (intCurrentColor >> 8) And 255
        Dim intRed As Integer = (intCurrentColor >> 16) And 255
        Dim intAlpha As Integer = (intCurrentColor >> 24) And 255

        intBlue = Math.Max(Math.Min(intBlue + intBrightnessModifier, 255), 0)
        intGreen = Math.Max(Math.Min(intGreen + intBrightnessModifier, 255), 0)
        intRed = Math.Max(Math.Min(intRed + intBrightnessModifier, 255), 0)

        Return Color.FromArgb(intAlpha, intRed, intGreen, intBlue)
    End Function

    ''' <summary>
    ''' Draws intWidth nested one-pixel rectangle outlines, each inset one more pixel. Top and left
    ''' edges use colours shifted by +intBrightnessModifier and right and bottom edges the negated
    ''' amount, so a positive modifier reads as raised and a negative one as sunken.
    ''' </summary>
    Friend Sub DrawBorder(ByVal gCanvas As Graphics, ByVal rRect As Rectangle, ByVal intWidth As Integer, ByVal cBackColorTop As Color, ByVal cBackColorBottom As Color, ByVal intBrightnessModifier As Integer)
        Dim intLoop As Integer
        gCanvas.SmoothingMode = SmoothingMode.None
        ' Both gradients run vertically over the whole rectangle, so every ring shares the same
        ' top-to-bottom colour ramp.
        Using bDrawBrushTop As Brush = New LinearGradientBrush(New Point(0, rRect.Y), New Point(0, rRect.Y + rRect.Height), AdjustColorBrightness(cBackColorTop, intBrightnessModifier), AdjustColorBrightness(cBackColorBottom, intBrightnessModifier)), bDrawBrushBottom As Brush = New LinearGradientBrush(New Point(0, rRect.Y), New Point(0, rRect.Y + rRect.Height), AdjustColorBrightness(cBackColorTop, -intBrightnessModifier), AdjustColorBrightness(cBackColorBottom, -intBrightnessModifier))
            Using pDrawPenTop As Pen = New Pen(bDrawBrushTop), pDrawPenBottom As Pen = New Pen(bDrawBrushBottom)
                For intLoop = 0 To intWidth - 1
                    Dim p1 As New Point(rRect.Left + intLoop, rRect.Top + intLoop)
                    ' Right and Bottom lie one past the last pixel, hence the -1; for a 10x10
                    ' rectangle at 0,0 with width 2 the rings span 0-9 and 1-8.
                    Dim p2 As New Point(rRect.Right - 1 - intLoop, rRect.Top + intLoop)
                    Dim p3 As New Point(rRect.Right - 1 - intLoop, rRect.Bottom - 1 - intLoop)
                    Dim p4 As New Point(rRect.Left + intLoop, rRect.Bottom - 1 - intLoop)
                    gCanvas.DrawLine(pDrawPenTop, p1, p2)
                    gCanvas.DrawLine(pDrawPenBottom, p2, p3)
                    gCanvas.DrawLine(pDrawPenBottom, p3, p4)
                    gCanvas.DrawLine(pDrawPenTop, p4, p1)
                Next
            End Using
        End Using
    End Sub

    Friend Sub DrawText(ByVal gCanvas As Graphics, ByVal rRect As Rectangle, ByVal strText As String, ByVal saHAlignment As StringAlignment, ByVal saVAlignment As StringAlignment, ByVal fFont As Font, ByVal cTextColor As Color)
        gCanvas.SmoothingMode = SmoothingMode.HighQuality
        Using pathShadow As New Drawing2D.GraphicsPath, sbrShadow As New SolidBrush(cTextColor)
            Using sfFormatFont As New StringFormat
                With sfFormatFont
                    .Alignment = saHAlignment
                    .LineAlignment = saVAlignment
                    .Trimming = StringTrimming.EllipsisCharacter
                    .FormatFlags = StringFormatFlags.NoWrap
                End With
                ' Converts points to pixels for the path's em size: a 12-point font at 96 DPI
                ' gives 12 / 72 * 96 = 16.
                pathShadow.AddString(strText, fFont.FontFamily, CInt(fFont.Style), ((fFont.SizeInPoints / 72) * gCanvas.DpiX), rRect, sfFormatFont)
                gCanvas.FillPath(sbrShadow, pathShadow)
            End Using
        End Using
    End Sub

    Friend Sub DrawOutlinedText(ByVal gCanvas As Graphics, ByVal rRect As Rectangle, ByVal strText As String, ByVal saHAlignment As StringAlignment, ByVal saVAlignment As StringAlignment, ByVal fFont As Font, ByVal cTextColor As Color, ByVal cOutlineColor As Color, ByVal intOutlineWidth As Integer)
        gCanvas.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' The pen is twice the requested width because the fill drawn afterwards covers the inner
        ' half of the stroke, leaving intOutlineWidth pixels visible outside the glyphs.
        Using pathShadow As New Drawing2D.GraphicsPath, sbrShadow As New SolidBrush(cTextColor), pBorderPen As New Pen(cOutlineColor, intOutlineWidth * 2)
            ' Round joins stop sharp glyph corners from producing long spikes in the thick stroke.
            pBorderPen.LineJoin = LineJoin.Round
            Using sfFormatFont As New StringFormat
                With sfFormatFont
                    .Alignment = saHAlignment
                    .LineAlignment = saVAlignment
                    .Trimming = StringTrimming.Character
                    .FormatFlags = StringFormatFlags.NoWrap
                End With
                pathShadow.AddString(strText, fFont.FontFamily, CInt(fFont.Style), ((fFont.SizeInPoints / 72) * gCanvas.DpiX), rRect, sfFormatFont)
                gCanvas.DrawPath(pBorderPen, pathShadow)
                gCanvas.FillPath(sbrShadow, pathShadow)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' rRect is passed ByRef and comes back shrunk by intBorderWidth on every side, giving the
    ''' caller the inner area left inside the border; for example 0,0,100,30 with border 2 returns
    ''' 2,2,96,26.
    ''' </summary>
    Friend Sub DrawBevelBox(ByVal gCanvas As Graphics, ByRef rRect As Rectangle, ByVal intBorderWidth As Integer, ByVal cBackColorTop As Color, ByVal cBackColorBottom As Color, ByVal intBorderBrightnessModifier As Integer)
        DrawBorder(gCanvas, rRect, intBorderWidth, cBackColorTop, cBackColorBottom, intBorderBrightnessModifier)

        ' The brush is built from the unshrunk rectangle, so the fill's gradient lines up with the
        ' border's.
        Using bBackBrush As Brush = New LinearGradientBrush(New Point(0, rRect.Y), New Point(0, rRect.Y + rRect.Height), cBackColorTop, cBackColorBottom)
            rRect.Inflate(-intBorderWidth, -intBorderWidth)
            gCanvas.FillRectangle(bBackBrush, rRect)
        End Using
    End Sub

    ''' <summary>
    ''' Same as the other overload, except the border takes its own top and bottom colours instead
    ''' of reusing the fill colours.
    ''' </summary>
    Friend Sub DrawBevelBox(ByVal gCanvas As Graphics, ByRef rRect As Rectangle, ByVal intBorderWidth As Integer, ByVal cBackColorTop As Color, ByVal cBackColorBottom As Color, ByVal cBorderColorTop As Color, ByVal cBorderColorBottom As Color, ByVal intBorderBrightnessModifier As Integer)
        DrawBorder(gCanvas, rRect, intBorderWidth, cBorderColorTop, cBorderColorBottom, intBorderBrightnessModifier)

        Using bBackBrush As Brush = New LinearGradientBrush(New Point(0, rRect.Y), New Point(0, rRect.Y + rRect.Height), cBackColorTop, cBackColorBottom)
            rRect.Inflate(-intBorderWidth, -intBorderWidth)
            gCanvas.FillRectangle(bBackBrush, rRect)
        End Using
    End Sub

    Friend Sub DrawLight(ByVal gCanvas As Graphics, ByVal rRect As Rectangle, ByVal intBorderWidth As Integer, ByVal cColorTop As Color, ByVal cColorBottom As Color, ByVal cColorBorder As Color)
        ' One pixel is taken off width and height so the ellipse outline stays inside the
        ' rectangle's last row and column.
        Dim recLightRec As New RectangleF(rRect.X, rRect.Y, (rRect.Width - 1), (rRect.Height - 1))
        Dim recEllipseRec As New RectangleF(rRect.X, rRect.Y, (rRect.Width - 1), (rRect.Height - 1))

        gCanvas.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Using lbLightBrush As New LinearGradientBrush(New Point(0, rRect.Y), New Point(0, rRect.Y + rRect.Height), cColorTop, cColorBottom), pLightBorder As New Pen(cColorBorder, intBorderWidth)
            ' Filled first, then outlined, so the border sits over the edge of the gradient.
            gCanvas.FillEllipse(lbLightBrush, recEllipseRec)
            gCanvas.DrawEllipse(pLightBorder, recLightRec)
        End Using
    End Sub

End Module
