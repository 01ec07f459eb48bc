Partial Class TrendControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents rbVerticale As System.Windows.Forms.RadioButton
    Friend WithEvents lblNorm As System.Windows.Forms.Label
    Friend WithEvents cmbNormalizzazione As System.Windows.Forms.ComboBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents pnlExt As System.Windows.Forms.Panel
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents pnlInt As System.Windows.Forms.Panel
    Friend WithEvents gbTipoCanali As Marcom.Controlli.GroupBoxEx
    Friend WithEvents rbDigital As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnalog As System.Windows.Forms.RadioButton
    Friend WithEvents Chart As C1.Win.C1Chart.C1Chart
    Friend WithEvents btnOraDx As System.Windows.Forms.Button
    Friend WithEvents btnOraSx As System.Windows.Forms.Button
    Friend WithEvents pnlLegenda As System.Windows.Forms.Panel
    Friend WithEvents csTop As Marcom.Controlli.CollapsibleSplitter
    Friend WithEvents csBottom As Marcom.Controlli.CollapsibleSplitter
    Friend WithEvents btnRipristina As System.Windows.Forms.Button
    Friend WithEvents rbMin As System.Windows.Forms.RadioButton
End Class
