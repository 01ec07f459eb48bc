<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPenna
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPenna))
        Me.lblColore = New System.Windows.Forms.Label()
        Me.cmbPenna = New System.Windows.Forms.ComboBox()
        Me.lblValori = New System.Windows.Forms.Label()
        Me.chkVisible = New System.Windows.Forms.CheckBox()
        Me.txtScale = New Marcom.Controlli.RegExTextBox2()
        Me.txtOffset = New Marcom.Controlli.RegExTextBox2()
        Me.lblInizioScala = New System.Windows.Forms.Label()
        Me.lblFondoScala = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblCursorValue = New System.Windows.Forms.Label()
        Me.bsChannelTable = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.bsChannelTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblColore
        '
        Me.lblColore.BackColor = System.Drawing.Color.Red
        Me.lblColore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblColore, "lblColore")
        Me.lblColore.Name = "lblColore"
        '
        'cmbPenna
        '
        Me.cmbPenna.DataSource = Me.bsChannelTable
        Me.cmbPenna.DisplayMember = "Name"
        Me.cmbPenna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbPenna, "cmbPenna")
        Me.cmbPenna.Name = "cmbPenna"
        Me.cmbPenna.ValueMember = "Name"
        '
        'lblValori
        '
        Me.lblValori.BackColor = System.Drawing.Color.White
        Me.lblValori.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblValori, "lblValori")
        Me.lblValori.Name = "lblValori"
        '
        'chkVisible
        '
        resources.ApplyResources(Me.chkVisible, "chkVisible")
        Me.chkVisible.Name = "chkVisible"
        '
        'txtScale
        '
        resources.ApplyResources(Me.txtScale, "txtScale")
        Me.txtScale.Name = "txtScale"
        Me.txtScale.Pattern = "^(([-+]?[0-9]+[,]?[0-9]*([eE][-+]?[0-9]+)?))$"
        Me.txtScale.RegExMsgType = Marcom.RegularExpressions.RegExp.Patterns.numDecimalNumber
        Me.txtScale.RegExType = Marcom.RegularExpressions.RegExp.Patterns.numDecimalNumber
        '
        'txtOffset
        '
        resources.ApplyResources(Me.txtOffset, "txtOffset")
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Pattern = "^(([-+]?[0-9]+[,]?[0-9]*([eE][-+]?[0-9]+)?))$"
        Me.txtOffset.RegExMsgType = Marcom.RegularExpressions.RegExp.Patterns.numDecimalNumber
        Me.txtOffset.RegExType = Marcom.RegularExpressions.RegExp.Patterns.numDecimalNumber
        '
        'lblInizioScala
        '
        Me.lblInizioScala.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblInizioScala, "lblInizioScala")
        Me.lblInizioScala.Name = "lblInizioScala"
        '
        'lblFondoScala
        '
        Me.lblFondoScala.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblFondoScala, "lblFondoScala")
        Me.lblFondoScala.Name = "lblFondoScala"
        '
        'lblCancel
        '
        Me.lblCancel.BackColor = System.Drawing.Color.White
        Me.lblCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblCancel, "lblCancel")
        Me.lblCancel.Name = "lblCancel"
        '
        'lblCursorValue
        '
        Me.lblCursorValue.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblCursorValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblCursorValue, "lblCursorValue")
        Me.lblCursorValue.Name = "lblCursorValue"
        '
        'bsChannelTable
        '
        Me.bsChannelTable.DataSource = GetType(Channel)
        '
        'ctlPenna
        '
        Me.Controls.Add(Me.lblCursorValue)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lblFondoScala)
        Me.Controls.Add(Me.lblInizioScala)
        Me.Controls.Add(Me.txtOffset)
        Me.Controls.Add(Me.txtScale)
        Me.Controls.Add(Me.lblValori)
        Me.Controls.Add(Me.cmbPenna)
        Me.Controls.Add(Me.lblColore)
        Me.Controls.Add(Me.chkVisible)
        Me.Name = "ctlPenna"
        resources.ApplyResources(Me, "$this")
        CType(Me.bsChannelTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents lblColore As System.Windows.Forms.Label
    Private WithEvents lblValori As System.Windows.Forms.Label
    Friend WithEvents txtScale As Marcom.Controlli.RegExTextBox2
    Friend WithEvents txtOffset As Marcom.Controlli.RegExTextBox2
    Friend WithEvents lblInizioScala As System.Windows.Forms.Label
    Friend WithEvents lblFondoScala As System.Windows.Forms.Label
    Private WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents cmbPenna As System.Windows.Forms.ComboBox
    Friend WithEvents chkVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblCursorValue As Label
    Friend WithEvents bsChannelTable As System.Windows.Forms.BindingSource
End Class
