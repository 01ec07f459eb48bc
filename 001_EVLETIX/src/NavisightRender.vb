''' <summary>
''' Subclasses the Office 2003 renderer so that painting a category background clears the whole
''' graphics surface to one settable color, which starts as the system control color and can be
''' changed through BackgroundColor.
''' </summary>
Public Class NavisightRender
    Inherits Divelements.Navisight.Rendering.Office2003Renderer

    Private mBackgroundColor As Color = SystemColors.Control

    ''' <summary>
    ''' Color of background
    ''' </summary>
    Public Property BackgroundColor() As Color
        Get
            Return Me.mBackgroundColor
        End Get
        Set(ByVal Value As Color)
            Me.mBackgroundColor = Value
        End Set
    End Property

    Public Overrides Sub PaintCategoryBackground(ByVal graphics As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle)
        graphics.Clear(mBackgroundColor)
    End Sub


End Class
