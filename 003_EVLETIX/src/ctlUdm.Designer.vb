<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlUdm
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)

    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlUdm))
        Me.grd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.mDataRecDS = New EVLETIX.DataRec.DataRecDS()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.bp = New Marcom.Controlli.PanelEx()
        Me.btnChiudi = New System.Windows.Forms.Button()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mDataRecDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.AllowAddNew = True
        Me.grd.AllowDelete = True
        Me.grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.grd, "grd")
        Me.grd.DataMember = "UdM"
        Me.grd.DataSource = Me.mDataRecDS
        Me.grd.ExtendLastCol = True
        Me.grd.Name = "grd"
        Me.grd.Rows.Count = 1
        Me.grd.Rows.DefaultSize = 16
        Me.grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        '
        'mDataRecDS
        '
        Me.mDataRecDS.DataSetName = "DataRecDS"
        Me.mDataRecDS.Locale = New System.Globalization.CultureInfo("it-IT")
        Me.mDataRecDS.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitolo.ForeColor = System.Drawing.SystemColors.Window
        Me.lblTitolo.Name = "lblTitolo"
        '
        'bp
        '
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.lblTitolo)
        Me.bp.Controls.Add(Me.grd)
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'ctlUdm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlUdm"
        Me.Tag = "Guida/Menu/Gruppi di Canali.htm"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mDataRecDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mDataRecDS As DataRec.DataRecDS
    Friend WithEvents bp As Marcom.Controlli.PanelEx

End Class
