' Stand-in for the maker's framework: settings objects saved to and restored from XML files (XmlSerializer).
Imports System.IO
Imports System.Xml.Serialization

Namespace Landador.Configurazione

    ''' <summary>
    ''' Base of the programs' settings classes: the public fields and properties of the derived class
    ''' are written as XML by Save and read back by Restore. The file it came from is remembered.
    ''' </summary>
    Public MustInherit Class UserSettingsBase

        ''' <summary>The file Save() writes to: the one given at construction or restored from.</summary>
        Private mFile As String

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal file As String)
            mFile = file
        End Sub

        ''' <summary>When True (the default), Save keeps the previous file as file.bak.</summary>
        <XmlIgnore()>
        Public Property BackupFile As Boolean = True

        Public Shared Function Restore(Of T As UserSettingsBase)(ByVal file As String) As T
            Dim ser As New XmlSerializer(GetType(T))
            Dim res As T
            Using fs As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
                res = DirectCast(ser.Deserialize(fs), T)
            End Using
            DirectCast(res, UserSettingsBase).mFile = file
            Return res
        End Function

        ''' <summary>Restores from the default file of the type (see DefaultFile).</summary>
        Public Shared Function Restore(Of T As UserSettingsBase)() As T
            Return Restore(Of T)(DefaultFile(GetType(T)))
        End Function

        ''' <summary>The user's settings folder of the program, file named after the type.</summary>
        Private Shared Function DefaultFile(ByVal type As Type) As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), App.Assembly, type.Name & ".xml")
        End Function

        Public Sub Save()
            Save(If(mFile, DefaultFile(Me.GetType())))
        End Sub

        Public Sub Save(ByVal file As String)
            Dim dir = Path.GetDirectoryName(Path.GetFullPath(file))
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            If BackupFile AndAlso IO.File.Exists(file) Then IO.File.Copy(file, file & ".bak", True)
            Dim ser As New XmlSerializer(Me.GetType())
            Using fs As New FileStream(file, FileMode.Create, FileAccess.Write)
                ser.Serialize(fs, Me)
            End Using
            mFile = file
        End Sub

    End Class

End Namespace
