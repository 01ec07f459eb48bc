<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCanali
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents bp As Landador.Controlli.PanelEx
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescrizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAbilitato As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCalcolato As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colSlave As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIndirizzo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFormula As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents btnNuovoCalcolato As System.Windows.Forms.Button
    Friend WithEvents btnModifica As System.Windows.Forms.Button
    Friend WithEvents btnAggiungiModuli As System.Windows.Forms.Button
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlCanali))
        Me.bp = New Landador.Controlli.PanelEx()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNome = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescrizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAbilitato = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCalcolato = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSlave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIndirizzo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFormula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnNuovoCalcolato = New System.Windows.Forms.Button()
        Me.btnModifica = New System.Windows.Forms.Button()
        Me.btnAggiungiModuli = New System.Windows.Forms.Button()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.bp.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bp
        '
        Me.bp.Controls.Add(Me.lblTitolo)
        Me.bp.Controls.Add(Me.btnChiudi)
        Me.bp.Controls.Add(Me.grd)
        Me.bp.Controls.Add(Me.btnNuovo)
        Me.bp.Controls.Add(Me.btnNuovoCalcolato)
        Me.bp.Controls.Add(Me.btnModifica)
        Me.bp.Controls.Add(Me.btnAggiungiModuli)
        Me.bp.Controls.Add(Me.btnElimina)
        Me.bp.Size = New System.Drawing.Size(800, 560)
        Me.bp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bp.Style.Blend.Enabled = True
        Me.bp.Name = "bp"
        '
        'lblTitolo
        '
        Me.lblTitolo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitolo.Name = "lblTitolo"
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        '
        'btnChiudi
        '
        Me.btnChiudi.Location = New System.Drawing.Point(700, 10)
        Me.btnChiudi.Size = New System.Drawing.Size(85, 25)
        Me.btnChiudi.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Name = "btnChiudi"
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        '
        'grd
        '
        Me.grd.Columns.Add(Me.colID)
        Me.grd.Columns.Add(Me.colNome)
        Me.grd.Columns.Add(Me.colDescrizione)
        Me.grd.Columns.Add(Me.colAbilitato)
        Me.grd.Columns.Add(Me.colCalcolato)
        Me.grd.Columns.Add(Me.colSlave)
        Me.grd.Columns.Add(Me.colIndirizzo)
        Me.grd.Columns.Add(Me.colBit)
        Me.grd.Columns.Add(Me.colFormula)
        Me.grd.Location = New System.Drawing.Point(12, 45)
        Me.grd.Size = New System.Drawing.Size(776, 460)
        Me.grd.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grd.ReadOnly = True
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.MultiSelect = False
        Me.grd.RowHeadersVisible = False
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.Name = "grd"
        '
        'colID
        '
        Me.colID.DataPropertyName = "IDChannel"
        Me.colID.Width = 40
        resources.ApplyResources(Me.colID, "colID")
        '
        'colNome
        '
        Me.colNome.DataPropertyName = "Name"
        Me.colNome.Width = 130
        resources.ApplyResources(Me.colNome, "colNome")
        '
        'colDescrizione
        '
        Me.colDescrizione.DataPropertyName = "Description"
        Me.colDescrizione.Width = 170
        resources.ApplyResources(Me.colDescrizione, "colDescrizione")
        '
        'colAbilitato
        '
        Me.colAbilitato.DataPropertyName = "Enabled"
        Me.colAbilitato.Width = 60
        resources.ApplyResources(Me.colAbilitato, "colAbilitato")
        '
        'colCalcolato
        '
        Me.colCalcolato.DataPropertyName = "ISFormula"
        Me.colCalcolato.Width = 60
        resources.ApplyResources(Me.colCalcolato, "colCalcolato")
        '
        'colSlave
        '
        Me.colSlave.DataPropertyName = "SlaveNumber"
        Me.colSlave.Width = 45
        resources.ApplyResources(Me.colSlave, "colSlave")
        '
        'colIndirizzo
        '
        Me.colIndirizzo.DataPropertyName = "Address"
        Me.colIndirizzo.Width = 60
        resources.ApplyResources(Me.colIndirizzo, "colIndirizzo")
        '
        'colBit
        '
        Me.colBit.DataPropertyName = "Bit"
        Me.colBit.Width = 35
        resources.ApplyResources(Me.colBit, "colBit")
        '
        'colFormula
        '
        Me.colFormula.DataPropertyName = "Formula"
        Me.colFormula.Width = 170
        resources.ApplyResources(Me.colFormula, "colFormula")
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(12, 515)
        Me.btnNuovo.Size = New System.Drawing.Size(110, 28)
        Me.btnNuovo.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnNuovo.Name = "btnNuovo"
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        '
        'btnNuovoCalcolato
        '
        Me.btnNuovoCalcolato.Location = New System.Drawing.Point(128, 515)
        Me.btnNuovoCalcolato.Size = New System.Drawing.Size(150, 28)
        Me.btnNuovoCalcolato.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnNuovoCalcolato.Name = "btnNuovoCalcolato"
        resources.ApplyResources(Me.btnNuovoCalcolato, "btnNuovoCalcolato")
        '
        'btnModifica
        '
        Me.btnModifica.Location = New System.Drawing.Point(284, 515)
        Me.btnModifica.Size = New System.Drawing.Size(90, 28)
        Me.btnModifica.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnModifica.Name = "btnModifica"
        resources.ApplyResources(Me.btnModifica, "btnModifica")
        '
        'btnAggiungiModuli
        '
        Me.btnAggiungiModuli.Location = New System.Drawing.Point(380, 515)
        Me.btnAggiungiModuli.Size = New System.Drawing.Size(150, 28)
        Me.btnAggiungiModuli.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnAggiungiModuli.Name = "btnAggiungiModuli"
        resources.ApplyResources(Me.btnAggiungiModuli, "btnAggiungiModuli")
        '
        'btnElimina
        '
        Me.btnElimina.Location = New System.Drawing.Point(536, 515)
        Me.btnElimina.Size = New System.Drawing.Size(90, 28)
        Me.btnElimina.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnElimina.Name = "btnElimina"
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        '
        'ctlCanali
        '
        Me.Controls.Add(Me.bp)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctlCanali"
        Me.Size = New System.Drawing.Size(800, 560)
        Me.Tag = "Guida/Menu/Canali.htm"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bp.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
