Option Strict On
Option Explicit On


Namespace Res
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
Public Class CommonRes

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CommonRes", GetType(CommonRes).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Public Shared ReadOnly Property CompanyCopyright() As String
        Get
            Return ResourceManager.GetString("CompanyCopyright", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property CompanyEmail() As String
        Get
            Return ResourceManager.GetString("CompanyEmail", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property CompanyFullName() As String
        Get
            Return ResourceManager.GetString("CompanyFullName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property CompanyName() As String
        Get
            Return ResourceManager.GetString("CompanyName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property CompanyWEB() As String
        Get
            Return ResourceManager.GetString("CompanyWEB", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconAzienda() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconAzienda", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconConsole() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconConsole", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconDataRecorder() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconDataRecorder", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconOpcServer() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconOpcServer", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconTrendViewer() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconTrendViewer", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconWebFactory() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconWebFactory", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile a (Icona).
    '''</summary>
    Public Shared ReadOnly Property IconEVLETIX() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IconEVLETIX", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    Public Shared ReadOnly Property Info1() As String
        Get
            Return ResourceManager.GetString("Info1", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoAboutConsole() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoAboutConsole", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoAboutDataRecorder() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoAboutDataRecorder", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoAboutOpcDaServer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoAboutOpcDaServer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoAboutOpcUaServer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoAboutOpcUaServer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoAboutTrendViewer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoAboutTrendViewer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoAboutEVLETIX() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoAboutEVLETIX", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property LogoApplet() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LogoApplet", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_AppDataFolder() As String
        Get
            Return ResourceManager.GetString("EVLETIX_AppDataFolder", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_EXT() As String
        Get
            Return ResourceManager.GetString("EVLETIX_EXT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_EXT_DR() As String
        Get
            Return ResourceManager.GetString("EVLETIX_EXT_DR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_ID() As String
        Get
            Return ResourceManager.GetString("EVLETIX_ID", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_Name() As String
        Get
            Return ResourceManager.GetString("EVLETIX_Name", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_ProjectTypeName() As String
        Get
            Return ResourceManager.GetString("EVLETIX_ProjectTypeName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIX_Version() As String
        Get
            Return ResourceManager.GetString("EVLETIX_Version", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property EVLETIXFileName() As String
        Get
            Return ResourceManager.GetString("EVLETIXFileName", resourceCulture)
        End Get
    End Property
End Class
End Namespace
