<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCalibRow
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlDescrizione = New EVLETIX.ctlCalibRiga()
        Me.ctlMisura0 = New EVLETIX.ctlCalibRiga2()
        Me.ctlMisura1 = New EVLETIX.ctlCalibRiga2()
        Me.ctlMisura2 = New EVLETIX.ctlCalibRiga2()
        Me.ctlMisura3 = New EVLETIX.ctlCalibRiga2()
        Me.ctlMisura4 = New EVLETIX.ctlCalibRiga2()
        Me.SuspendLayout()
        '
        'ctlDescrizione
        '
        Me.ctlDescrizione.Location = New System.Drawing.Point(0, 0)
        Me.ctlDescrizione.MaximumSize = New System.Drawing.Size(205, 25)
        Me.ctlDescrizione.MinimumSize = New System.Drawing.Size(205, 25)
        Me.ctlDescrizione.Name = "ctlDescrizione"
        Me.ctlDescrizione.Size = New System.Drawing.Size(205, 25)
        Me.ctlDescrizione.TabIndex = 7
        '
        'ctlMisura0
        '
        Me.ctlMisura0.Location = New System.Drawing.Point(206, 0)
        Me.ctlMisura0.MaximumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura0.MinimumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura0.Name = "ctlMisura0"
        Me.ctlMisura0.Size = New System.Drawing.Size(165, 25)
        Me.ctlMisura0.TabIndex = 8
        '
        'ctlMisura1
        '
        Me.ctlMisura1.Location = New System.Drawing.Point(371, 0)
        Me.ctlMisura1.MaximumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura1.MinimumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura1.Name = "ctlMisura1"
        Me.ctlMisura1.Size = New System.Drawing.Size(165, 25)
        Me.ctlMisura1.TabIndex = 9
        '
        'ctlMisura2
        '
        Me.ctlMisura2.Location = New System.Drawing.Point(536, 0)
        Me.ctlMisura2.MaximumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura2.MinimumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura2.Name = "ctlMisura2"
        Me.ctlMisura2.Size = New System.Drawing.Size(165, 25)
        Me.ctlMisura2.TabIndex = 10
        '
        'ctlMisura3
        '
        Me.ctlMisura3.Location = New System.Drawing.Point(701, 0)
        Me.ctlMisura3.MaximumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura3.MinimumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura3.Name = "ctlMisura3"
        Me.ctlMisura3.Size = New System.Drawing.Size(165, 25)
        Me.ctlMisura3.TabIndex = 11
        '
        'ctlMisura4
        '
        Me.ctlMisura4.Location = New System.Drawing.Point(866, 0)
        Me.ctlMisura4.MaximumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura4.MinimumSize = New System.Drawing.Size(165, 25)
        Me.ctlMisura4.Name = "ctlMisura4"
        Me.ctlMisura4.Size = New System.Drawing.Size(165, 25)
        Me.ctlMisura4.TabIndex = 12
        '
        'ctlCalibRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ctlMisura4)
        Me.Controls.Add(Me.ctlMisura3)
        Me.Controls.Add(Me.ctlMisura2)
        Me.Controls.Add(Me.ctlMisura1)
        Me.Controls.Add(Me.ctlMisura0)
        Me.Controls.Add(Me.ctlDescrizione)
        Me.Name = "ctlCalibRow"
        Me.Size = New System.Drawing.Size(1035, 25)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlDescrizione As EVLETIX.ctlCalibRiga
    Friend WithEvents ctlMisura0 As EVLETIX.ctlCalibRiga2
    Friend WithEvents ctlMisura1 As EVLETIX.ctlCalibRiga2
    Friend WithEvents ctlMisura2 As EVLETIX.ctlCalibRiga2
    Friend WithEvents ctlMisura3 As EVLETIX.ctlCalibRiga2
    Friend WithEvents ctlMisura4 As EVLETIX.ctlCalibRiga2
End Class
