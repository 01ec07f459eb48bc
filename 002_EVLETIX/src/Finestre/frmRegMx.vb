' Fills a window comparing licence details with the application's own values when the form loads.
' It calls LicenzaMx.FindLicence first, then branches on IsLicenced. With a licence, it shows the
' user, points, maximum version and four option flags. Without one, those labels are masked or set
' to fixed text.
Imports Landador.Configurazione
Imports EVLETIX.Finestre

Namespace Finestre
Public Class frmRegMx

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconDataRecorder
        ' FindLicence is called before IsLicenced and the other licence values are read, so the
        ' labels show whatever that lookup found.
        LicenzaMx.FindLicence()
        If LicenzaMx.IsLicenced Then
            lblUser.Text = LicenzaMx.User
            ' A point count of zero shows the unlimited-points text rather than the number 0.
            If LicenzaMx.Punti = 0 Then
                lblPunti.Text = EVLETIX.Risorse.Testi.PuntiIllimitati
            Else
                lblPunti.Text = LicenzaMx.Punti.ToString
            End If
            ' The minor part is padded to two digits: major 3 and minor 5 give "3.05".
            lblVersioneMax.Text = LicenzaMx.MajorVersionMax.ToString() + "." + LicenzaMx.MinorVersionMax.ToString("00")
            ' Indices 0 to 3 map to option labels 1 to 4, and each shows the enabled or disabled
            ' text.
            If LicenzaMx(0) Then
                lblOpzione1.Text = EVLETIX.Risorse.Testi.Abilitato
            Else
                lblOpzione1.Text = EVLETIX.Risorse.Testi.Disabilitato
            End If
            If LicenzaMx(1) Then
                lblOpzione2.Text = EVLETIX.Risorse.Testi.Abilitato
            Else
                lblOpzione2.Text = EVLETIX.Risorse.Testi.Disabilitato
            End If
            If LicenzaMx(2) Then
                lblOpzione3.Text = EVLETIX.Risorse.Testi.Abilitato
            Else
                lblOpzione3.Text = EVLETIX.Risorse.Testi.Disabilitato
            End If
            If LicenzaMx(3) Then
                lblOpzione4.Text = EVLETIX.Risorse.Testi.Abilitato
            Else
                lblOpzione4.Text = EVLETIX.Risorse.Testi.Disabilitato
            End If
        Else
            ' Without a licence, the user, points and version are masked with asterisks, while all
            ' four options still show as enabled.
            lblPunti.Text = "***"
            lblUser.Text = "************"
            lblVersioneMax.Text = "**.**"
            lblOpzione1.Text = EVLETIX.Risorse.Testi.Abilitato
            lblOpzione2.Text = EVLETIX.Risorse.Testi.Abilitato
            lblOpzione3.Text = EVLETIX.Risorse.Testi.Abilitato
            lblOpzione4.Text = EVLETIX.Risorse.Testi.Abilitato
        End If
        ' The application's own points and version are filled in both branches, with the version
        ' in the same two-digit minor format as the licence maximum.
        lblPuntiApp.Text = PuntiApp.ToString()
        lblVersioneApp.Text = App.VersioneMaggiore.ToString() + "." + App.VersioneMinore.ToString("00")
    End Sub

    Private Sub btnTipoLicenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipoLicenza.Click
    End Sub

End Class
End Namespace
