''' <summary>
''' Lets the user edit the shared Setting object: Load copies it into the controls, and apply copies
''' the controls back and writes only the language to the FileLingua INI file. OK applies then
''' closes, Apply applies and stays open, and Cancel just closes, dropping changes made since the
''' last apply. Chart colours wait in the two labels' BackColor until applied.
''' </summary>
Friend Class frmOpzioni

	Private Const chLanguage As String = "Language"
	Private Const sezSettings As String = "Settings"

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		cmbLingua.Items.Add("Italiano (Italian)")
		cmbLingua.Items.Add("English")
	End Sub

	Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.Icon = Res.CommonRes.IconDataRecorder

		Dim ogg As Settings = Setting

		' The list filled in New holds Italiano (0) and English (1); any other saved language runs
		' in Italian (see setLanguage), so it shows as Italiano.
		cmbLingua.SelectedIndex = If(ogg.Language = Languages.English, 1, 0)
		txtAutoUpdate.Value = ogg.AutoUpdateSeconds
		lblChartBackColor.BackColor = Color.FromArgb(ogg.ChartBackColor)
		lblChartForeColor.BackColor = Color.FromArgb(ogg.ChartForeColor)
		chkShowMinMax.Checked = ogg.ShowMinMax

	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		apply()

		Me.Close()
	End Sub

	Private Sub btnApplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplica.Click
		apply()
	End Sub

	Private Sub apply()

		Dim ogg As Settings = Setting
		' The list index is stored as the language itself, so the item order set in New must match
		' what Load expects (English at index 1).
		ogg.Language = cmbLingua.SelectedIndex
		ogg.AutoUpdateSeconds = Decimal.ToInt32(txtAutoUpdate.Value)
		ogg.ChartBackColor = lblChartBackColor.BackColor.ToArgb
		ogg.ChartForeColor = lblChartForeColor.BackColor.ToArgb
		ogg.ShowMinMax = chkShowMinMax.Checked

		Dim ini As New Landador.Configurazione.INI
		ini.Sezione = sezSettings

		' Reads back from Setting, just updated above; the other options are kept only in memory
		' here.
		ini.ScriviChiave(chLanguage, Setting.Language.ToString)

		ini.SaveFile(FileLingua)

	End Sub

	Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
	End Sub

	''' <summary>
	''' Serves both colour labels; cancelling the dialog leaves the label, and so the pending
	''' colour, unchanged.
	''' </summary>
	Private Sub lblChartBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblChartBackColor.Click, lblChartForeColor.Click
		Using col As New ColorDialog
			Dim lbl As Label = sender
			col.Color = lbl.BackColor
			If col.ShowDialog = Windows.Forms.DialogResult.OK Then
				lbl.BackColor = col.Color
			End If
		End Using
	End Sub

End Class
