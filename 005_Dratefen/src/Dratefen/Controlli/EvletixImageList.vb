' Builds a fixed catalog of small icons under string keys in the image list inherited from
' Marcom.Controlli.ImageListBase. All the work happens in the Initialize override: it first fixes
' the list's size and color format, then registers each icon with AddIcon. Images come from three
' sources: Icons, IconeApp and Res.CommonRes.
Namespace Dratefen.Controlli

    ''' <summary>
    ''' Some images are registered under more than one key, so consumers can choose between aliases
    ''' that show the same picture.
    ''' </summary>
    Public Class EvletixImageList
        Inherits Marcom.Controlli.ImageListBase

        ''' <summary>
        ''' The constructor adds nothing of its own; the list is filled only by the Initialize
        ''' override.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The three format settings come before any AddIcon call, so every icon added afterwards
        ''' is stored at 16 by 16 pixels in 32-bit color.
        ''' </summary>
        Protected Overrides Sub Initialize()
            ' Icons drawn at other sizes are scaled to 16 by 16 when they are added to the list.
            MyBase.ImageList.ImageSize = New Size(16, 16)
            MyBase.ImageList.ColorDepth = ColorDepth.Depth32Bit
            ' With 32-bit color, transparency comes from each icon's alpha channel, and
            ' Color.Transparent names no opaque color to mask out.
            MyBase.ImageList.TransparentColor = Color.Transparent
            ' Each key is the string a consumer uses to pick the image, so renaming a key here
            ' changes what callers must pass.
            MyBase.AddIcon("New", Icons.New_01)
            MyBase.AddIcon("Open", Icons.Open_01)
            MyBase.AddIcon("Save", Icons.Save_01)
            MyBase.AddIcon("SaveAll", Icons.Save_02)
            MyBase.AddIcon("SaveAs", Icons.Save_06)
            MyBase.AddIcon("Cut", Icons.Cut_02)
            MyBase.AddIcon("Paste", Icons.Paste_01)
            MyBase.AddIcon("Help", Icons.Help_06)
            MyBase.AddIcon("Exit", Icons.Exit_01)
            MyBase.AddIcon("DeleteBlack", Icons.Delete_01)
            MyBase.AddIcon("DeleteRed", Icons.Delete_02)
            MyBase.AddIcon("Info", Icons.Info_01)
            MyBase.AddIcon("Back", Icons.Back_02)
            MyBase.AddIcon("Forward", Icons.Forward_02)
            MyBase.AddIcon("BackRed", Icons.Back_03)
            MyBase.AddIcon("ForwardRed", Icons.Forward_03)
            MyBase.AddIcon("Connect", Icons.Connect_01)
            MyBase.AddIcon("Disconnect", Icons.Connect_02)
            MyBase.AddIcon("Close", Icons.Close_02)
            MyBase.AddIcon("Clipboard", Icons.Clipboard_01)
            ' Find_01 and Find_02 register the same Icons.Search_01 image; only Find_03 shows a
            ' different picture, Icons.Binocolo_02.
            MyBase.AddIcon("Find_01", Icons.Search_01)
            MyBase.AddIcon("Find_02", Icons.Search_01)
            MyBase.AddIcon("Find_03", Icons.Binocolo_02)
            MyBase.AddIcon("Refresh", Icons.Refresh_01)
            MyBase.AddIcon("Alto", IconeApp.Alto)
            MyBase.AddIcon("Basso", IconeApp.Basso)
            MyBase.AddIcon("Sinistra", IconeApp.Sinistra)
            MyBase.AddIcon("Dispositivo", IconeApp.Dispositivo)
            MyBase.AddIcon("Movicon", IconeApp.Movicon)
            MyBase.AddIcon("OpcServer", Res.CommonRes.IconOpcServer)
            MyBase.AddIcon("DataRecorder", Res.CommonRes.IconDataRecorder)
            MyBase.AddIcon("HtmlEditor", Res.CommonRes.IconWebFactory)
            MyBase.AddIcon("IconaApp", Res.CommonRes.IconEVLETIX)
            MyBase.AddIcon("Compila", Icons.Build_03)
            MyBase.AddIcon("Download", Icons.Download_01)
            MyBase.AddIcon("Copy", Icons.Copy_01)
            MyBase.AddIcon("Print_Preview", Icons.Print_Preview_01)
            MyBase.AddIcon("Print", Icons.Printer_01)
            MyBase.AddIcon("Property", Icons.Property_01)
            MyBase.AddIcon("Plus", Icons.Plus_01)
            MyBase.AddIcon("Minus", Icons.Minus_01)
            MyBase.AddIcon("Wizard", Icons.Wizard_01)
            MyBase.AddIcon("Options", Icons.Options_02)
            MyBase.AddIcon("Down", Icons.Down_05)
            MyBase.AddIcon("Up", Icons.Up_05)
            MyBase.AddIcon("Left", Icons.Left_01)
            MyBase.AddIcon("Right", Icons.Right_04)
            MyBase.AddIcon("DB_First", Icons.DB_First)
            MyBase.AddIcon("DB_Prev", Icons.DB_Prev)
            MyBase.AddIcon("DB_Next", Icons.DB_Next)
            MyBase.AddIcon("DB_Last", Icons.DB_Last)
            MyBase.AddIcon("DB_New", Icons.DB_New)
            MyBase.AddIcon("Zip", Icons.Box_02)
            MyBase.AddIcon("TrendViewer", Res.CommonRes.IconTrendViewer)
            MyBase.AddIcon("Codesys", IconeApp.Codesys)
            MyBase.AddIcon("Straton", IconeApp.Straton)
            MyBase.AddIcon("Import", IconeApp.Import)
            MyBase.AddIcon("Export", IconeApp.Export)
            MyBase.AddIcon("Stampa", Icons.Printer_02)
            MyBase.AddIcon("PrinterSetup", Icons.Print_Setup_01)
            MyBase.AddIcon("Settings_01", Icons.Settings_01)
            MyBase.AddIcon("Settings_02", Icons.Settings_02)
            MyBase.AddIcon("Options_01", Icons.Options_01)
            MyBase.AddIcon("Options_02", Icons.Options_02)
            MyBase.AddIcon("HelpBlue", Icons.Help_07)
            MyBase.AddIcon("Play", Icons.Play_02)
            MyBase.AddIcon("Pause", Icons.Pause_02)
            MyBase.AddIcon("Stop", Icons.Stop_02)
            MyBase.AddIcon("IconaDR", Res.CommonRes.IconDataRecorder)
            MyBase.AddIcon("Group", Icons.Group_01)
            MyBase.AddIcon("Grid", Icons.Select_Grid_01)
            MyBase.AddIcon("Chart", Icons.Chart_02)
            MyBase.AddIcon("USB", Icons.USB_02)
            MyBase.AddIcon("Report", Icons.Printer_19)
            MyBase.AddIcon("Scheduler", Icons.Calendar_05)
            MyBase.AddIcon("Calibration", Icons.Tools_05)
            MyBase.AddIcon("ProjectCodesys", IconeApp.ProjectCodesys)
            MyBase.AddIcon("ProjectStraton", IconeApp.ProjectStraton)
            MyBase.AddIcon("Canali", Icons.Canali)
            MyBase.AddIcon("Sort", Icons.Sort)
            MyBase.AddIcon("Network", Icons.Network_02)
            MyBase.AddIcon("Device", Icons.Device_09)
            MyBase.AddIcon("Memory", Icons.Memory_02)
            MyBase.AddIcon("Connect2", Icons.Connect_01)
            MyBase.AddIcon("Disconnect2", Icons.Connect_02)
            MyBase.AddIcon("Command", Icons.Command_01)
            MyBase.AddIcon("Info2", Icons.Info_02)
            ' Four colored squares stand for connection states: blue for Disconnesso, green for
            ' Connesso, red for Errore and yellow for Indefinito.
            MyBase.AddIcon("Disconnesso", Icons.Quadrato_Blu)
            MyBase.AddIcon("Connesso", Icons.Quadrato_Verde)
            MyBase.AddIcon("Errore", Icons.Quadrato_Rosso)
            MyBase.AddIcon("Indefinito", Icons.Quadrato_Giallo)
            MyBase.AddIcon("Scale", Icons.Scale_01)
            ' The final two entries add the Italiano and Inglese images, registered last like
            ' every other icon in this method.
            MyBase.AddIcon("Italiano", Icons.Italiano)
            MyBase.AddIcon("Inglese", Icons.Inglese)
        End Sub

    End Class

End Namespace
