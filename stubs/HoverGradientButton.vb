' Stand-in for the Evritec hover gradient button: a button painted with a two-colour gradient that
' takes other colours while the mouse is over it or presses it; as a toggle, Selected flips on each click.
Imports System.Drawing.Drawing2D

Namespace Evritec.Forms.Controls

    Public Class HoverGradientButton
        Inherits Button

        Public Enum HoverButtonType
            Standard
            ToggleButtonOff
        End Enum

        Public Property BackColor1 As Color = SystemColors.Control
        Public Property BackColor2 As Color = SystemColors.Control
        Public Property HoverColor1 As Color = SystemColors.ControlLight
        Public Property HoverColor2 As Color = SystemColors.ControlLight
        Public Property ClickColor1 As Color = SystemColors.ControlDark
        Public Property ClickColor2 As Color = SystemColors.ControlDark
        Public Property HoverForeColor As Color = SystemColors.ControlText
        Public Property BorderNormal As Boolean
        Public Property BorderHover As Boolean
        Public Property BorderHoverColor As Color = SystemColors.ControlText
        Public Property ButtonType As HoverButtonType = HoverButtonType.Standard
        Public Property Selected As Boolean

        Private _hover, _pressed As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If ButtonType <> HoverButtonType.Standard Then Selected = Not Selected
            Invalidate()
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            _hover = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            _hover = False
            _pressed = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _pressed = True
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            _pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim r As New Rectangle(0, 0, Math.Max(1, Width), Math.Max(1, Height))
            Dim c1, c2 As Color
            If _pressed OrElse Selected Then
                c1 = ClickColor1 : c2 = ClickColor2
            ElseIf _hover Then
                c1 = HoverColor1 : c2 = HoverColor2
            Else
                c1 = BackColor1 : c2 = BackColor2
            End If
            Using b As New LinearGradientBrush(r, c1, c2, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, r)
            End Using
            If Image IsNot Nothing Then
                e.Graphics.DrawImage(Image, (Width - Image.Width) \ 2, (Height - Image.Height) \ 2, Image.Width, Image.Height)
            End If
            If Text <> "" Then
                Using b As New SolidBrush(If(_hover, HoverForeColor, ForeColor)), f As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    e.Graphics.DrawString(Text, Font, b, r, f)
                End Using
            End If
            If (_hover AndAlso BorderHover) OrElse BorderNormal Then
                Using p As New Pen(If(_hover AndAlso BorderHover, BorderHoverColor, SystemColors.ControlDark))
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

    End Class

End Namespace
