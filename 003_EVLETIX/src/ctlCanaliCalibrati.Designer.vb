<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCanaliCalibrati
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblCalibrazioni As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bp As Marcom.Controlli.PanelEx

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlCanaliCalibrati))
        Me.grd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.DataRecDS1 = New EVLETIX.DataRec.DataRecDS()
        Me.lblCalibrazioni = New System.Windows.Forms.Label()
        Me.bp = New Marcom.Controlli.PanelEx()
        Me.btnAzzeraCalibrazione = New System.Windows.Forms.Button()
        Me.btnReimpostaTag = New System.Windows.Forms.Button()
        Me.btnCalibExport = New System.Windows.Forms.Button()
        Me.btnCalibImport = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.EvletixImageList = New Dratefen.Controlli.EvletixImageList()
        Me.chkExportSelectAll = New System.Windows.Forms.CheckBox()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataRecDS1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.grd, "grd")
        Me.grd.AutoGenerateColumns = False
        Me.grd.DataMember = "Channels"
        Me.grd.DataSource = Me.DataRecDS1
        Me.grd.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.grd.ExtendLastCol = True
        Me.grd.Name = "grd"
        Me.grd.Rows.Count = 1
        Me.grd.Rows.DefaultSize = 16
        Me.grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grd.StyleInfo = resources.GetString("grd.StyleInfo")
        '
        'DataRecDS1
        '
        Me.DataRecDS1.DataSetName = "DataRecDS"
        Me.DataRecDS1.Locale = New System.Globalization.CultureInfo("it-IT")
        Me.DataRecDS1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblCalibrazioni
        '
        resources.ApplyResources(Me.lblCalibrazioni, "lblCalibrazioni")
        Me.lblCalibrazioni.BackColor = System.Drawing.Color.Transparent
        Me.lblCalibrazioni.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCalibrazioni.Name = "lblCalibrazioni"
        '
        'bp
        '
        Me.bp.Controls.Add(Me.chkExportSelectAll)
        Me.bp.Controls.Add(Me.btnAzzeraCalibrazione)
        Me.bp.Controls.Add(Me.btnReimpostaTag)
        Me.bp.Controls.Add(Me.btnCalibExport)
        Me.bp.Controls.Add(Me.btnCalibImport)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.lblCalibrazioni)
        Me.bp.Controls.Add(Me.grd)
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'btnAzzeraCalibrazione
        '
        resources.ApplyResources(Me.btnAzzeraCalibrazione, "btnAzzeraCalibrazione")
        Me.btnAzzeraCalibrazione.BackColor = System.Drawing.Color.Lavender
        Me.btnAzzeraCalibrazione.Name = "btnAzzeraCalibrazione"
        Me.btnAzzeraCalibrazione.UseVisualStyleBackColor = True
        '
        'btnReimpostaTag
        '
        resources.ApplyResources(Me.btnReimpostaTag, "btnReimpostaTag")
        Me.btnReimpostaTag.BackColor = System.Drawing.Color.Lavender
        Me.btnReimpostaTag.Name = "btnReimpostaTag"
        Me.btnReimpostaTag.UseVisualStyleBackColor = True
        '
        'btnCalibExport
        '
        resources.ApplyResources(Me.btnCalibExport, "btnCalibExport")
        Me.btnCalibExport.BackColor = System.Drawing.Color.Lavender
        Me.btnCalibExport.Name = "btnCalibExport"
        Me.btnCalibExport.UseVisualStyleBackColor = True
        '
        'btnCalibImport
        '
        resources.ApplyResources(Me.btnCalibImport, "btnCalibImport")
        Me.btnCalibImport.BackColor = System.Drawing.Color.Lavender
        Me.btnCalibImport.Name = "btnCalibImport"
        Me.btnCalibImport.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'chkExportSelectAll
        '
        resources.ApplyResources(Me.chkExportSelectAll, "chkExportSelectAll")
        Me.chkExportSelectAll.Name = "chkExportSelectAll"
        Me.chkExportSelectAll.UseVisualStyleBackColor = True
        '
        'ctlCanaliCalibrati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlCanaliCalibrati"
        Me.Tag = "Guida/Menu/Gruppi di Canali.htm"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataRecDS1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bp.ResumeLayout(False)
        Me.bp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCalibImport As Button
    Friend WithEvents btnCalibExport As Button
    Friend WithEvents DataRecDS1 As DataRec.DataRecDS
    Friend WithEvents EvletixImageList As Dratefen.Controlli.EvletixImageList
    Friend WithEvents btnReimpostaTag As Button
    Friend WithEvents btnAzzeraCalibrazione As Button
    Friend WithEvents chkExportSelectAll As CheckBox
End Class
