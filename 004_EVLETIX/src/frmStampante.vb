' A dialog that lets the user choose an installed printer and a colour or black-and-white mode. It
' edits the PrinterSettings object passed to the constructor through the same reference, which the
' Settings property returns, so the caller reads the choices from it after OK.
Imports System.Drawing.Printing

Public Class frmStampante
    Private psd As PrintDialog
    Private _settings As PrinterSettings
    Private initialize As Boolean = True
    Public ReadOnly Property Settings As PrinterSettings
        Get
            Return _settings
        End Get
    End Property
    Public Sub New(ByVal printSet As PrinterSettings)

        InitializeComponent()
        psd = New PrintDialog()
        'inizializzo le settings della stampante
        psd.PrinterSettings = printSet
        _settings = printSet
        initialize = False
        init()
    End Sub

    Private Sub init()
        'effettuo il popoloamento della combo delle stampanti
        Dim stampante As String
        For Each stampante In PrinterSettings.InstalledPrinters
            cbStampante.Items.Add(stampante)
        Next
        'attivo i controlli solo se ci sono stampanti
        If cbStampante.Items.Count > 0 Then
            ' Setting Text to the current printer name selects the matching entry in the list.
            cbStampante.Text = _settings.PrinterName
            rbColori.Checked = _settings.DefaultPageSettings.Color
            rbBW.Checked = Not _settings.DefaultPageSettings.Color
        Else
            ' With no installed printers, only Cancel remains usable.
            cbStampante.Enabled = False
            gbModo.Enabled = False
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cbStampante_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStampante.SelectedIndexChanged
        If Not initialize Then
            'gestico il cambio di stampante di default
            _settings.PrinterName = cbStampante.SelectedItem.ToString()
        End If
    End Sub

    Private Sub rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbColori.CheckedChanged, rbBW.CheckedChanged
        If Not initialize Then
            ' Handles both radio buttons; Color becomes True only when Colori is checked and BW is
            ' not.
            _settings.DefaultPageSettings.Color = (rbColori.Checked AndAlso Not rbBW.Checked)
        End If
    End Sub
End Class
