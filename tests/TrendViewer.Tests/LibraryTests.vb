Imports Xunit

''' <summary>The shared library 005: its image list.</summary>
Public Class LibraryTests

    <Fact>
    Public Sub ImageListGivesAToolStripItemTheImageOfItsKey()
        Dim images As New Dratefen.Controlli.EvletixImageList()
        Dim item As New ToolStripButton()
        ' A single call must both give the item its image and register the key in the list, at 16
        ' by 16 pixels.
        images.SetImageKeyTSI(item, "Open")
        Assert.NotNull(item.Image)
        Assert.True(images.ImageList.Images.ContainsKey("Open"))
        Assert.Equal(New Size(16, 16), item.Image.Size)
    End Sub

End Class
