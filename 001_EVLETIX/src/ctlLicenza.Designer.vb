<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlLicenza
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


    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOpzione1 As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblModem2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblVersioneApp As System.Windows.Forms.Label
    Friend WithEvents lblPunti As System.Windows.Forms.Label
    Friend WithEvents lblVerApp As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblVersioneMax As System.Windows.Forms.Label
    Friend WithEvents lblPuntiApp As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblOpzione3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblOpzione2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblOpzione4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents bp As Landador.Controlli.PanelEx

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlLicenza))
        Me.bp = New Landador.Controlli.PanelEx()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblOpzione4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblOpzione3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblOpzione2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblOpzione1 = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblModem2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblVersioneApp = New System.Windows.Forms.Label()
        Me.lblPunti = New System.Windows.Forms.Label()
        Me.lblVerApp = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblVersioneMax = New System.Windows.Forms.Label()
        Me.lblPuntiApp = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.bp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bp
        '
        Me.bp.Controls.Add(Me.GroupBox1)
        Me.bp.Controls.Add(Me.btnChiudi)
        resources.ApplyResources(Me.bp, "bp")
        Me.bp.Name = "bp"
        Me.bp.Style.Blend.Enabled = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblOpzione4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblOpzione3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblOpzione2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblOpzione1)
        Me.GroupBox1.Controls.Add(Me.lblUser)
        Me.GroupBox1.Controls.Add(Me.lblModem2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblVersioneApp)
        Me.GroupBox1.Controls.Add(Me.lblPunti)
        Me.GroupBox1.Controls.Add(Me.lblVerApp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblVersioneMax)
        Me.GroupBox1.Controls.Add(Me.lblPuntiApp)
        Me.GroupBox1.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblOpzione4
        '
        Me.lblOpzione4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblOpzione4, "lblOpzione4")
        Me.lblOpzione4.Name = "lblOpzione4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblOpzione3
        '
        Me.lblOpzione3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblOpzione3, "lblOpzione3")
        Me.lblOpzione3.Name = "lblOpzione3"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'lblOpzione2
        '
        Me.lblOpzione2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblOpzione2, "lblOpzione2")
        Me.lblOpzione2.Name = "lblOpzione2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblOpzione1
        '
        Me.lblOpzione1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblOpzione1, "lblOpzione1")
        Me.lblOpzione1.Name = "lblOpzione1"
        '
        'lblUser
        '
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblUser, "lblUser")
        Me.lblUser.Name = "lblUser"
        '
        'lblModem2
        '
        resources.ApplyResources(Me.lblModem2, "lblModem2")
        Me.lblModem2.Name = "lblModem2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblVersioneApp
        '
        Me.lblVersioneApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblVersioneApp, "lblVersioneApp")
        Me.lblVersioneApp.Name = "lblVersioneApp"
        '
        'lblPunti
        '
        Me.lblPunti.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPunti, "lblPunti")
        Me.lblPunti.Name = "lblPunti"
        '
        'lblVerApp
        '
        resources.ApplyResources(Me.lblVerApp, "lblVerApp")
        Me.lblVerApp.Name = "lblVerApp"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblVersioneMax
        '
        Me.lblVersioneMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblVersioneMax, "lblVersioneMax")
        Me.lblVersioneMax.Name = "lblVersioneMax"
        '
        'lblPuntiApp
        '
        Me.lblPuntiApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPuntiApp, "lblPuntiApp")
        Me.lblPuntiApp.Name = "lblPuntiApp"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'btnChiudi
        '
        resources.ApplyResources(Me.btnChiudi, "btnChiudi")
        Me.btnChiudi.BackColor = System.Drawing.Color.Transparent
        Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'ctlLicenza
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bp)
        Me.Name = "ctlLicenza"
        Me.Tag = "Guida/menu/Impostazioni generali.htm"
        Me.bp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
