Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegMx
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegMx))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblPunti = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPuntiApp = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblVersioneApp = New System.Windows.Forms.Label()
        Me.lblVerApp = New System.Windows.Forms.Label()
        Me.lblVersioneMax = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnTipoLicenza = New System.Windows.Forms.Button()
        Me.lblOpzione1 = New System.Windows.Forms.Label()
        Me.lblModem2 = New System.Windows.Forms.Label()
        Me.lblOpzione2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblOpzione3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblOpzione4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Name = "cmdOK"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblUser
        '
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblUser, "lblUser")
        Me.lblUser.Name = "lblUser"
        '
        'lblPunti
        '
        Me.lblPunti.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPunti, "lblPunti")
        Me.lblPunti.Name = "lblPunti"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblPuntiApp
        '
        Me.lblPuntiApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblPuntiApp, "lblPuntiApp")
        Me.lblPuntiApp.Name = "lblPuntiApp"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblVersioneApp
        '
        Me.lblVersioneApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblVersioneApp, "lblVersioneApp")
        Me.lblVersioneApp.Name = "lblVersioneApp"
        '
        'lblVerApp
        '
        resources.ApplyResources(Me.lblVerApp, "lblVerApp")
        Me.lblVerApp.Name = "lblVerApp"
        '
        'lblVersioneMax
        '
        Me.lblVersioneMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblVersioneMax, "lblVersioneMax")
        Me.lblVersioneMax.Name = "lblVersioneMax"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'btnTipoLicenza
        '
        resources.ApplyResources(Me.btnTipoLicenza, "btnTipoLicenza")
        Me.btnTipoLicenza.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTipoLicenza.Name = "btnTipoLicenza"
        '
        'lblOpzione1
        '
        Me.lblOpzione1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblOpzione1, "lblOpzione1")
        Me.lblOpzione1.Name = "lblOpzione1"
        '
        'lblModem2
        '
        resources.ApplyResources(Me.lblModem2, "lblModem2")
        Me.lblModem2.Name = "lblModem2"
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
        'frmRegMx
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnTipoLicenza
        Me.Controls.Add(Me.lblOpzione4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblOpzione3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblOpzione2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblOpzione1)
        Me.Controls.Add(Me.lblModem2)
        Me.Controls.Add(Me.btnTipoLicenza)
        Me.Controls.Add(Me.lblVersioneApp)
        Me.Controls.Add(Me.lblVerApp)
        Me.Controls.Add(Me.lblVersioneMax)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblPuntiApp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblPunti)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegMx"
        Me.ShowInTaskbar = False
        Me.Tag = "Licenza.htm"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdOK As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lblUser As Label
    Friend WithEvents lblPunti As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblPuntiApp As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblVersioneApp As Label
    Friend WithEvents lblVerApp As Label
    Friend WithEvents btnTipoLicenza As Button
    Friend WithEvents lblOpzione1 As Label
    Friend WithEvents lblModem2 As Label
    Friend WithEvents lblOpzione2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblOpzione3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblOpzione4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblVersioneMax As Label
End Class
End Namespace
