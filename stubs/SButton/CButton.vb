' Stand-in for the SButton library's themed button (CButton), which can't be had here: a plain
' button whose face is drawn in ThemeColor, with only the members the forms set.
Namespace SButton
Public Class CButton
    Inherits Button

    Public Enum Themes
        Light
        Theme2
    End Enum

    Private _themeColor As Color = SystemColors.Control

    Public Property ButtonTheme As Themes = Themes.Light

    Public Property ShowTextEffects As Boolean = True

    Public Property ThemeColor As Color
        Get
            Return _themeColor
        End Get
        Set(value As Color)
            _themeColor = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim face As Color = If(Enabled, _themeColor, SystemColors.Control)
        Dim bounds As New Rectangle(0, 0, Width - 1, Height - 1)
        ' Light fills the face flat; Theme2 shades it from white at the top down to ThemeColor.
        If ButtonTheme = Themes.Light Then
            Using brush As New SolidBrush(face)
                e.Graphics.FillRectangle(brush, bounds)
            End Using
        Else
            Using brush As New Drawing2D.LinearGradientBrush(bounds, Color.White, face, Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(brush, bounds)
            End Using
        End If
        e.Graphics.DrawRectangle(Pens.DimGray, bounds)
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
        If ShowTextEffects Then
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(1, 1, Width, Height), Color.White, flags)
        End If
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), flags)
    End Sub
End Class
End Namespace
