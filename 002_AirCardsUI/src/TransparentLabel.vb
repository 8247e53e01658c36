' Draws text over whatever its parent has painted beneath it, without filling a background.
' Painting takes two passes that share the bPaintOnce flag. The first pass hides the label, makes
' the parent repaint the covered area at once, and shows the label again. The next OnPaint clears
' the flag and draws the text. Changing Text or TextAlign invalidates the control so the text is
' redrawn.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class transparentLabel
    Inherits Control

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            Me.Invalidate()
        End Set
    End Property

    Public Overridable Property TextAlign() As ContentAlignment
        Get
            Return _contentAligment
        End Get
        Set(ByVal value As ContentAlignment)
            _contentAligment = value
            Me.Invalidate()
        End Set
    End Property

    Dim _contentAligment As ContentAlignment = ContentAlignment.TopLeft
    Dim bPaintOnce As Boolean = False

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'do nothing to preserve transparentcy
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If (Not bPaintOnce) Then
            bPaintOnce = True
            Me.Visible = False
            Me.Parent.Invalidate(Me.Bounds)
            Me.Parent.Update()
            Me.Visible = True
            Return
        End If

        bPaintOnce = False

        Dim g = e.Graphics

        Dim stringBrush As New SolidBrush(Me.ForeColor)
        Dim size = g.MeasureString(Me.Text, Me.Font)

        ' Only the three top alignments draw anything, and any other TextAlign paints no text.
        ' With a Width of 100 and text 40 wide, TopRight starts at x 60 and TopCenter at x 30.
        Select Case _contentAligment
            Case ContentAlignment.TopLeft
                g.DrawString(Me.Text, Me.Font, stringBrush, 1, 1)
            Case ContentAlignment.TopRight
                g.DrawString(Me.Text, Me.Font, stringBrush, Me.Width - CInt(size.Width), 1)
            Case ContentAlignment.TopCenter
                g.DrawString(Me.Text, Me.Font, stringBrush, (Me.Width - CInt(size.Width)) \ 2, 1)
        End Select
        stringBrush.Dispose()
    End Sub

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
