' Stand-in for Divelements Navisight (Divelements.Navisight): the button bar over plain buttons.
' Each NavigationButton is shown as a flat button (image above text), stacked from the top with
' ButtonSpacing between them; clicking one raises its Activate event, and a Checked button is
' highlighted. The renderer paints the bar's background (PaintCategoryBackground).
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Divelements.Navisight

    Public Class NavigationButton
        Inherits Component

        Public Event Activate(sender As Object, e As EventArgs)

        Friend ReadOnly Pulsante As New Button With {.FlatStyle = FlatStyle.Flat, .TextImageRelation = TextImageRelation.ImageAboveText, .Height = 56, .BackColor = Color.Transparent}

        Public Sub New()
            Pulsante.FlatAppearance.BorderSize = 0
            AddHandler Pulsante.Click, Sub(s, e) RaiseEvent Activate(Me, EventArgs.Empty)
        End Sub

        Public Property Text As String
            Get
                Return Pulsante.Text
            End Get
            Set(value As String)
                Pulsante.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return Pulsante.Image
            End Get
            Set(value As Image)
                Pulsante.Image = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Pulsante.Visible = value
                If Pulsante.Parent IsNot Nothing Then Pulsante.Parent.PerformLayout()
            End Set
        End Property
        Private mVisible As Boolean = True

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(value As Boolean)
                mChecked = value
                Pulsante.BackColor = If(value, Color.FromArgb(255, 213, 140), Color.Transparent)
            End Set
        End Property
        Private mChecked As Boolean
    End Class

    Public Class NavigationButtonCollection
        Inherits Collection(Of NavigationButton)

        Private ReadOnly mBar As ButtonBar

        Friend Sub New(bar As ButtonBar)
            mBar = bar
        End Sub

        Public Sub AddRange(buttons As NavigationButton())
            For Each b In buttons
                Add(b)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As NavigationButton)
            MyBase.InsertItem(index, item)
            mBar.Controls.Add(item.Pulsante)
            mBar.PerformLayout()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            mBar.Controls.Remove(Me(index).Pulsante)
            MyBase.RemoveItem(index)
            mBar.PerformLayout()
        End Sub
    End Class

    Public Class ButtonBar
        Inherits Panel

        Public Sub New()
            Buttons = New NavigationButtonCollection(Me)
            AutoScroll = True
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Buttons As NavigationButtonCollection
        Public Property ButtonSpacing As Integer

        Private mRenderer As Rendering.Office2003Renderer = New Rendering.Office2003Renderer
        Public Property Renderer As Rendering.Office2003Renderer
            Get
                Return mRenderer
            End Get
            Set(value As Rendering.Office2003Renderer)
                mRenderer = value
                Invalidate(True)
            End Set
        End Property

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim y As Integer = ButtonSpacing + AutoScrollPosition.Y
            For Each b In Buttons
                If b.Visible Then
                    b.Pulsante.SetBounds(ButtonSpacing, y, Math.Max(0, ClientSize.Width - 2 * ButtonSpacing), b.Pulsante.Height)
                    y += b.Pulsante.Height + ButtonSpacing
                End If
            Next
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If mRenderer Is Nothing Then
                MyBase.OnPaintBackground(e)
            Else
                mRenderer.PaintCategoryBackground(e.Graphics, ClientRectangle)
            End If
        End Sub
    End Class

End Namespace

Namespace Divelements.Navisight.Rendering

    Public Enum WindowsXPColorScheme
        Automatic
        NormalColor
        HomeStead
        Metallic
    End Enum

    ''' <summary>Office 2003 look: a vertical gradient in the colours of the Windows XP scheme.</summary>
    Public Class Office2003Renderer
        Public Property ColorScheme As WindowsXPColorScheme

        Public Overridable Sub PaintCategoryBackground(graphics As Graphics, bounds As Rectangle)
            If bounds.Width <= 0 OrElse bounds.Height <= 0 Then Return
            Dim scuro As Color
            Select Case ColorScheme
                Case WindowsXPColorScheme.HomeStead : scuro = Color.FromArgb(181, 196, 143)
                Case WindowsXPColorScheme.Metallic : scuro = Color.FromArgb(177, 176, 195)
                Case WindowsXPColorScheme.NormalColor : scuro = Color.FromArgb(123, 164, 224)
                ' Automatic falls through to the system ControlDark colour here instead of
                ' following the active Windows XP colour scheme as the Navisight renderer does.
                Case Else : scuro = SystemColors.ControlDark
            End Select
            Using b As New Drawing2D.LinearGradientBrush(bounds, SystemColors.ControlLightLight, scuro, Drawing2D.LinearGradientMode.Vertical)
                graphics.FillRectangle(b, bounds)
            End Using
        End Sub
    End Class

End Namespace
