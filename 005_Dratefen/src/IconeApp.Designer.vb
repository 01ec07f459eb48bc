<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class IconeApp
	
	Private Shared resourceMan As Global.System.Resources.ResourceManager
	
	Private Shared resourceCulture As Global.System.Globalization.CultureInfo
	
	Friend Sub New()
		MyBase.New
	End Sub
	
	<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
	Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
		Get
			If Object.ReferenceEquals(resourceMan, Nothing) Then
				Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("IconeApp", GetType(IconeApp).Assembly)
				resourceMan = temp
			End If
			Return resourceMan
		End Get
	End Property
	
	<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
	Public Shared Property Culture() As Global.System.Globalization.CultureInfo
		Get
			Return resourceCulture
		End Get
		Set
			resourceCulture = value
		End Set
	End Property
	
	Public Shared ReadOnly Property Alto() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Alto", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Basso() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Basso", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Codesys() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Codesys", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Dispositivo() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Dispositivo", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Export() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Export", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Import() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Import", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Link() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Link", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Movicon() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Movicon", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property ProjectCodesys() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("ProjectCodesys", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property ProjectStraton() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("ProjectStraton", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Sinistra() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Sinistra", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Straton() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Straton", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
End Class
