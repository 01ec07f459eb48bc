' Shows the current license details in this control. On load it paints the gradient background,
' then Init asks LicenzaMx to find the license and fills the labels with the user, points, maximum
' version and four option flags. Without a license these labels show asterisk masks, and all four
' options read as enabled. The application's own points and version are shown in both cases.
Imports EVLETIX.Risorse

Public Class ctlLicenza

#Region " Private declarations "


#End Region

#Region " Procedure e funzioni generali "

    Private Sub ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With Me.bp.Style.Blend
            .Style = Landador.Controlli.BlendStyle.FromBottomRight
            .StartColor = GradientColor2
            .FinishColor = GradientColor1
        End With

        Init()
    End Sub

    Private Sub Init()
        ' FindLicence runs before any license property is read, so the check and values below come
        ' from this lookup.
        modMainDR.LicenzaMx.FindLicence()
        If modMainDR.LicenzaMx.IsLicenced Then
            lblUser.Text = modMainDR.LicenzaMx.User
            ' A point count of zero is shown as unlimited rather than as "0".
            If modMainDR.LicenzaMx.Punti = 0 Then
                lblPunti.Text = Testi.PuntiIllimitati
            Else
                lblPunti.Text = modMainDR.LicenzaMx.Punti.ToString
            End If
            ' The minor part is padded to two digits, so major 3 and minor 5 display as "3.05".
            lblVersioneMax.Text = modMainDR.LicenzaMx.MajorVersionMax.ToString + "." + modMainDR.LicenzaMx.MinorVersionMax.ToString("00")
            ' Indexes 0 to 3 give the four option flags, each mapped to its own label.
            If modMainDR.LicenzaMx(0) Then
                lblOpzione1.Text = Testi.Abilitato
            Else
                lblOpzione1.Text = Testi.Disabilitato
            End If
            If modMainDR.LicenzaMx(1) Then
                lblOpzione2.Text = Testi.Abilitato
            Else
                lblOpzione2.Text = Testi.Disabilitato
            End If
            If modMainDR.LicenzaMx(2) Then
                lblOpzione3.Text = Testi.Abilitato
            Else
                lblOpzione3.Text = Testi.Disabilitato
            End If
            If modMainDR.LicenzaMx(3) Then
                lblOpzione4.Text = Testi.Abilitato
            Else
                lblOpzione4.Text = Testi.Disabilitato
            End If
        Else
            lblPunti.Text = "***"
            lblUser.Text = "************"
            lblVersioneMax.Text = "**.**"
            lblOpzione1.Text = Testi.Abilitato
            lblOpzione2.Text = Testi.Abilitato
            lblOpzione3.Text = Testi.Abilitato
            lblOpzione4.Text = Testi.Abilitato
        End If
        ' These two labels are filled whether or not a license was found, with the version in the
        ' same padded format.
        lblPuntiApp.Text = PuntiApp().ToString
        lblVersioneApp.Text = Landador.Configurazione.App.VersioneMaggiore.ToString + "." + Landador.Configurazione.App.VersioneMinore.ToString("00")
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChiudi.Click
        ' Closing disposes the control instead of hiding it.
        MyBase.Dispose()
    End Sub

    Private Sub modificato(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region


End Class
