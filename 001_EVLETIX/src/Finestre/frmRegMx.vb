' Fills a license-information window when it loads. It first asks modMainDR.LicenzaMx to find its
' license. If one is found, it shows the user, points, maximum version and four option flags from
' it. Otherwise it shows masked placeholders and marks every option enabled. In both cases the
' application's own points and version are shown too.
Namespace Finestre
Public Class frmRegMx

    Private Sub frm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconDataRecorder
        ' The license lookup runs before IsLicenced and the other license fields are read below.
        modMainDR.LicenzaMx.FindLicence()
        If modMainDR.LicenzaMx.IsLicenced Then
            lblUser.Text = modMainDR.LicenzaMx.User
            ' A point count of 0 is shown as the unlimited text instead of the number.
            If modMainDR.LicenzaMx.Punti = 0 Then
                lblPunti.Text = Risorse.Testi.PuntiIllimitati
            Else
                lblPunti.Text = modMainDR.LicenzaMx.Punti.ToString
            End If

            ' The minor part is padded to two digits, so major 3 and minor 5 display as "3.05".
            lblVersioneMax.Text = modMainDR.LicenzaMx.MajorVersionMax.ToString & "." & modMainDR.LicenzaMx.MinorVersionMax.ToString("00")
            ' Indexes 0 to 3 map in order to the four option labels.
            If modMainDR.LicenzaMx(0) Then
                lblOpzione1.Text = Risorse.Testi.Abilitato
            Else
                lblOpzione1.Text = Risorse.Testi.Disabilitato
            End If
            If modMainDR.LicenzaMx(1) Then
                lblOpzione2.Text = Risorse.Testi.Abilitato
            Else
                lblOpzione2.Text = Risorse.Testi.Disabilitato
            End If
            If modMainDR.LicenzaMx(2) Then
                lblOpzione3.Text = Risorse.Testi.Abilitato
            Else
                lblOpzione3.Text = Risorse.Testi.Disabilitato
            End If
            If modMainDR.LicenzaMx(3) Then
                lblOpzione4.Text = Risorse.Testi.Abilitato
            Else
                lblOpzione4.Text = Risorse.Testi.Disabilitato
            End If
        Else
            ' Without a license the details are masked with asterisks, yet all four options read
            ' as enabled.
            lblPunti.Text = "***"
            lblUser.Text = "************"
            lblVersioneMax.Text = "**.**"
            lblOpzione1.Text = Risorse.Testi.Abilitato
            lblOpzione2.Text = Risorse.Testi.Abilitato
            lblOpzione3.Text = Risorse.Testi.Abilitato
            lblOpzione4.Text = Risorse.Testi.Abilitato
        End If
        ' The application's own values are shown whatever the license state, with the version in
        ' the same major.minor "00" format.
        lblPuntiApp.Text = modMainDR.PuntiApp().ToString
        lblVersioneApp.Text = Landador.Configurazione.App.VersioneMaggiore.ToString & "." & Landador.Configurazione.App.VersioneMinore.ToString("00")
    End Sub

    Private Sub btnTipoLicenza_Click(sender As System.Object, e As System.EventArgs) Handles btnTipoLicenza.Click

    End Sub
End Class
End Namespace
