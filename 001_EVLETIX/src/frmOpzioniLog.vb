' Options dialog for choosing which log categories are shown in the list view and which are
' written to file, plus the interface language and a projects folder. The constructor takes both
' option objects from the given Log, Load copies them into the checkboxes, and Apply writes the
' checkboxes back and hands the objects to the Log again. OK applies and closes; Cancel only
' closes, so changes already applied stay in effect.
Imports Landador.McLog
Imports Landador.Configurazione

Friend Class frmOpzioniLog

    Private mOpzioniLogFile As OpzioniLog
    Private mOpzioniLogLV As OpzioniLog
    Private mLog As Log
    Private Const chLanguage As String = "Language"
    Private Const sezSettings As String = "Settings"

    Public Sub New(ByVal Log As Log)
        InitializeComponent()
        cmbLingua.Items.Add("Italiano (Italian)")
        cmbLingua.Items.Add("English")
        ' Items are added in order, so index 0 is Italian and 1 is English; a stored Language
        ' outside that range makes the ComboBox throw here.
        cmbLingua.SelectedIndex = Setting.Language
        mLog = Log
        mOpzioniLogFile = Log.OpzioniLogFile
        mOpzioniLogLV = Log.OpzioniLogLV
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The Apply handler ignores its arguments, so passing Nothing is harmless.
        btnApplica_Click(Nothing, Nothing)
        Me.Close()
    End Sub

    Private Sub btnApplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplica.Click
        mOpzioniLogLV.Avviso = chkVisAvvisi.Checked
        mOpzioniLogLV.Dati = chkVisDati.Checked
        mOpzioniLogLV.Errore = chkVisErrori.Checked
        mOpzioniLogLV.Trace = chkVisTrace.Checked
        mOpzioniLogLV.Exception = chkVisException.Checked
        mOpzioniLogLV.Info = chkVisInfo.Checked
        ' The edited options are written back to the Log through its property rather than only
        ' mutated in place.
        mLog.OpzioniLogLV = mOpzioniLogLV

        mOpzioniLogFile.Avviso = chkLogAvvisi.Checked
        mOpzioniLogFile.Dati = chkLogDati.Checked
        mOpzioniLogFile.Errore = chkLogErrori.Checked
        mOpzioniLogFile.Trace = chkLogTrace.Checked
        mOpzioniLogFile.Exception = chkLogException.Checked
        mOpzioniLogFile.Info = chkLogInfo.Checked
        mLog.OpzioniLogFile = mOpzioniLogFile

        ' Only the language is saved to the INI file, as its index text (for example "1" for
        ' English); the projects folder is kept in Setting alone.
        Setting.Language = cmbLingua.SelectedIndex
        Setting.CartellaProgetti = lblCartellaProgetti.Text
        Dim iniSettings As New INI
        iniSettings.Sezione() = sezSettings
        iniSettings.ScriviChiave(chLanguage, Setting.Language.ToString)
        iniSettings.SaveFile(FileLingua)
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconDataRecorder

        chkVisAvvisi.Checked = mOpzioniLogLV.Avviso
        chkVisDati.Checked = mOpzioniLogLV.Dati
        chkVisErrori.Checked = mOpzioniLogLV.Errore
        chkVisTrace.Checked = mOpzioniLogLV.Trace
        chkVisException.Checked = mOpzioniLogLV.Exception
        chkVisInfo.Checked = mOpzioniLogLV.Info

        chkLogAvvisi.Checked = mOpzioniLogFile.Avviso
        chkLogDati.Checked = mOpzioniLogFile.Dati
        chkLogErrori.Checked = mOpzioniLogFile.Errore
        chkLogTrace.Checked = mOpzioniLogFile.Trace
        chkLogException.Checked = mOpzioniLogFile.Exception
        chkLogInfo.Checked = mOpzioniLogFile.Info

        lblCartellaProgetti.Text = Setting.CartellaProgetti
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    End Sub

    Private Sub btnCartellaProgetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCartellaProgetti.Click
        Using fVis As New FolderBrowserDialog

            With fVis
                .Description = grpCartella.Text
                ' The dialog opens on the current label path; if it is cancelled the label is
                ' unchanged, and the new folder reaches Setting only on Apply or OK.
                .SelectedPath = lblCartellaProgetti.Text
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    lblCartellaProgetti.Text = .SelectedPath
                End If
            End With
        End Using
    End Sub

End Class
