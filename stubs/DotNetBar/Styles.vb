' Stand-in for DevComponents DotNetBar (style enums and style objects): a plain Windows Forms
' replacement. Holds the style settings the designers make and paints a control's background,
' border and text with them; scheme parts map to the system colours.
Imports System.Drawing.Drawing2D

Namespace DevComponents.DotNetBar

    Public Enum eColorSchemePart
        None
        BarBackground
        BarBackground2
        BarDockedBorder
        BarDockedText
        ItemBorder
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    <Flags> Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
    End Enum

    Public Enum eBackgroundImagePosition
        Tile
        TopRight
    End Enum

    Public Enum eStyleBackgroundImage
        Center
        Tile
        TopLeft
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
    End Enum

    Public Enum eCornerType
        Square
        Rounded
    End Enum

    Public Enum eButtonStyle
        [Default]
        ImageAndText
    End Enum

    Public Enum eButtonTextAlignment
        Center
        Left
    End Enum

    Public Enum eDotNetBarStyle
        Office2007
    End Enum

    Public Enum eTabLayoutType
        FixedWithNavigationBox
    End Enum

    ''' <summary>A colour given either directly or as a part of the colour scheme.</summary>
    Public Class StyleColor
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart

        Friend ReadOnly Property Value As Color
            Get
                If Not Color.IsEmpty Then Return Color
                Return SchemeColor(ColorSchemePart)
            End Get
        End Property

        Friend Shared Function SchemeColor(part As eColorSchemePart) As Color
            Select Case part
                Case eColorSchemePart.PanelBackground, eColorSchemePart.BarBackground : Return SystemColors.Control
                Case eColorSchemePart.PanelBackground2, eColorSchemePart.BarBackground2 : Return SystemColors.ControlLightLight
                Case eColorSchemePart.PanelBorder, eColorSchemePart.BarDockedBorder, eColorSchemePart.ItemBorder : Return SystemColors.ControlDark
                Case eColorSchemePart.PanelText, eColorSchemePart.BarDockedText, eColorSchemePart.ItemText : Return SystemColors.ControlText
            End Select
            Return Color.Empty
        End Function

        Friend Shared Sub FillGradient(g As Graphics, r As Rectangle, c1 As Color, c2 As Color, angle As Integer)
            If c1.IsEmpty OrElse r.Width <= 0 OrElse r.Height <= 0 Then Return
            If c2.IsEmpty Then c2 = c1
            Using b As New LinearGradientBrush(r, c1, c2, angle)
                g.FillRectangle(b, r)
            End Using
        End Sub
    End Class

    ''' <summary>Style of panels, titles and tab pages.</summary>
    Public Class ItemStyle
        Public ReadOnly Property BackColor1 As New StyleColor
        Public ReadOnly Property BackColor2 As New StyleColor
        Public ReadOnly Property BorderColor As New StyleColor
        Public ReadOnly Property ForeColor As New StyleColor
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
        Public Property MarginLeft As Integer
        ''' <summary>
        ''' Only stored: ItemStyle holds no background image in this stub, so the position changes
        ''' nothing, while DotNetBar places the style's background image by it.
        ''' </summary>
        Public Property BackgroundImagePosition As eBackgroundImagePosition

        Friend Sub Paint(g As Graphics, r As Rectangle)
            StyleColor.FillGradient(g, r, BackColor1.Value, BackColor2.Value, GradientAngle)
            If Border = eBorderType.None Then Return
            Dim c As Color = BorderColor.Value
            If c.IsEmpty Then c = SystemColors.ControlDark
            Dim s As eBorderSide = If(BorderSide = eBorderSide.None, eBorderSide.Left Or eBorderSide.Right Or eBorderSide.Top Or eBorderSide.Bottom, BorderSide)
            Using p As New Pen(c)
                If (s And eBorderSide.Left) <> 0 Then g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom - 1)
                If (s And eBorderSide.Right) <> 0 Then g.DrawLine(p, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                If (s And eBorderSide.Top) <> 0 Then g.DrawLine(p, r.Left, r.Top, r.Right - 1, r.Top)
                If (s And eBorderSide.Bottom) <> 0 Then g.DrawLine(p, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            End Using
        End Sub

        Friend Sub PaintText(g As Graphics, r As Rectangle, text As String, font As Font, fallback As Color)
            If String.IsNullOrEmpty(text) Then Return
            Dim c As Color = ForeColor.Value
            If c.IsEmpty Then c = fallback
            Dim f As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine
            If Alignment = StringAlignment.Center Then f = f Or TextFormatFlags.HorizontalCenter
            If Alignment = StringAlignment.Far Then f = f Or TextFormatFlags.Right
            r.X += MarginLeft : r.Width -= MarginLeft
            TextRenderer.DrawText(g, text, font, r, c, f)
        End Sub
    End Class

    ''' <summary>Style of a group panel: scheme colours, border widths, corners and text place.</summary>
    Public Class ElementStyle
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        ''' <summary>
        ''' Only stored: the background is never given an image here, so this value has no effect on
        ''' Paint.
        ''' </summary>
        Public Property BackgroundImagePosition As eStyleBackgroundImage
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        ''' <summary>
        ''' CornerDiameter and CornerType are only stored here. Paint always fills and borders a
        ''' square rectangle, while DotNetBar rounds the corners with the given diameter when
        ''' CornerType is Rounded.
        ''' </summary>
        Public Property CornerDiameter As Integer
        Public Property CornerType As eCornerType
        Public Property TextAlignment As eStyleTextAlignment
        Public Property TextLineAlignment As eStyleTextAlignment
        Public Property TextColorSchemePart As eColorSchemePart

        Friend Sub Paint(g As Graphics, r As Rectangle, text As String, font As Font, fallback As Color)
            StyleColor.FillGradient(g, r, StyleColor.SchemeColor(BackColorSchemePart), StyleColor.SchemeColor(BackColor2SchemePart), BackColorGradientAngle)
            Dim c As Color = StyleColor.SchemeColor(BorderColorSchemePart)
            If c.IsEmpty Then c = SystemColors.ControlDark
            Using b As New SolidBrush(c)
                g.FillRectangle(b, r.Left, r.Top, r.Width, BorderTopWidth)
                g.FillRectangle(b, r.Left, r.Bottom - BorderBottomWidth, r.Width, BorderBottomWidth)
                g.FillRectangle(b, r.Left, r.Top, BorderLeftWidth, r.Height)
                g.FillRectangle(b, r.Right - BorderRightWidth, r.Top, BorderRightWidth, r.Height)
            End Using
            If String.IsNullOrEmpty(text) Then Return
            Dim t As Color = StyleColor.SchemeColor(TextColorSchemePart)
            Dim f As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine
            f = f Or If(TextAlignment = eStyleTextAlignment.Center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left)
            f = f Or If(TextLineAlignment = eStyleTextAlignment.Center, TextFormatFlags.VerticalCenter, TextFormatFlags.Top)
            TextRenderer.DrawText(g, text, font, r, If(t.IsEmpty, fallback, t), f)
        End Sub
    End Class

End Namespace
