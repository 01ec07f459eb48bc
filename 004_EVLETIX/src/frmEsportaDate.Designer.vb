<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsportaDate
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsportaDate))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.chkSelezionaDate = New System.Windows.Forms.CheckBox
        Me.gbDataIniziale = New Marcom.Controlli.GroupBoxEx
        Me.dtpTimeStart = New System.Windows.Forms.DateTimePicker
        Me.dtpDateStart = New System.Windows.Forms.DateTimePicker
        Me.gbDataFinale = New Marcom.Controlli.GroupBoxEx
        Me.dtpTimeEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpDateEnd = New System.Windows.Forms.DateTimePicker
        Me.gbDataIniziale.SuspendLayout()
        Me.gbDataFinale.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'chkSelezionaDate
        '
        resources.ApplyResources(Me.chkSelezionaDate, "chkSelezionaDate")
        Me.chkSelezionaDate.Name = "chkSelezionaDate"
        Me.chkSelezionaDate.UseVisualStyleBackColor = True
        '
        'gbDataIniziale
        '
        Me.gbDataIniziale.Controls.Add(Me.dtpTimeStart)
        Me.gbDataIniziale.Controls.Add(Me.dtpDateStart)
        resources.ApplyResources(Me.gbDataIniziale, "gbDataIniziale")
        Me.gbDataIniziale.Name = "gbDataIniziale"
        Me.gbDataIniziale.TabStop = False
        '
        'dtpTimeStart
        '
        resources.ApplyResources(Me.dtpTimeStart, "dtpTimeStart")
        Me.dtpTimeStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeStart.Name = "dtpTimeStart"
        Me.dtpTimeStart.ShowUpDown = True
        Me.dtpTimeStart.Value = New Date(2006, 4, 10, 0, 0, 0, 0)
        '
        'dtpDateStart
        '
        resources.ApplyResources(Me.dtpDateStart, "dtpDateStart")
        Me.dtpDateStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateStart.Name = "dtpDateStart"
        Me.dtpDateStart.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'gbDataFinale
        '
        Me.gbDataFinale.Controls.Add(Me.dtpTimeEnd)
        Me.gbDataFinale.Controls.Add(Me.dtpDateEnd)
        resources.ApplyResources(Me.gbDataFinale, "gbDataFinale")
        Me.gbDataFinale.Name = "gbDataFinale"
        Me.gbDataFinale.TabStop = False
        '
        'dtpTimeEnd
        '
        resources.ApplyResources(Me.dtpTimeEnd, "dtpTimeEnd")
        Me.dtpTimeEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeEnd.Name = "dtpTimeEnd"
        Me.dtpTimeEnd.ShowUpDown = True
        Me.dtpTimeEnd.Value = New Date(2006, 4, 10, 0, 0, 0, 0)
        '
        'dtpDateEnd
        '
        resources.ApplyResources(Me.dtpDateEnd, "dtpDateEnd")
        Me.dtpDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateEnd.Name = "dtpDateEnd"
        Me.dtpDateEnd.Value = New Date(9998, 12, 31, 0, 0, 0, 0)
        '
        'frmEsportaDate
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.gbDataFinale)
        Me.Controls.Add(Me.gbDataIniziale)
        Me.Controls.Add(Me.chkSelezionaDate)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEsportaDate"
        Me.ShowInTaskbar = False
        Me.gbDataIniziale.ResumeLayout(False)
        Me.gbDataFinale.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkSelezionaDate As System.Windows.Forms.CheckBox
    Friend WithEvents gbDataIniziale As Marcom.Controlli.GroupBoxEx
    Private WithEvents dtpTimeStart As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpDateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbDataFinale As Marcom.Controlli.GroupBoxEx
    Private WithEvents dtpTimeEnd As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpDateEnd As System.Windows.Forms.DateTimePicker
End Class
