Partial Class ctlDisplay
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        RemoveHandler cmbPagine.SelectedValueChanged, AddressOf cmbPagine_SelectedValueChanged

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents dispContainer As System.Windows.Forms.Panel
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlDisplay))
        Me.bp = New Marcom.Controlli.PanelEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dispContainer = New System.Windows.Forms.Panel()
        Me.cmbPagine = New System.Windows.Forms.ComboBox()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'bp
        '
        Me.bp.Controls.Add(Me.Label1)
        Me.bp.Controls.Add(Me.dispContainer)
        Me.bp.Controls.Add(Me.cmbPagine)
        Me.bp.Controls.Add(Me.btnChiudi)
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.Window
        Me.Label1.Name = "Label1"
        '
        'dispContainer
        '
        resources.ApplyResources(Me.dispContainer, "dispContainer")
        Me.dispContainer.BackColor = System.Drawing.Color.Transparent
        Me.dispContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dispContainer.Name = "dispContainer"
        '
        'cmbPagine
        '
        Me.cmbPagine.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPagine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPagine, "cmbPagine")
        Me.cmbPagine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPagine.Name = "cmbPagine"
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'ctlDisplay
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlDisplay"
        Me.Tag = "Guida/Menu/Display.htm"
        Me.bp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmbPagine As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bp As Marcom.Controlli.PanelEx

End Class
