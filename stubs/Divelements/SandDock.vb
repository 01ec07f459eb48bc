' Stand-in for Divelements SandDock (TD.SandDock): docking windows over plain panels. A
' DockContainer is a panel docked to a side of the form that holds DockableWindows; a window shows
' its caption (with a close box when AllowClose) and its controls below, and Open/Close show and
' hide it; a container with no open window hides itself, so the rest of the form fills the room.
Imports System.ComponentModel

Namespace TD.SandDock

    Public Class SandDockManager
        Inherits Component

        ''' <summary>The control whose edges the containers dock to.</summary>
        Public Property DockSystemContainer As Control
        Public Property OwnerForm As Form

        Private mRenderer As Rendering.Office2003Renderer

        ''' <summary>Draws the captions of the windows of this manager's containers.</summary>
        Public Property Renderer As Rendering.Office2003Renderer
            Get
                Return mRenderer
            End Get
            Set(value As Rendering.Office2003Renderer)
                mRenderer = value
                If DockSystemContainer IsNot Nothing Then DockSystemContainer.Invalidate(True)
            End Set
        End Property
    End Class

    ''' <summary>The arrangement of the windows of a container, as designed (not read: each window fills its container).</summary>
    Public MustInherit Class LayoutSystemBase
    End Class

    Public Class SplitLayoutSystem
        Inherits LayoutSystemBase

        Public Sub New(width As Integer, height As Integer, splitMode As Orientation, layoutSystems As LayoutSystemBase())
        End Sub
    End Class

    Public Class ControlLayoutSystem
        Inherits LayoutSystemBase

        Public Sub New(width As Integer, height As Integer, controls As DockControl(), selectedControl As DockControl)
        End Sub
    End Class

    ''' <summary>A panel docked to a side of the form, holding dock windows.</summary>
    Public Class DockContainer
        Inherits Panel

        Public Property Manager As SandDockManager
        Public Property LayoutSystem As SplitLayoutSystem

        ''' <summary>Shown while at least one of its windows is open.</summary>
        Friend Sub AggiornaVisibile()
            Visible = Controls.OfType(Of DockControl)().Any(Function(c) c.IsOpen)
        End Sub
    End Class

    Public Class DockControlClosingEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property DockControl As DockControl

        Public Sub New(dockControl As DockControl, cancel As Boolean)
            MyBase.New(cancel)
            Me.DockControl = dockControl
        End Sub
    End Class

    ''' <summary>A window with a caption, hosted in a DockContainer.</summary>
    Public Class DockControl
        Inherits UserControl

        Private Const ALTEZZA_TITOLO As Integer = 20

        Public Event Closing(sender As Object, e As DockControlClosingEventArgs)

        Public Sub New()
            Padding = New Padding(0, ALTEZZA_TITOLO, 0, 0)
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Guid As Guid
        Public Property ShowOptions As Boolean = True
        Public Property TabImage As Image
        Public Property AllowClose As Boolean = True

        Private mIsOpen As Boolean = True
        Public ReadOnly Property IsOpen As Boolean
            Get
                Return mIsOpen
            End Get
        End Property

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Public Sub Open()
            mIsOpen = True
            Visible = True
            aggiornaContenitore()
        End Sub

        ''' <summary>Closes the window unless a Closing handler cancels.</summary>
        Public Sub Close()
            Dim e As New DockControlClosingEventArgs(Me, False)
            RaiseEvent Closing(Me, e)
            If e.Cancel Then Return
            mIsOpen = False
            Visible = False
            aggiornaContenitore()
        End Sub

        Private Sub aggiornaContenitore()
            Dim c As DockContainer = TryCast(Parent, DockContainer)
            If c IsNot Nothing Then c.AggiornaVisibile()
        End Sub

        Private ReadOnly Property rettangoloChiudi As Rectangle
            Get
                Return New Rectangle(Width - ALTEZZA_TITOLO, 0, ALTEZZA_TITOLO, ALTEZZA_TITOLO)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim titolo As New Rectangle(0, 0, Width, ALTEZZA_TITOLO)
            Dim renderer As Rendering.Office2003Renderer = Nothing
            Dim c As DockContainer = TryCast(Parent, DockContainer)
            If c IsNot Nothing AndAlso c.Manager IsNot Nothing Then renderer = c.Manager.Renderer
            Using b As New SolidBrush(If(renderer Is Nothing, SystemColors.ActiveCaption, renderer.CaptionColor))
                e.Graphics.FillRectangle(b, titolo)
            End Using
            Dim x As Integer = 2
            If TabImage IsNot Nothing Then
                e.Graphics.DrawImage(TabImage, New Rectangle(x, 2, 16, 16))
                x += 18
            End If
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(x, 0, Width - x - ALTEZZA_TITOLO, ALTEZZA_TITOLO), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            If AllowClose Then TextRenderer.DrawText(e.Graphics, "×", Font, rettangoloChiudi, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If AllowClose AndAlso rettangoloChiudi.Contains(e.Location) Then Close()
        End Sub
    End Class

    Public Class DockableWindow
        Inherits DockControl
    End Class

End Namespace

Namespace TD.SandDock.Rendering

    Public Enum WindowsColorScheme
        Automatic
        NormalColor
        HomeStead
        Metallic
    End Enum

    ''' <summary>Office 2003 look: the caption colour follows the Windows XP colour scheme.</summary>
    Public Class Office2003Renderer
        Public Property ColorScheme As WindowsColorScheme

        Friend ReadOnly Property CaptionColor As Color
            Get
                Select Case ColorScheme
                    Case WindowsColorScheme.HomeStead : Return Color.FromArgb(217, 217, 167)
                    Case WindowsColorScheme.Metallic : Return Color.FromArgb(215, 215, 229)
                    Case WindowsColorScheme.NormalColor : Return Color.FromArgb(158, 190, 245)
                    Case Else : Return SystemColors.ActiveCaption
                End Select
            End Get
        End Property
    End Class

End Namespace
