' Stand-in for Arcadia.PowerTouch, a commercial touch-button library that no registry serves.
' PowerButton is a plain Button that keeps every property the designer sets; of its looks it draws only the
' gradient (or the disabled gradient) behind its text, so that the text keeps the contrast it was given.
Namespace Arcadia.PowerTouch

    Public Class PowerButtonEnum
        Public Enum asdAppearanceStyle
            asXP
        End Enum
        Public Enum asdGradientStyleVariant
            GradientReversed
        End Enum
        Public Enum asdFlatStyle
            asdFlatStyleNormal
        End Enum
        Public Enum asdXPColorScheme
            ColorSchemeBlue
        End Enum
        Public Enum asdBorderStyle
            BorderNone
        End Enum
        Public Enum asdClickSound
            ClickSoundNone
        End Enum
        Public Enum asdImageEffect
            Darken
            Lighten
        End Enum
        Public Enum asdMenuButtonStyle
            asdMenuButtonLabel
        End Enum
    End Class

    Public Class PowerButtonMenuItem
        Public Property Index As Integer
        Public Property Shortcut As Shortcut
        Public Property SidebarImage As Image
        Public Property Text As String
    End Class

    Public Class PowerButton
        Inherits Button

        Public Property Active As Boolean
        Public Property AppearanceStyle As PowerButtonEnum.asdAppearanceStyle
        Public Property BorderColor As Color
        Public Shadows Property BorderStyle As PowerButtonEnum.asdBorderStyle
        Public Property ClickSound As PowerButtonEnum.asdClickSound
        Public Property CornerRoundingLevel As String
        Public Property CornerStyle As String
        Public Property DisabledBorderColor As Color
        Public Property DisabledFont As Font
        Public Property DisabledForeColor As Color
        Public Property DisabledGradient As Boolean
        Public Property DisabledGradientColor1 As Color
        Public Property DisabledGradientColor2 As Color
        Public Property DisabledImageAlign As ContentAlignment
        Public Property DisabledImageTransparentColor As Color
        Public Property DownBorderColor As Color
        Public Property DownFont As Font
        Public Property DownGradient As Boolean
        Public Property DownGradientColor1 As Color
        Public Property DownGradientColor2 As Color
        Public Property DownGradientStyleVariant As PowerButtonEnum.asdGradientStyleVariant
        Public Shadows Property FlatStyle As PowerButtonEnum.asdFlatStyle
        Public Property Gradient As Boolean
        Public Property GradientColor1 As Color
        Public Property GradientColor2 As Color
        Public Property ImageEffectWhenMouseDown As PowerButtonEnum.asdImageEffect
        Public Property ImageEffectWhenMouseOver As PowerButtonEnum.asdImageEffect
        Public Property ImageMargins As String
        Public Property ImageTransparentColor As Color
        Public Property MenuButtonStyle As PowerButtonEnum.asdMenuButtonStyle
        Public Property MenuFont As Font
        Public ReadOnly Property MenuItems As New List(Of PowerButtonMenuItem)
        Public Property MenuSidebar As Boolean
        Public Property MouseInBorderColor As Color
        Public Property MouseInFont As Font
        Public Property MouseInForeColor As Color
        Public Property MouseInGradient As Boolean
        Public Property MouseInGradientColor1 As Color
        Public Property MouseInGradientColor2 As Color
        Public Property MouseInSound As PowerButtonEnum.asdClickSound
        Public Property ShowDefaultBorder As Boolean
        Public Property ShowMenuButtonTriangle As Boolean
        Public Property TextMargins As String
        Public Property TextWrap As Boolean
        Public Property XPColorScheme As PowerButtonEnum.asdXPColorScheme

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim Ativo = Enabled Or Not DisabledGradient
            If Not (If(Enabled, Gradient, DisabledGradient)) Then
                MyBase.OnPaint(e)
                Return
            End If
            Using Fundo As New Drawing2D.LinearGradientBrush(ClientRectangle, If(Ativo, GradientColor1, DisabledGradientColor1), If(Ativo, GradientColor2, DisabledGradientColor2), Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(Fundo, ClientRectangle)
            End Using
            If BorderStyle <> PowerButtonEnum.asdBorderStyle.BorderNone Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, BorderColor, ButtonBorderStyle.Solid)
            Dim Formato = TextFormatFlags.WordBreak Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            If TextAlign = ContentAlignment.MiddleLeft Then Formato = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter
            TextRenderer.DrawText(e.Graphics, Text, If(Ativo, Font, If(DisabledFont, Font)), ClientRectangle, If(Ativo, ForeColor, DisabledForeColor), Formato)
        End Sub
    End Class

End Namespace
