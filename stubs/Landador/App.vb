' Stand-in for the maker's framework: the application's identity (Configurazione.App), file names beside it and the help viewer.
Imports System.IO
Imports System.Reflection

Namespace Landador.Configurazione

    ''' <summary>Extensions of the files that sit beside the executable (GetFileApp).</summary>
    Public Enum Estensioni
        ''' <summary>The help file: a plain HTML page, &lt;program&gt;.htm.</summary>
        hlp
        ''' <summary>The same help file, under the name 004 uses.</summary>
        Help
    End Enum

    ''' <summary>
    ''' What the running program is: read from the entry assembly's name, attributes and version.
    ''' </summary>
    Public Class App

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' The program: the entry assembly, or, when a host (e.g. a test runner) loaded the program
        ''' into its own domain, the loaded assembly with an entry point in the domain's folder.
        ''' </summary>
        Private Shared ReadOnly Property Asm As Assembly
            Get
                Dim a = System.Reflection.Assembly.GetEntryAssembly()
                If a IsNot Nothing Then Return a
                Dim baseDir = AppDomain.CurrentDomain.BaseDirectory
                For Each l In AppDomain.CurrentDomain.GetAssemblies()
                    If l.IsDynamic OrElse l.EntryPoint Is Nothing Then Continue For
                    If IO.Path.GetDirectoryName(l.Location).TrimEnd(IO.Path.DirectorySeparatorChar) = baseDir.TrimEnd(IO.Path.DirectorySeparatorChar) Then Return l
                Next
                Return GetType(App).Assembly
            End Get
        End Property

        Private Shared Function attr(Of T As Attribute)() As T
            Return CType(Attribute.GetCustomAttribute(Asm, GetType(T)), T)
        End Function

        ''' <summary>Name of the program's assembly (e.g. DR, TrendViewer).</summary>
        Public Shared ReadOnly Property Assembly As String
            Get
                Return Asm.GetName().Name
            End Get
        End Property

        ''' <summary>Folder of the executable, ending with a separator.</summary>
        Public Shared ReadOnly Property Directory As String
            Get
                Dim d = AppDomain.CurrentDomain.BaseDirectory
                If Not d.EndsWith(IO.Path.DirectorySeparatorChar) Then d &= IO.Path.DirectorySeparatorChar
                Return d
            End Get
        End Property

        ''' <summary>Full path of the executable file.</summary>
        Public Shared ReadOnly Property Path As String
            Get
                Return Asm.Location
            End Get
        End Property

        ''' <summary>The file named like the program with the given extension, beside the executable.</summary>
        Public Shared Function GetFileApp(ByVal estensione As Estensioni) As String
            Dim ext As String
            Select Case estensione
                Case Estensioni.hlp, Estensioni.Help : ext = ".htm"
                Case Else : ext = "." & estensione.ToString
            End Select
            Return Directory & Assembly & ext
        End Function

        Public Shared ReadOnly Property Nome As String
            Get
                Dim a = attr(Of AssemblyTitleAttribute)()
                If a IsNot Nothing AndAlso a.Title.Length > 0 Then Return a.Title
                Return Assembly
            End Get
        End Property

        Public Shared ReadOnly Property Descrizione As String
            Get
                Dim a = attr(Of AssemblyDescriptionAttribute)()
                If a IsNot Nothing AndAlso a.Description.Length > 0 Then Return a.Description
                Return Nome
            End Get
        End Property

        Public Shared ReadOnly Property Azienda As String
            Get
                Dim a = attr(Of AssemblyCompanyAttribute)()
                Return If(a Is Nothing, String.Empty, a.Company)
            End Get
        End Property

        Public Shared ReadOnly Property Copyright As String
            Get
                Dim a = attr(Of AssemblyCopyrightAttribute)()
                Return If(a Is Nothing, String.Empty, a.Copyright)
            End Get
        End Property

        Public Shared ReadOnly Property GUID As Guid
            Get
                Dim a = attr(Of System.Runtime.InteropServices.GuidAttribute)()
                Return If(a Is Nothing, Guid.Empty, New Guid(a.Value))
            End Get
        End Property

        Private Shared ReadOnly Property Versione As Version
            Get
                Return Asm.GetName().Version
            End Get
        End Property

        Public Shared ReadOnly Property VersioneMaggiore As Integer
            Get
                Return Versione.Major
            End Get
        End Property

        Public Shared ReadOnly Property VersioneMinore As Integer
            Get
                Return Versione.Minor
            End Get
        End Property

        ''' <summary>Build number: above zero marks a beta.</summary>
        Public Shared ReadOnly Property Build As Integer
            Get
                Return Math.Max(Versione.Build, 0)
            End Get
        End Property

        ''' <summary>"major.minor", as shown in the about box.</summary>
        Public Shared ReadOnly Property VersioneFormattata As String
            Get
                Return Versione.Major & "." & Versione.Minor
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Opens a help file with the machine's viewer (xdg-open); a topic page found beside the help
    ''' file is opened instead of the file itself. Nothing happens when there is no file or no viewer.
    ''' </summary>
    Public Class HTMLHelp

        Private ReadOnly mFile As String

        Public Sub New(ByVal helpFile As String)
            mFile = helpFile
        End Sub

        Public Sub VisualizzaTopic(ByVal topic As String, ByVal owner As Object)
            Dim target As String = mFile
            If Not String.IsNullOrEmpty(topic) AndAlso Not String.IsNullOrEmpty(mFile) Then
                Dim page = IO.Path.Combine(IO.Path.GetDirectoryName(mFile), topic.Replace("\"c, "/"c))
                If File.Exists(page) Then target = page
            End If
            open(target)
        End Sub

        Public Sub VisulizzaIndex(ByVal index As String, ByVal owner As Object)
            open(mFile)
        End Sub

        Private Shared Sub open(ByVal target As String)
            If String.IsNullOrEmpty(target) OrElse Not File.Exists(target) Then Return
            Try
                Process.Start(New ProcessStartInfo("xdg-open", """" & target & """") With {.UseShellExecute = False})
            Catch ex As Exception
                ' no viewer on this machine
            End Try
        End Sub

    End Class

End Namespace

Namespace Marcom.Configurazione

    Public Class App
        Inherits Landador.Configurazione.App

        Protected Sub New()
        End Sub
    End Class

End Namespace
