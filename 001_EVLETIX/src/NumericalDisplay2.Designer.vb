<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumericalDisplay2
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        For Each c As Control In Me.Controls
            RemoveHandler c.MouseUp, AddressOf NumericalDisplay_MouseUp
            RemoveHandler c.DoubleClick, AddressOf DoppioClick
        Next
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.lblUdm = New System.Windows.Forms.Label()
        Me.lblValore = New System.Windows.Forms.Label()
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.lblRett = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblNome
        '
        Me.lblNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNome.BackColor = System.Drawing.SystemColors.Window
        Me.lblNome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(4, 4)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(135, 20)
        Me.lblNome.TabIndex = 0
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUdm
        '
        Me.lblUdm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUdm.BackColor = System.Drawing.SystemColors.Window
        Me.lblUdm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUdm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdm.Location = New System.Drawing.Point(109, 28)
        Me.lblUdm.Name = "lblUdm"
        Me.lblUdm.Size = New System.Drawing.Size(30, 20)
        Me.lblUdm.TabIndex = 1
        Me.lblUdm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValore
        '
        Me.lblValore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblValore.BackColor = System.Drawing.SystemColors.Window
        Me.lblValore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValore.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValore.ForeColor = System.Drawing.Color.Blue
        Me.lblValore.Location = New System.Drawing.Point(4, 28)
        Me.lblValore.Name = "lblValore"
        Me.lblValore.Size = New System.Drawing.Size(101, 20)
        Me.lblValore.TabIndex = 2
        Me.lblValore.Text = "XXXXXX.XX"
        Me.lblValore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmr
        '
        Me.tmr.Enabled = True
        Me.tmr.Interval = 1000
        '
        'lblRett
        '
        Me.lblRett.BackColor = System.Drawing.Color.Transparent
        Me.lblRett.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRett.Location = New System.Drawing.Point(0, 0)
        Me.lblRett.Name = "lblRett"
        Me.lblRett.Size = New System.Drawing.Size(144, 52)
        Me.lblRett.TabIndex = 3
        '
        'NumericalDisplay2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.lblValore)
        Me.Controls.Add(Me.lblUdm)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.lblRett)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "NumericalDisplay2"
        Me.Size = New System.Drawing.Size(188, 68)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents lblUdm As System.Windows.Forms.Label
    Friend WithEvents lblValore As System.Windows.Forms.Label
    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents lblRett As System.Windows.Forms.Label

End Class
