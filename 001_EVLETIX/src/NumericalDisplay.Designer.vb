<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumericalDisplay
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        For Each c As Windows.Forms.Control In Controls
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

    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents lblUdm As System.Windows.Forms.Label
    Friend WithEvents lblValore As System.Windows.Forms.Label
    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents lblRett As System.Windows.Forms.Label
    Friend WithEvents pnlAllarmi As System.Windows.Forms.Panel
    Friend WithEvents lblLow As System.Windows.Forms.Label
    Friend WithEvents lblLowLow As System.Windows.Forms.Label
    Friend WithEvents lblHigh As System.Windows.Forms.Label
    Friend WithEvents lblHighHigh As System.Windows.Forms.Label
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
        Me.lblLow = New System.Windows.Forms.Label()
        Me.lblLowLow = New System.Windows.Forms.Label()
        Me.lblHigh = New System.Windows.Forms.Label()
        Me.lblHighHigh = New System.Windows.Forms.Label()
        Me.pnlAllarmi = New System.Windows.Forms.Panel()
        Me.pnlAllarmi.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNome
        '
        Me.lblNome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNome.Location = New System.Drawing.Point(4, 4)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(116, 20)
        Me.lblNome.TabIndex = 0
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUdm
        '
        Me.lblUdm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUdm.Location = New System.Drawing.Point(124, 4)
        Me.lblUdm.Name = "lblUdm"
        Me.lblUdm.Size = New System.Drawing.Size(116, 20)
        Me.lblUdm.TabIndex = 1
        Me.lblUdm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValore
        '
        Me.lblValore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValore.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValore.ForeColor = System.Drawing.Color.Blue
        Me.lblValore.Location = New System.Drawing.Point(4, 28)
        Me.lblValore.Name = "lblValore"
        Me.lblValore.Size = New System.Drawing.Size(209, 48)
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
        Me.lblRett.Size = New System.Drawing.Size(244, 80)
        Me.lblRett.TabIndex = 3
        '
        'lblLow
        '
        Me.lblLow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLow.ForeColor = System.Drawing.Color.Blue
        Me.lblLow.Location = New System.Drawing.Point(0, 24)
        Me.lblLow.Name = "lblLow"
        Me.lblLow.Size = New System.Drawing.Size(23, 12)
        Me.lblLow.TabIndex = 4
        Me.lblLow.Text = "L"
        Me.lblLow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLowLow
        '
        Me.lblLowLow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLowLow.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLowLow.ForeColor = System.Drawing.Color.Blue
        Me.lblLowLow.Location = New System.Drawing.Point(0, 36)
        Me.lblLowLow.Name = "lblLowLow"
        Me.lblLowLow.Size = New System.Drawing.Size(23, 12)
        Me.lblLowLow.TabIndex = 5
        Me.lblLowLow.Text = "LL"
        Me.lblLowLow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHigh
        '
        Me.lblHigh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHigh.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHigh.ForeColor = System.Drawing.Color.Blue
        Me.lblHigh.Location = New System.Drawing.Point(0, 12)
        Me.lblHigh.Name = "lblHigh"
        Me.lblHigh.Size = New System.Drawing.Size(23, 12)
        Me.lblHigh.TabIndex = 7
        Me.lblHigh.Text = "H"
        Me.lblHigh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHighHigh
        '
        Me.lblHighHigh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHighHigh.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighHigh.ForeColor = System.Drawing.Color.Blue
        Me.lblHighHigh.Location = New System.Drawing.Point(0, 0)
        Me.lblHighHigh.Name = "lblHighHigh"
        Me.lblHighHigh.Size = New System.Drawing.Size(23, 12)
        Me.lblHighHigh.TabIndex = 6
        Me.lblHighHigh.Text = "HH"
        Me.lblHighHigh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlAllarmi
        '
        Me.pnlAllarmi.BackColor = System.Drawing.Color.Transparent
        Me.pnlAllarmi.Controls.Add(Me.lblLow)
        Me.pnlAllarmi.Controls.Add(Me.lblHigh)
        Me.pnlAllarmi.Controls.Add(Me.lblHighHigh)
        Me.pnlAllarmi.Controls.Add(Me.lblLowLow)
        Me.pnlAllarmi.Location = New System.Drawing.Point(216, 28)
        Me.pnlAllarmi.Name = "pnlAllarmi"
        Me.pnlAllarmi.Size = New System.Drawing.Size(26, 51)
        Me.pnlAllarmi.TabIndex = 8
        '
        'NumericalDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.pnlAllarmi)
        Me.Controls.Add(Me.lblValore)
        Me.Controls.Add(Me.lblUdm)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.lblRett)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "NumericalDisplay"
        Me.Size = New System.Drawing.Size(260, 95)
        Me.pnlAllarmi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
