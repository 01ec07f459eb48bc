Option Strict On
Option Explicit On
Option Infer Off

Imports Dratefen


Public Class ctlStatoOPCUA
    Private WithEvents mPrj As Project

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Dispose removes pnl's first child, expecting the server control added here.
    ''' </summary>
    Public Sub Init(ByVal serverControl As Landador.OPCUA.Controls.ServerCtl)
        mPrj = Progetto
        'Aggiunge al pannello il Server Control
        Me.pnl.Controls.Add(serverControl)
        serverControl.Dock = DockStyle.Fill
    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        ' Disposing detaches the server control from pnl first, so it is not disposed along with
        ' this panel.
        mPrj = Nothing
        Me.Dispose()
    End Sub

    Private Sub ctl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With bp.Style.Blend
            .Style = Landador.Controlli.BlendStyle.Horizontal
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

    End Sub

End Class
