Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPagine
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPagine))
        Me.btnAddPagina = New System.Windows.Forms.Button()
        Me.btnDeletePagina = New System.Windows.Forms.Button()
        Me.grdPagine = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnSX = New System.Windows.Forms.Button()
        Me.lvCanaliSelezionati = New Landador.Controlli.ListViewEx()
        Me.chNumero = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chCanale = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvCanaliNonSelezionati = New System.Windows.Forms.ListView()
        Me.chCanaleNS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnDX = New System.Windows.Forms.Button()
        Me.btnGiu = New System.Windows.Forms.Button()
        Me.btnSU = New System.Windows.Forms.Button()
        Me.lblPagine = New System.Windows.Forms.Label()
        Me.lblCanaliSelezionati = New System.Windows.Forms.Label()
        Me.lblCanaliNonSelezionati = New System.Windows.Forms.Label()
        Me.bp = New Landador.Controlli.PanelEx()
        Me.btnChiudi = New System.Windows.Forms.Button()
        CType(Me.grdPagine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAddPagina
        '
        resources.ApplyResources(Me.btnAddPagina, "btnAddPagina")
        Me.btnAddPagina.BackColor = System.Drawing.Color.Lavender
        Me.btnAddPagina.Name = "btnAddPagina"
        Me.btnAddPagina.UseVisualStyleBackColor = False
        '
        'btnDeletePagina
        '
        resources.ApplyResources(Me.btnDeletePagina, "btnDeletePagina")
        Me.btnDeletePagina.BackColor = System.Drawing.Color.Lavender
        Me.btnDeletePagina.Name = "btnDeletePagina"
        Me.btnDeletePagina.UseVisualStyleBackColor = False
        '
        'grdPagine
        '
        Me.grdPagine.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdPagine.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdPagine.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.grdPagine, "grdPagine")
        Me.grdPagine.AutoGenerateColumns = False
        Me.grdPagine.ExtendLastCol = True
        Me.grdPagine.Name = "grdPagine"
        Me.grdPagine.Rows.Count = 1
        Me.grdPagine.Rows.DefaultSize = 16
        Me.grdPagine.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdPagine.StyleInfo = resources.GetString("grdPagine.StyleInfo")
        '
        'btnSX
        '
        Me.btnSX.BackColor = System.Drawing.Color.Lavender
        resources.ApplyResources(Me.btnSX, "btnSX")
        Me.btnSX.Name = "btnSX"
        Me.btnSX.UseVisualStyleBackColor = True
        '
        'lvCanaliSelezionati
        '
        resources.ApplyResources(Me.lvCanaliSelezionati, "lvCanaliSelezionati")
        Me.lvCanaliSelezionati.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNumero, Me.chCanale})
        Me.lvCanaliSelezionati.FullRowSelect = True
        Me.lvCanaliSelezionati.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvCanaliSelezionati.HideSelection = False
        Me.lvCanaliSelezionati.Name = "lvCanaliSelezionati"
        Me.lvCanaliSelezionati.Sorting = System.Windows.Forms.SortOrder.Ascending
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
        Me.btnDX.BackColor = System.Drawing.Color.Lavender
        resources.ApplyResources(Me.btnDX, "btnDX")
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
        'lblPagine
        '
        Me.lblPagine.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblPagine, "lblPagine")
        Me.lblPagine.ForeColor = System.Drawing.SystemColors.Window
        Me.lblPagine.Name = "lblPagine"
        '
        'lblCanaliSelezionati
        '
        Me.lblCanaliSelezionati.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblCanaliSelezionati, "lblCanaliSelezionati")
        Me.lblCanaliSelezionati.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCanaliSelezionati.Name = "lblCanaliSelezionati"
        '
        'lblCanaliNonSelezionati
        '
        Me.lblCanaliNonSelezionati.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblCanaliNonSelezionati, "lblCanaliNonSelezionati")
        Me.lblCanaliNonSelezionati.ForeColor = System.Drawing.SystemColors.Window
        Me.lblCanaliNonSelezionati.Name = "lblCanaliNonSelezionati"
        '
        'bp
        '
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.btnDX)
        Me.bp.Controls.Add(Me.btnGiu)
        Me.bp.Controls.Add(Me.btnSU)
        Me.bp.Controls.Add(Me.lblPagine)
        Me.bp.Controls.Add(Me.lblCanaliSelezionati)
        Me.bp.Controls.Add(Me.lblCanaliNonSelezionati)
        Me.bp.Controls.Add(Me.btnSX)
        Me.bp.Controls.Add(Me.btnDeletePagina)
        Me.bp.Controls.Add(Me.grdPagine)
        Me.bp.Controls.Add(Me.btnAddPagina)
        Me.bp.Controls.Add(Me.lvCanaliSelezionati)
        Me.bp.Controls.Add(Me.lvCanaliNonSelezionati)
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
        'ctlPagine
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlPagine"
        Me.Tag = "Guida/Menu/Gruppi di Canali.htm"
        CType(Me.grdPagine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAddPagina As System.Windows.Forms.Button
    Friend WithEvents grdPagine As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnDeletePagina As System.Windows.Forms.Button
    Friend WithEvents btnSX As System.Windows.Forms.Button
    Friend WithEvents lvCanaliSelezionati As Landador.Controlli.ListViewEx
    Friend WithEvents chNumero As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCanale As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvCanaliNonSelezionati As System.Windows.Forms.ListView
    Friend WithEvents chCanaleNS As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDX As System.Windows.Forms.Button
    Friend WithEvents btnGiu As System.Windows.Forms.Button
    Friend WithEvents btnSU As System.Windows.Forms.Button
    Friend WithEvents lblPagine As System.Windows.Forms.Label
    Friend WithEvents lblCanaliSelezionati As System.Windows.Forms.Label
    Friend WithEvents lblCanaliNonSelezionati As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents bp As Landador.Controlli.PanelEx

End Class
