<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportCalib
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportCalib))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.grd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkSovrascriviTag = New System.Windows.Forms.CheckBox()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        '
        'btnAnnulla
        '
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Name = "btnAnnulla"
        '
        'grd
        '
        resources.ApplyResources(Me.grd, "grd")
        Me.grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grd.AutoGenerateColumns = False
        Me.grd.AutoResize = False
        Me.grd.ExtendLastCol = True
        Me.grd.Name = "grd"
        Me.grd.Rows.Count = 1
        Me.grd.Rows.DefaultSize = 16
        Me.grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grd.StyleInfo = resources.GetString("grd.StyleInfo")
        '
        'chkSovrascriviTag
        '
        resources.ApplyResources(Me.chkSovrascriviTag, "chkSovrascriviTag")
        Me.chkSovrascriviTag.Name = "chkSovrascriviTag"
        Me.chkSovrascriviTag.UseVisualStyleBackColor = True
        '
        'frmImportCalib
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.Controls.Add(Me.chkSovrascriviTag)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportCalib"
        Me.ShowInTaskbar = False
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As Button
    Friend WithEvents btnAnnulla As Button
    Friend WithEvents grd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkSovrascriviTag As System.Windows.Forms.CheckBox
End Class
