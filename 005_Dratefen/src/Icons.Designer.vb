<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Icons
	
	Private Shared resourceMan As Global.System.Resources.ResourceManager
	
	Private Shared resourceCulture As Global.System.Globalization.CultureInfo
	
	Friend Sub New()
		MyBase.New
	End Sub
	
	<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
	Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
		Get
			If Object.ReferenceEquals(resourceMan, Nothing) Then
				Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Icons", GetType(Icons).Assembly)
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
	
	Public Shared ReadOnly Property Back_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Back_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Back_03() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Back_03", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Binocolo_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Binocolo_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Box_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Box_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property BringToFront_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("BringToFront_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Build_03() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Build_03", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Calendar_05() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Calendar_05", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Canali() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Canali", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Card_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Card_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Cechio_Verde() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Cechio_Verde", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Chart_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Chart_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Clipboard_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Clipboard_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Close_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Close_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Close_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Close_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Command_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Command_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Connect_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Connect_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Connect_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Connect_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Copy_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Copy_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Copy_04() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Copy_04", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Copy_05() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Copy_05", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Cut_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Cut_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Cut_04() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Cut_04", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property DB_First() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("DB_First", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property DB_Last() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("DB_Last", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property DB_New() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("DB_New", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property DB_Next() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("DB_Next", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property DB_Prev() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("DB_Prev", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Delete_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Delete_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Delete_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Delete_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Device_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Device_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Device_09() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Device_09", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Down_05() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Down_05", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Download_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Download_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Download_03() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Download_03", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Exit_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Exit_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property FolderClosed_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("FolderClosed_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property FolderNew_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("FolderNew_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Forward_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Forward_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Forward_03() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Forward_03", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Grayed_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Grayed_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Group_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Group_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Help_06() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Help_06", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Help_07() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Help_07", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Info_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Info_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Info_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Info_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Inglese() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Inglese", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Inifile_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Inifile_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Italiano() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Italiano", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Left_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Left_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Memory_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Memory_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Memory_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Memory_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Minus_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Minus_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Network_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Network_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property New_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("New_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Open_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Open_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Open_04() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Open_04", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Options_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Options_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Options_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Options_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Options_03() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Options_03", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Paste_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Paste_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Paste_03() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Paste_03", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Pause_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Pause_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Play_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Play_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Plus_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Plus_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Print_Preview_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Print_Preview_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Print_Setup_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Print_Setup_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Printer_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Printer_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Printer_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Printer_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Printer_19() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Printer_19", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Property_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Property_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Quadrato_Blu() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Quadrato_Blu", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Quadrato_Giallo() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Quadrato_Giallo", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Quadrato_Rosso() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Quadrato_Rosso", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Quadrato_Verde() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Quadrato_Verde", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Ras_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Ras_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Ras_05() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Ras_05", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Redo_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Redo_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Refresh_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Refresh_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Right_04() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Right_04", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Save_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Save_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Save_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Save_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Save_06() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Save_06", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Save_09() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Save_09", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Save_10() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Save_10", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Scale_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Scale_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Search_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Search_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Select_Grid_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Select_Grid_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property SendToBack_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("SendToBack_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Settings_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Settings_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Settings_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Settings_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Sort() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Sort", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Stop_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Stop_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Text_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Text_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Tools_05() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Tools_05", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Unchecked_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Unchecked_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Undo_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Undo_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Up_05() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Up_05", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property USB_02() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("USB_02", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
	
	Public Shared ReadOnly Property Wizard_01() As System.Drawing.Icon
		Get
			Dim obj As Object = ResourceManager.GetObject("Wizard_01", resourceCulture)
			Return CType(obj,System.Drawing.Icon)
		End Get
	End Property
End Class
