<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCalibrazione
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

    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents grd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSX As System.Windows.Forms.Button
    Friend WithEvents lvCanaliSelezionati As Marcom.Controlli.ListViewEx
    Friend WithEvents chCanale As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvCanaliNonSelezionati As System.Windows.Forms.ListView
    Friend WithEvents chCanaleNS As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDX As System.Windows.Forms.Button
    Friend WithEvents btnGiu As System.Windows.Forms.Button
    Friend WithEvents btnSU As System.Windows.Forms.Button
    Friend WithEvents lblCalibrazioni As System.Windows.Forms.Label
    Friend WithEvents lblCanaliSelezionati As System.Windows.Forms.Label
    Friend WithEvents lblCanaliNonSelezionati As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bp As Marcom.Controlli.PanelEx
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlCalibrazione))
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.grd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnSX = New System.Windows.Forms.Button()
        Me.lvCanaliSelezionati = New Marcom.Controlli.ListViewEx()
        Me.chNumero = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chCanale = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chM = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmQ = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvCanaliNonSelezionati = New System.Windows.Forms.ListView()
        Me.chCanaleNS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnDX = New System.Windows.Forms.Button()
        Me.btnGiu = New System.Windows.Forms.Button()
        Me.btnSU = New System.Windows.Forms.Button()
        Me.lblCalibrazioni = New System.Windows.Forms.Label()
        Me.lblCanaliSelezionati = New System.Windows.Forms.Label()
        Me.lblCanaliNonSelezionati = New System.Windows.Forms.Label()
        Me.bp = New Marcom.Controlli.PanelEx()
        Me.btnCalibCancel = New System.Windows.Forms.Button()
        Me.btnDoCalibration = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.BackColor = System.Drawing.Color.Lavender
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.BackColor = System.Drawing.Color.Lavender
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'grd
        '
        resources.ApplyResources(Me.grd, "grd")
        Me.grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grd.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grd.AutoGenerateColumns = False
        Me.grd.AutoResize = False
        Me.grd.ExtendLastCol = True
        Me.grd.Name = "grd"
        Me.grd.Rows.Count = 1
        Me.grd.Rows.DefaultSize = 16
        Me.grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grd.StyleInfo = resources.GetString("grd.StyleInfo")
        '
        'btnSX
        '
        resources.ApplyResources(Me.btnSX, "btnSX")
        Me.btnSX.BackColor = System.Drawing.Color.Lavender
        Me.btnSX.Name = "btnSX"
        Me.btnSX.UseVisualStyleBackColor = True
        '
        'lvCanaliSelezionati
        '
        resources.ApplyResources(Me.lvCanaliSelezionati, "lvCanaliSelezionati")
        Me.lvCanaliSelezionati.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNumero, Me.chCanale, Me.chM, Me.cmQ})
        Me.lvCanaliSelezionati.FullRowSelect = True
        Me.lvCanaliSelezionati.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvCanaliSelezionati.HideSelection = False
        Me.lvCanaliSelezionati.Name = "lvCanaliSelezionati"
        Me.lvCanaliSelezionati.OwnerDraw = True
        Me.lvCanaliSelezionati.UseCompatibleStateImageBehavior = False
        Me.lvCanaliSelezionati.View = System.Windows.Forms.View.Details
        '
        'chNumero
        '
        resources.ApplyResources(Me.chNumero, "chNumero")
        '
        'chCanale
        '
        resources.ApplyResources(Me.chCanale, "chCanale")
        '
        'chM
        '
        resources.ApplyResources(Me.chM, "chM")
        '
        'cmQ
        '
        resources.ApplyResources(Me.cmQ, "cmQ")
        '
        'lvCanaliNonSelezionati
        '
        resources.ApplyResources(Me.lvCanaliNonSelezionati, "lvCanaliNonSelezionati")
        Me.lvCanaliNonSelezionati.BackColor = System.Drawing.SystemColors.Window
        Me.lvCanaliNonSelezionati.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chCanaleNS})
        Me.lvCanaliNonSelezionati.FullRowSelect = True
        Me.lvCanaliNonSelezionati.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvCanaliNonSelezionati.HideSelection = False
        Me.lvCanaliNonSelezionati.Name = "lvCanaliNonSelezionati"
        Me.lvCanaliNonSelezionati.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvCanaliNonSelezionati.UseCompatibleStateImageBehavior = False
        Me.lvCanaliNonSelezionati.View = System.Windows.Forms.View.Details
        '
        'chCanaleNS
        '
        resources.ApplyResources(Me.chCanaleNS, "chCanaleNS")
        '
        'btnDX
        '
        resources.ApplyResources(Me.btnDX, "btnDX")
        Me.btnDX.BackColor = System.Drawing.Color.Lavender
        Me.btnDX.Name = "btnDX"
        Me.btnDX.UseVisualStyleBackColor = False
        '
        'btnGiu
        '
        resources.ApplyResources(Me.btnGiu, "btnGiu")
        Me.btnGiu.BackColor = System.Drawing.Color.Lavender
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.UseVisualStyleBackColor = False
        '
        'btnSU
        '
        resources.ApplyResources(Me.btnSU, "btnSU")
        Me.btnSU.BackColor = System.Drawing.Color.Lavender
        Me.btnSU.Name = "btnSU"
        Me.btnSU.UseVisualStyleBackColor = False
        '
        'lblCalibrazioni
        '
        resources.ApplyResources(Me.lblCalibrazioni, "lblCalibrazioni")
        Me.lblCalibrazioni.BackColor = System.Drawing.Color.Transparent
        Me.lblCalibrazioni.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCalibrazioni.Name = "lblCalibrazioni"
        '
        'lblCanaliSelezionati
        '
        resources.ApplyResources(Me.lblCanaliSelezionati, "lblCanaliSelezionati")
        Me.lblCanaliSelezionati.BackColor = System.Drawing.Color.Transparent
        Me.lblCanaliSelezionati.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCanaliSelezionati.Name = "lblCanaliSelezionati"
        '
        'lblCanaliNonSelezionati
        '
        resources.ApplyResources(Me.lblCanaliNonSelezionati, "lblCanaliNonSelezionati")
        Me.lblCanaliNonSelezionati.BackColor = System.Drawing.Color.Transparent
        Me.lblCanaliNonSelezionati.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCanaliNonSelezionati.Name = "lblCanaliNonSelezionati"
        '
        'bp
        '
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Controls.Add(Me.btnCalibCancel)
        Me.bp.Controls.Add(Me.btnDoCalibration)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.btnDX)
        Me.bp.Controls.Add(Me.btnGiu)
        Me.bp.Controls.Add(Me.btnSU)
        Me.bp.Controls.Add(Me.lblCalibrazioni)
        Me.bp.Controls.Add(Me.lblCanaliSelezionati)
        Me.bp.Controls.Add(Me.lblCanaliNonSelezionati)
        Me.bp.Controls.Add(Me.btnSX)
        Me.bp.Controls.Add(Me.btnDelete)
        Me.bp.Controls.Add(Me.grd)
        Me.bp.Controls.Add(Me.btnAdd)
        Me.bp.Controls.Add(Me.lvCanaliSelezionati)
        Me.bp.Controls.Add(Me.lvCanaliNonSelezionati)
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'btnCalibCancel
        '
        resources.ApplyResources(Me.btnCalibCancel, "btnCalibCancel")
        Me.btnCalibCancel.BackColor = System.Drawing.Color.Lavender
        Me.btnCalibCancel.Name = "btnCalibCancel"
        Me.btnCalibCancel.UseVisualStyleBackColor = True
        '
        'btnDoCalibration
        '
        resources.ApplyResources(Me.btnDoCalibration, "btnDoCalibration")
        Me.btnDoCalibration.BackColor = System.Drawing.Color.Lavender
        Me.btnDoCalibration.Name = "btnDoCalibration"
        Me.btnDoCalibration.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'ctlCalibrazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlCalibrazione"
        Me.Tag = "Guida/Menu/Gruppi di Canali.htm"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chNumero As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDoCalibration As System.Windows.Forms.Button
    Friend WithEvents btnCalibCancel As System.Windows.Forms.Button
    Friend WithEvents chM As ColumnHeader
    Friend WithEvents cmQ As ColumnHeader
End Class
