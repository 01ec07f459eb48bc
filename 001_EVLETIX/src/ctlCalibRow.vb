' User control that exposes its ctlCalibRiga2 child controls as a read-only list property.
Imports System.Windows.Forms
Imports Marcom.Utils

Public Class ctlCalibRow
    Private mMisure As List(Of ctlCalibRiga2)

    ''' <summary>
    ''' Costruttore
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so ctlMisura0 exists; the list is built once and never
        ' rebuilt.
        mMisure = GetControlList(Of ctlCalibRiga2)(Me, ctlMisura0)
    End Sub

    ''' <summary>
    ''' Elenco misure (controlli)
    ''' </summary>
    Public ReadOnly Property Misure As List(Of ctlCalibRiga2)
        Get
            Return mMisure
        End Get
    End Property
End Class
