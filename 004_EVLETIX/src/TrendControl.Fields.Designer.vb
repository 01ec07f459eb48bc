Imports Dratefen
Imports Marcom.Controlli
Imports Dratefen.Controlli
Imports System.Windows.Forms
Imports C1.Win.C1Chart
Imports System.ComponentModel

Partial Public Class TrendControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miCancella As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlIntestazionePenne As System.Windows.Forms.Panel
    Friend WithEvents EvletixImageList As Dratefen.Controlli.EvletixImageList
    Friend WithEvents btnAddPen As System.Windows.Forms.Button
    Friend WithEvents pnlTimeSelect As System.Windows.Forms.Panel
    Friend WithEvents gbAvantiIndietro As Marcom.Controlli.GroupBoxEx
    Friend WithEvents btnIndietroVeloce As System.Windows.Forms.Button
    Friend WithEvents btnAvantiVeloce As System.Windows.Forms.Button
    Friend WithEvents btnAvanti As System.Windows.Forms.Button
    Friend WithEvents btnIndietro As System.Windows.Forms.Button
    Friend WithEvents gbIntervallo As Marcom.Controlli.GroupBoxEx
    Friend WithEvents cmbIntervallo As System.Windows.Forms.ComboBox
    Friend WithEvents gbDataFinale As Marcom.Controlli.GroupBoxEx
    Private WithEvents dtpTimeEnd As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpDateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbDataIniziale As Marcom.Controlli.GroupBoxEx
    Private WithEvents dtpTimeStart As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpDateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlIstogramma As System.Windows.Forms.Panel
    Friend WithEvents gbIstAvantiIndietro As Marcom.Controlli.GroupBoxEx
    Friend WithEvents btnIstAvanti As System.Windows.Forms.Button
    Friend WithEvents btnIstIndietro As System.Windows.Forms.Button
    Friend WithEvents gbScale As Marcom.Controlli.GroupBoxEx
    Friend WithEvents lblOgni As System.Windows.Forms.Label
    Friend WithEvents cmbFrequenza As System.Windows.Forms.ComboBox
    Friend WithEvents cmbScalaTemp As System.Windows.Forms.ComboBox
    Friend WithEvents gbDataOra As Marcom.Controlli.GroupBoxEx
    Friend WithEvents dtpIstDateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents pnlBottomDx As System.Windows.Forms.Panel
    Friend WithEvents btnEsporta1 As System.Windows.Forms.Button
    Friend WithEvents btnEsporta2 As System.Windows.Forms.Button
    Friend WithEvents chkVisible As System.Windows.Forms.CheckBox
    Friend WithEvents grdPenne As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnToDataFinale As System.Windows.Forms.Button
    Friend WithEvents btnToDataIniziale As System.Windows.Forms.Button
    Friend WithEvents bsPenne As System.Windows.Forms.BindingSource
    Friend WithEvents cmbCanale As System.Windows.Forms.ComboBox
    Friend WithEvents bsChannels As System.Windows.Forms.BindingSource
    Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Friend WithEvents chkShowGraphLabel As CheckBox

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> ReadOnly Property MinDate As Date
        Get
            Return mMinDate
        End Get
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> ReadOnly Property MaxDate As Date
        Get
            Return mMaxDate
        End Get
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> ReadOnly Property DateStart As Date
        Get
            Return mDataStart
        End Get
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> ReadOnly Property DateEnd As Date
        Get
            Return mDataEnd
        End Get
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> ReadOnly Property Sampling As Integer
        Get
            Return mSampling
        End Get
    End Property


    Property ShowMinMax As Boolean
        Get
            Return mShowMinMax
        End Get
        Set(value As Boolean)
            mShowMinMax = value
        End Set
    End Property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> ReadOnly Property Logger As Marcom.McLog.Log
        Get
            Return modMain.Logger
        End Get
    End Property

End Class
