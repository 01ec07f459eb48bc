' Stand-in for ComponentOne's C1.C1Zip: a zip file written through System.IO.Compression.
Imports System.IO
Imports System.IO.Compression

Namespace C1.C1Zip

    Public Enum CompressionLevelEnum
        NoCompression = 0
        DefaultCompression = 6
        BestCompression = 9
    End Enum

    ''' <summary>A zip archive written to a stream; entries are added from files on disk.</summary>
    Public Class C1ZipFile
        Private mArchive As ZipArchive
        Private ReadOnly mEntries As C1ZipEntryCollection

        Public Property CompressionLevel As CompressionLevelEnum = CompressionLevelEnum.DefaultCompression

        ''' <param name="create">True makes a new archive in the stream; False opens the one it holds.</param>
        Public Sub New(stream As Stream, create As Boolean)
            mArchive = New ZipArchive(stream, If(create, ZipArchiveMode.Create, ZipArchiveMode.Update), True)
            mEntries = New C1ZipEntryCollection(Me)
        End Sub

        Public ReadOnly Property Entries As C1ZipEntryCollection
            Get
                Return mEntries
            End Get
        End Property

        Friend ReadOnly Property Archive As ZipArchive
            Get
                If mArchive Is Nothing Then Throw New ObjectDisposedException("C1ZipFile")
                Return mArchive
            End Get
        End Property

        Friend ReadOnly Property Level As System.IO.Compression.CompressionLevel
            Get
                Select Case CompressionLevel
                    Case CompressionLevelEnum.NoCompression
                        Return System.IO.Compression.CompressionLevel.NoCompression
                    Case Else
                        Return System.IO.Compression.CompressionLevel.Optimal
                End Select
            End Get
        End Property

        ''' <summary>Writes the central directory; the stream stays open for its owner.</summary>
        Public Sub Close()
            If mArchive IsNot Nothing Then
                mArchive.Dispose()
                mArchive = Nothing
            End If
        End Sub
    End Class

    Public Class C1ZipEntryCollection
        Private ReadOnly mOwner As C1ZipFile

        Friend Sub New(owner As C1ZipFile)
            mOwner = owner
        End Sub

        ''' <summary>Adds a file under its own name, at the root of the archive.</summary>
        Public Sub Add(fileName As String)
            mOwner.Archive.CreateEntryFromFile(fileName, Path.GetFileName(fileName), mOwner.Level)
        End Sub

        ''' <summary>Adds the files of a folder matching the mask, with paths relative to the folder.</summary>
        Public Sub AddFolder(path As String, searchPattern As String, includeSubfolders As Boolean)
            Dim root As String = IO.Path.GetFullPath(path).TrimEnd(IO.Path.DirectorySeparatorChar)
            Dim opt As SearchOption = If(includeSubfolders, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
            For Each f As String In Directory.GetFiles(root, searchPattern, opt)
                Dim name As String = f.Substring(root.Length + 1).Replace(IO.Path.DirectorySeparatorChar, "/"c)
                mOwner.Archive.CreateEntryFromFile(f, name, mOwner.Level)
            Next
        End Sub
    End Class

End Namespace
