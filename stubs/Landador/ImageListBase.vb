' Stand-in for the maker's framework: an image list component whose string keys resolve to images
' and that hands those images to controls and tool strip items.
Namespace Landador.Controlli

    Public Class ImageListBase
        Inherits System.ComponentModel.Component

        Private ReadOnly mImageList As New ImageList()

        Public Sub New()
            Initialize()
        End Sub

        Public ReadOnly Property ImageList As ImageList
            Get
                Return mImageList
            End Get
        End Property

        ''' <summary>Registers the images; runs once at construction, before any designer call.</summary>
        Protected Overridable Sub Initialize()
        End Sub

        Protected Sub AddIcon(key As String, icon As Icon)
            If icon Is Nothing Then Return
            mImageList.Images.Add(key, icon)
        End Sub

        Public Function GetImage(key As String) As Image
            If String.IsNullOrEmpty(key) OrElse Not mImageList.Images.ContainsKey(key) Then Return Nothing
            Return mImageList.Images(key)
        End Function

        ''' <summary>Gives a control or strip this list, so its ImageKey properties resolve here.</summary>
        Public Sub SetImageList(target As Object, use As Boolean)
            If Not use Then Return
            Select Case True
                Case TypeOf target Is ToolStrip : DirectCast(target, ToolStrip).ImageList = mImageList
                Case TypeOf target Is TabControl : DirectCast(target, TabControl).ImageList = mImageList
                Case TypeOf target Is ButtonBase : DirectCast(target, ButtonBase).ImageList = mImageList
                Case TypeOf target Is Label : DirectCast(target, Label).ImageList = mImageList
                Case TypeOf target Is ListView : DirectCast(target, ListView).SmallImageList = mImageList
                Case TypeOf target Is TreeView : DirectCast(target, TreeView).ImageList = mImageList
            End Select
        End Sub

        ''' <summary>Sets a tool strip item's image from a key; an unknown or empty key leaves it as it is.</summary>
        Public Sub SetImageKeyTSI(item As ToolStripItem, key As String)
            Dim img = GetImage(key)
            If item IsNot Nothing AndAlso img IsNot Nothing Then item.Image = img
        End Sub

    End Class

End Namespace

Namespace Marcom.Controlli

    Public Class ImageListBase
        Inherits Landador.Controlli.ImageListBase
    End Class

End Namespace
