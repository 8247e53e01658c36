' Stand-in for the DA.Button3 button control, which no registry here serves. It draws
' BackgroundImage, ActiveBackgroundImage while pressed and DisabledBackgroundImage when disabled
' (its colours where the image is Nothing), and raises Click. A DialogResult other than None is
' handed to its form on a click, as a Button does.
Namespace DA

    Public Class Button3
        Inherits Control

        Private pressed As Boolean

        Public Property ActiveBackColor As Color = Color.Black
        Public Property ActiveBackgroundImage As Image
        Public Property ActiveBorderColor As Color = Color.Black
        Public Property ActiveForeColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property BorderStyle As BorderStyle = BorderStyle.None
        Public Property DialogResult As DialogResult = DialogResult.None
        Public Property DisabledBackColor As Color = SystemColors.Control
        Public Property DisabledBackgroundImage As Image
        Public Property DisabledBorderColor As Color = SystemColors.GrayText
        Public Property DisabledForeColor As Color = SystemColors.GrayText
        Public Property HideFocusBorder As Boolean = True
        Public Property TransparentImage As Boolean

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            pressed = True
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            Invalidate()
            MyBase.OnEnabledChanged(e)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If DialogResult <> DialogResult.None AndAlso FindForm() IsNot Nothing Then
                FindForm().DialogResult = DialogResult
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            ' The colour of the current state covers the whole control in OnPaint.
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim img As Image = BackgroundImage
            Dim back As Color = BackColor
            Dim fore As Color = ForeColor
            Dim border As Color = BorderColor
            If Not Enabled Then
                img = DisabledBackgroundImage
                back = DisabledBackColor
                fore = DisabledForeColor
                border = DisabledBorderColor
            ElseIf pressed Then
                img = ActiveBackgroundImage
                back = ActiveBackColor
                fore = ActiveForeColor
                border = ActiveBorderColor
            End If
            Dim bounds As New Rectangle(0, 0, Width, Height)
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, bounds)
            End Using
            If img IsNot Nothing Then
                ' TransparentImage leaves the image's top-left colour out, so the back colour shows.
                Using attrs As New Imaging.ImageAttributes
                    If TransparentImage Then
                        Using bmp As New Bitmap(img)
                            attrs.SetColorKey(bmp.GetPixel(0, 0), bmp.GetPixel(0, 0))
                        End Using
                    End If
                    e.Graphics.DrawImage(img, bounds, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attrs)
                End Using
            End If
            If Text <> "" Then
                TextRenderer.DrawText(e.Graphics, Text, Font, bounds, fore, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            If BorderStyle <> BorderStyle.None OrElse (Focused AndAlso Not HideFocusBorder) Then
                Using p As New Pen(border)
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub
    End Class

End Namespace
