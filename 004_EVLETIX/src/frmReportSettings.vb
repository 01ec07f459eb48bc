' Dialog for editing report print settings: the constructor stores the mode and settings, then
' loads them into the controls, and OK writes the controls back through salvaImpostazioniAttuali
' before closing. The Settings property then exposes the edited mSettings to the caller. Chart
' types and printed elements are flag values, read with bitwise And and rebuilt with Or. A
' PrintDocument links the printer settings to the ps control, so ps.PrinterSettings is the value
' that gets saved.
Imports Landador.Extensions

''' <summary>
''' Dialog di selezione delle impostazioni di stampa dei report. 
''' </summary>
Public Class frmReportSettings
	''' <summary>
	''' When True, the date pickers keep their designer state and the channel label keeps the loaded
	''' count instead of following the list selection.
	''' </summary>
	Private mFromTV As Boolean
	Private mSettings As ReportSettings

	''' <summary>
	''' Crea un istanza e carica le <paramref name="settings"/> date come input
	''' </summary>
	''' <param name="settings">Le <c>ReportSettings</c> da caricare</param>
	''' <param name="fromTrendViewer">Vero se l'intervallo orario è già selezionato</param>
	Public Sub New(ByVal settings As ReportSettings, ByVal fromTrendViewer As Boolean)
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		mFromTV = fromTrendViewer
		'Se è da TV allora basta rifrescare
		If fromTrendViewer = False Then          'Se la configurazione arriva da Db allora dovrò settare i nuovi intervalli
			'La maschera è stata aperta da DB
			Me.startDate.Enabled = True
			Me.endDate.Enabled = True
		End If
		mSettings = settings
		caricaImpostazioniPresenti()
	End Sub


	''' <summary>
	''' Carica le impostazioni passate come parametro per mostrare gli attuali parametri scelti dall'utente
	''' </summary>
	Private Sub caricaImpostazioniPresenti()
		Dim impostazioni As ReportSettings = mSettings
		'setta il logo dell'azienda se presente
		If impostazioni.LogoAzienda IsNot Nothing Then
			pbLogo.Image = impostazioni.LogoAzienda
		End If
		txtNomeAzienda.Text = impostazioni.NomeAzienda

		' Counts the channels added to the list. The loop stops at the first Nothing, so
		' {"A","B",Nothing,"C"} shows two channels and a count of 2.
		Dim canaliSelected As Integer = 0
		For Each canale As String In impostazioni.ListaPenne
			If canale IsNot Nothing Then
				lbCanali.Items.Add(canale)
				canaliSelected += 1
			Else
				Exit For
			End If
		Next
		lblCanali.Text = canaliSelected

		startDate.Value = impostazioni.DataIniziale
		endDate.Value = impostazioni.DataFinale

		' Each checkbox tests one flag bit: it is checked only if the bit is set in the combined
		' value.
		chkLineaContinua.Checked = (impostazioni.Grafico And ReportSettings.TipoGrafico.LineaContinua) <> 0
		chkIstogramma.Checked = (impostazioni.Grafico And ReportSettings.TipoGrafico.Istogramma) <> 0
		chkGrafico.Checked = (impostazioni.StampaElementi And ReportSettings.Elementi.Grafico) <> 0
		' The chart type group is enabled only while the chart element is checked, here and again
		' in chkGrafico_CheckedChanged.
		gbTipoGrafico.Enabled = chkGrafico.Checked

		chkTabella.Checked = (impostazioni.StampaElementi And ReportSettings.Elementi.Tabella) <> 0
		chkAllarmi.Checked = (impostazioni.StampaElementi And ReportSettings.Elementi.Allarmi) <> 0
		' ps receives the printer settings through a PrintDocument, and salvaImpostazioniAttuali
		' later reads them back from ps.PrinterSettings.
		Dim p As Printing.PrintDocument = New Printing.PrintDocument
		p.PrinterSettings = impostazioni.SettingsStampante
		ps.Document = p
	End Sub

	Private Sub chkGrafico_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGrafico.CheckedChanged
		gbTipoGrafico.Enabled = chkGrafico.Checked
	End Sub

#Region "Assegnazione Logo Immagine"
	Private Sub btnLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogo.Click
		If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
			Try
				Dim img As Drawing.Image = Drawing.Image.FromFile(ofd.FileName)
				' An oversized image is disposed and set to Nothing, so the assignment below
				' clears the picture box and the message reports the size limits.
				If img.Width > MAX_IMAGE_WIDTH Or img.Height > MAX_IMAGE_HEIGHT Then
					img.Dispose()
					img = Nothing
					MsgBox(TestiLoc.LogoTroppoGrande.FormatWith(MAX_IMAGE_WIDTH, MAX_IMAGE_HEIGHT))
				End If
				pbLogo.Image = img
			Catch ex As Exception
				MsgBox(TestiLoc.ErorreCaricamentoImmagine)
			End Try
		End If
	End Sub
#End Region

#Region "Click Bottoni OK / Cancel"
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Saving comes before setting DialogResult, because setting DialogResult closes the modal
		' dialog.
		salvaImpostazioniAttuali()
		Me.DialogResult = Windows.Forms.DialogResult.OK
	End Sub

	Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
	End Sub
#End Region

#Region "Metodi Setting della Stampante"
	Private Sub btnPrinterSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinterSettings.Click
		Using frmSett As frmStampante = New frmStampante(mSettings.SettingsStampante)
			If frmSett.ShowDialog() = Windows.Forms.DialogResult.OK Then
				' Only ps is updated here; the new printer settings reach mSettings when OK saves.
				ps.PrinterSettings = frmSett.Settings
			End If
		End Using
	End Sub

#End Region

#Region "Metodi di pulsante Logo"
	Private Sub btnRemoveImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveImg.Click
		pbLogo.Image = Nothing
	End Sub
#End Region


	Private Sub salvaImpostazioniAttuali()
		Dim impostazioni As ReportSettings = mSettings
		impostazioni.LogoAzienda = pbLogo.Image
		impostazioni.NomeAzienda = txtNomeAzienda.Text

		impostazioni.DataIniziale = startDate.Value
		impostazioni.DataFinale = endDate.Value

		' Resetting to Nessuno before the Or steps ensures that unchecked boxes clear their bits.
		' For example, checking only Istogramma yields exactly the Istogramma flag.
		impostazioni.Grafico = ReportSettings.TipoGrafico.Nessuno
		If chkLineaContinua.Checked Then impostazioni.Grafico = impostazioni.Grafico Or ReportSettings.TipoGrafico.LineaContinua
		If chkIstogramma.Checked Then impostazioni.Grafico = impostazioni.Grafico Or ReportSettings.TipoGrafico.Istogramma

		' The elements value is rebuilt in the same way, starting from Niente.
		impostazioni.StampaElementi = ReportSettings.Elementi.Niente
		If chkGrafico.Checked Then impostazioni.StampaElementi = impostazioni.StampaElementi Or ReportSettings.Elementi.Grafico
		If chkTabella.Checked Then impostazioni.StampaElementi = impostazioni.StampaElementi Or ReportSettings.Elementi.Tabella
		If chkAllarmi.Checked Then impostazioni.StampaElementi = impostazioni.StampaElementi Or ReportSettings.Elementi.Allarmi

		impostazioni.SettingsStampante = ps.PrinterSettings
	End Sub

	Public ReadOnly Property Settings As ReportSettings
		Get
			Return mSettings
		End Get
	End Property

	Private Sub lbCanali_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbCanali.SelectedIndexChanged
		' When opened from the database, the label shows how many channels are selected, not how
		' many were loaded.
		If Not mFromTV Then lblCanali.Text = lbCanali.SelectedItems.Count
	End Sub

End Class
