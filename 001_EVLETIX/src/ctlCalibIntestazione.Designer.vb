<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCalibIntestazione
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
        Me.Titolo = New Marcom.Controlli.LabelEx()
        Me.bp = New Marcom.Controlli.PanelEx()
        Me.txtValore = New Marcom.Controlli.RegExTextBox2()
        Me.lblRow = New Marcom.Controlli.LabelEx()
        Me.lblCalib = New Marcom.Controlli.LabelEx()
        Me.lblErr = New Marcom.Controlli.LabelEx()
        Me.bp.SuspendLayout()
        Me.SuspendLayout()
        '
        'Titolo
        '
        Me.Titolo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Titolo.Location = New System.Drawing.Point(0, 0)
        Me.Titolo.Name = "Titolo"
        Me.Titolo.Size = New System.Drawing.Size(165, 25)
        Me.Titolo.Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
        Me.Titolo.TabIndex = 0
        Me.Titolo.Text = "Punto"
        Me.Titolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bp
        '
        Me.bp.AutoScroll = True
        Me.bp.Controls.Add(Me.txtValore)
        Me.bp.Location = New System.Drawing.Point(0, 23)
        Me.bp.Name = "bp"
        Me.bp.Size = New System.Drawing.Size(165, 30)
        Me.bp.Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
        Me.bp.TabIndex = 8
        '
        'txtValore
        '
        Me.txtValore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValore.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValore.Location = New System.Drawing.Point(5, 3)
        Me.txtValore.MaxValue = "1000000000"
        Me.txtValore.MinValue = "-1000000000"
        Me.txtValore.Name = "txtValore"
        Me.txtValore.Pattern = "^(([-+]?[0-9]+[,]?[0-9]*([eE][-+]?[0-9]+)?))$"
        Me.txtValore.RegExMsgType = Marcom.RegularExpressions.RegExp.Patterns.REAL_NUMBER
        Me.txtValore.RegExType = Marcom.RegularExpressions.RegExp.Patterns.REAL_NUMBER
        Me.txtValore.Size = New System.Drawing.Size(154, 23)
        Me.txtValore.TabIndex = 0
        Me.txtValore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRow
        '
        Me.lblRow.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRow.Location = New System.Drawing.Point(0, 51)
        Me.lblRow.Name = "lblRow"
        Me.lblRow.Size = New System.Drawing.Size(55, 25)
        Me.lblRow.Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
        Me.lblRow.TabIndex = 9
        Me.lblRow.Text = "Row"
        Me.lblRow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCalib
        '
        Me.lblCalib.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalib.Location = New System.Drawing.Point(55, 51)
        Me.lblCalib.Name = "lblCalib"
        Me.lblCalib.Size = New System.Drawing.Size(55, 25)
        Me.lblCalib.Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
        Me.lblCalib.TabIndex = 10
        Me.lblCalib.Text = "Calib."
        Me.lblCalib.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblErr
        '
        Me.lblErr.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErr.Location = New System.Drawing.Point(110, 51)
        Me.lblErr.Name = "lblErr"
        Me.lblErr.Size = New System.Drawing.Size(55, 25)
        Me.lblErr.Style.Border3DType = Marcom.Controlli.Border3DTypes.Etched
        Me.lblErr.TabIndex = 11
        Me.lblErr.Text = "Err."
        Me.lblErr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlCalibIntestazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblErr)
        Me.Controls.Add(Me.lblCalib)
        Me.Controls.Add(Me.lblRow)
        Me.Controls.Add(Me.bp)
        Me.Controls.Add(Me.Titolo)
        Me.MaximumSize = New System.Drawing.Size(165, 75)
        Me.MinimumSize = New System.Drawing.Size(165, 75)
        Me.Name = "ctlCalibIntestazione"
        Me.Size = New System.Drawing.Size(165, 75)
        Me.bp.ResumeLayout(False)
        Me.bp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Titolo As Marcom.Controlli.LabelEx
    Friend WithEvents bp As Marcom.Controlli.PanelEx
    Friend WithEvents txtValore As Marcom.Controlli.RegExTextBox2
    Friend WithEvents lblRow As Marcom.Controlli.LabelEx
    Friend WithEvents lblCalib As Marcom.Controlli.LabelEx
    Friend WithEvents lblErr As Marcom.Controlli.LabelEx

End Class
