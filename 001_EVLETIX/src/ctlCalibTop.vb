Imports System.Windows.Forms
Imports Landador.Utils

Public Class ctlCalibTop
    Private mCtlCalibIntestazione As List(Of ctlCalibIntestazione)

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Must follow InitializeComponent, because until then ctlCalibIntestazione0 and the other
        ' panels are still Nothing.
        mCtlCalibIntestazione = ControlUtils.GetControlList(Of ctlCalibIntestazione)(Me, Me.ctlCalibIntestazione0)
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Public ReadOnly Property CtlCalibIntestazioni As List(Of ctlCalibIntestazione)
        Get
            Return mCtlCalibIntestazione
        End Get
    End Property
End Class
