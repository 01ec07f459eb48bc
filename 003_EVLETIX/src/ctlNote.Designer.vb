<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlNote
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bp As Landador.Controlli.PanelEx

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlNote))
        Me.lblNote = New System.Windows.Forms.Label()
        Me.bp = New Landador.Controlli.PanelEx()
        Me.btnAggiorna = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.grd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.mDsDR = New EVLETIX.dsDR()
        Me.EvletixImageList = New Dratefen.Controlli.EvletixImageList()
        Me.bp.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mDsDR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNote
        '
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.ForeColor = System.Drawing.SystemColors.Window
        Me.lblNote.Name = "lblNote"
        '
        'bp
        '
        Me.bp.Controls.Add(Me.btnAggiorna)
        Me.bp.Controls.Add(Me.btnDelete)
        Me.bp.Controls.Add(Me.btnAdd)
        Me.bp.Controls.Add(Me.btnModify)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.lblNote)
        Me.bp.Controls.Add(Me.grd)
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'btnAggiorna
        '
        resources.ApplyResources(Me.btnAggiorna, "btnAggiorna")
        Me.btnAggiorna.BackColor = System.Drawing.Color.Lavender
        Me.btnAggiorna.Name = "btnAggiorna"
        Me.btnAggiorna.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.BackColor = System.Drawing.Color.Lavender
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.BackColor = System.Drawing.Color.Lavender
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnModify
        '
        resources.ApplyResources(Me.btnModify, "btnModify")
        Me.btnModify.BackColor = System.Drawing.Color.Lavender
        Me.btnModify.Name = "btnModify"
        Me.btnModify.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'grd
        '
        Me.grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grd.AllowEditing = False
        Me.grd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.grd, "grd")
        Me.grd.AutoGenerateColumns = False
        Me.grd.AutoResize = False
        Me.grd.DataMember = "Notes"
        Me.grd.DataSource = Me.mDsDR
        Me.grd.ExtendLastCol = True
        Me.grd.Name = "grd"
        Me.grd.Rows.Count = 1
        Me.grd.Rows.DefaultSize = 16
        Me.grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grd.StyleInfo = resources.GetString("grd.StyleInfo")
        '
        'mDsDR
        '
        Me.mDsDR.DataSetName = "dsDR"
        Me.mDsDR.Locale = New System.Globalization.CultureInfo("it-IT")
        Me.mDsDR.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ctlNote
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlNote"
        Me.Tag = "Guida/Menu/Gruppi di Canali.htm"
        Me.bp.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mDsDR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents EvletixImageList As Dratefen.Controlli.EvletixImageList
    Friend WithEvents mDsDR As EVLETIX.dsDR
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAggiorna As System.Windows.Forms.Button
End Class
