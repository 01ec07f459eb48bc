<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmControl
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AlarmControl))
        Me.GroupCanali = New System.Windows.Forms.GroupBox()
        Me.ListaCanali = New System.Windows.Forms.ListBox()
        Me.btnAggiornaLista = New System.Windows.Forms.Button()
        Me.btnAggiornaCanali = New System.Windows.Forms.Button()
        Me.FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupAllarmi = New System.Windows.Forms.GroupBox()
        Me.GroupDataOra = New System.Windows.Forms.GroupBox()
        Me.DateEnd = New System.Windows.Forms.DateTimePicker()
        Me.DateStart = New System.Windows.Forms.DateTimePicker()
        Me.cbDataEnd = New System.Windows.Forms.CheckBox()
        Me.cbDataStart = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupCanali.SuspendLayout()
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAllarmi.SuspendLayout()
        Me.GroupDataOra.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupCanali
        '
        resources.ApplyResources(Me.GroupCanali, "GroupCanali")
        Me.GroupCanali.Controls.Add(Me.ListaCanali)
        Me.GroupCanali.Name = "GroupCanali"
        Me.GroupCanali.TabStop = False
        '
        'ListaCanali
        '
        resources.ApplyResources(Me.ListaCanali, "ListaCanali")
        Me.ListaCanali.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListaCanali.FormattingEnabled = True
        Me.ListaCanali.MultiColumn = True
        Me.ListaCanali.Name = "ListaCanali"
        Me.ListaCanali.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        '
        'btnAggiornaLista
        '
        resources.ApplyResources(Me.btnAggiornaLista, "btnAggiornaLista")
        Me.btnAggiornaLista.Name = "btnAggiornaLista"
        Me.btnAggiornaLista.UseVisualStyleBackColor = True
        '
        'btnAggiornaCanali
        '
        resources.ApplyResources(Me.btnAggiornaCanali, "btnAggiornaCanali")
        Me.btnAggiornaCanali.Name = "btnAggiornaCanali"
        Me.btnAggiornaCanali.UseVisualStyleBackColor = True
        '
        'FlexGrid
        '
        Me.FlexGrid.AllowEditing = False
        resources.ApplyResources(Me.FlexGrid, "FlexGrid")
        Me.FlexGrid.Name = "FlexGrid"
        Me.FlexGrid.Rows.Count = 1
        Me.FlexGrid.Rows.DefaultSize = 17
        '
        'GroupAllarmi
        '
        resources.ApplyResources(Me.GroupAllarmi, "GroupAllarmi")
        Me.GroupAllarmi.Controls.Add(Me.FlexGrid)
        Me.GroupAllarmi.Name = "GroupAllarmi"
        Me.GroupAllarmi.TabStop = False
        '
        'GroupDataOra
        '
        resources.ApplyResources(Me.GroupDataOra, "GroupDataOra")
        Me.GroupDataOra.Controls.Add(Me.DateEnd)
        Me.GroupDataOra.Controls.Add(Me.DateStart)
        Me.GroupDataOra.Controls.Add(Me.cbDataEnd)
        Me.GroupDataOra.Controls.Add(Me.cbDataStart)
        Me.GroupDataOra.Controls.Add(Me.Label2)
        Me.GroupDataOra.Controls.Add(Me.Label1)
        Me.GroupDataOra.Name = "GroupDataOra"
        Me.GroupDataOra.TabStop = False
        '
        'DateEnd
        '
        resources.ApplyResources(Me.DateEnd, "DateEnd")
        Me.DateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateEnd.Name = "DateEnd"
        '
        'DateStart
        '
        resources.ApplyResources(Me.DateStart, "DateStart")
        Me.DateStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateStart.Name = "DateStart"
        '
        'cbDataEnd
        '
        resources.ApplyResources(Me.cbDataEnd, "cbDataEnd")
        Me.cbDataEnd.Name = "cbDataEnd"
        Me.cbDataEnd.UseVisualStyleBackColor = True
        '
        'cbDataStart
        '
        resources.ApplyResources(Me.cbDataStart, "cbDataStart")
        Me.cbDataStart.Name = "cbDataStart"
        Me.cbDataStart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'AlarmControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnAggiornaLista)
        Me.Controls.Add(Me.GroupDataOra)
        Me.Controls.Add(Me.btnAggiornaCanali)
        Me.Controls.Add(Me.GroupCanali)
        Me.Controls.Add(Me.GroupAllarmi)
        Me.Name = "AlarmControl"
        Me.GroupCanali.ResumeLayout(False)
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAllarmi.ResumeLayout(False)
        Me.GroupDataOra.ResumeLayout(False)
        Me.GroupDataOra.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupCanali As System.Windows.Forms.GroupBox
    Friend WithEvents ListaCanali As System.Windows.Forms.ListBox
    Friend WithEvents btnAggiornaCanali As System.Windows.Forms.Button
    Friend WithEvents btnAggiornaLista As System.Windows.Forms.Button
    Friend WithEvents FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupAllarmi As System.Windows.Forms.GroupBox
    Friend WithEvents GroupDataOra As System.Windows.Forms.GroupBox
    Friend WithEvents DateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbDataEnd As System.Windows.Forms.CheckBox
    Friend WithEvents cbDataStart As System.Windows.Forms.CheckBox

End Class
