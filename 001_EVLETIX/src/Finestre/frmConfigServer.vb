' A settings window for an OPC UA server. It edits the transport quotas and server configuration
' of the SettingsUA object passed to the constructor. On Load, setLimits widens the control
' ranges, then the stored values are copied into the controls, and only after that are the change
' handlers attached and the dirty flag cleared. Apply copies the controls back into the same
' object, renews the URL reservation and firewall ports, and saves the file. mPorteFirewall is
' shared by Load, Apply and the HTTP/TCP handlers, and it drives the firewall labels. The HTTP/TCP
' handlers keep at least one transport enabled and the two ports different.
Imports Opc
Imports EVLETIX.Driver

Namespace Finestre
Friend Class frmConfigServer

#Region "Membri privati"

    Private mIsOK As Boolean
    ''' <summary>
    ''' Dirty flag: edits set it through modificato(True), while Load and Apply clear it. The OK
    ''' handler reads it to decide whether Apply must run before closing.
    ''' </summary>
    Private mIsModificato As Boolean

    ''' <summary>
    ''' Cached firewall ports. Load fills it from GetFirewallAccessPorts, and Apply replaces it with
    ''' the list returned by SetFirewallAccessPorts. firewallPortsToFrm and getIsFirewallOK both
    ''' read it.
    ''' </summary>
    Private mPorteFirewall As List(Of Integer) = New List(Of Integer)

    ''' <summary>
    ''' The settings object handed in by the caller. Load reads it, and Apply writes every field
    ''' back into it before saving.
    ''' </summary>
    Private mSettingUA As SettingsUA

    ''' <summary>
    ''' Shows the validation message beside RegExTextBox2 controls; set or cleared in modifica.
    ''' </summary>
    Private mEP As ErrorProvider = New ErrorProvider
    ''' <summary>
    ''' Background for labels that report a problem: a port not open in the firewall, or a reserved
    ''' URL that does not match the HTTP setting.
    ''' </summary>
    Private mErrorColor As Color = Color.LightSalmon

#End Region

#Region "Costruttore"

    ''' <summary>
    ''' Only stores the settings reference; nothing is read from it until the Load event.
    ''' </summary>
    Public Sub New(settingUA As SettingsUA)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        mSettingUA = settingUA

    End Sub

#End Region

#Region "Metodi privati"

    Private Sub NavigationBar_ButtonOkClick(sender As Object, e As EventArgs) Handles NavigationBar.ButtonOkClick

        ' Apply runs through PerformClick so the same handler does the work, and only when
        ' something changed, so an untouched form closes without resaving. modificato keeps
        ' btnApply enabled whenever the flag is True, so the click goes through.
        If mIsModificato Then NavigationBar.btnApply.PerformClick()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies every control back into the settings. Decimal.ToInt32 raises OverflowException
    ''' outside the Int32 range, which the Integer.MaxValue maxima from setLimits keep out of reach.
    ''' The ports go through Decimal.ToUInt16, whose range is 0 to 65535.
    ''' </summary>
    Private Sub btnApplica_Click(sender As Object, e As EventArgs) Handles NavigationBar.ButtonApplyClick

        With mSettingUA.TransportQuotas

            .OperationTimeout = Decimal.ToInt32(txtOperationTimeout.Value)
            .ChannelLifetime = Decimal.ToInt32(txtChannelLifetime.Value)
            .SecurityTokenLifetime = Decimal.ToInt32(txtSecurityTokenLifetime.Value)
            .MaxBufferSize = Decimal.ToInt32(txtMaxBufferSize.Value)
            .MaxMessageSize = Decimal.ToInt32(txtMaxMessageSize.Value)
            .MaxStringLength = Decimal.ToInt32(txtMaxStringLength.Value)
            .MaxArrayLength = Decimal.ToInt32(txtMaxArrayLength.Value)
            .MaxByteStringLength = Decimal.ToInt32(txtMaxByteStringLength.Value)

        End With

        ' ServerConfiguration
        With mSettingUA.ServerConfiguration

            .HttpEnable = chkHttpEnable.Checked
            .HttpPort = Decimal.ToUInt16(txtHttpPort.Value)
            .TcpEnable = chkTcpEnable.Checked
            .TcpPort = Decimal.ToUInt16(txtTcpPort.Value)

            .DiagnosticsEnabled = chkDiagnosticsEnabled.Checked
            .MaxSessionCount = Decimal.ToInt32(txtMaxSessionCount.Value)
            .MinSessionTimeout = Decimal.ToInt32(txtMinSessionTimeout.Value)
            .MaxSessionTimeout = Decimal.ToInt32(txtMaxSessionTimeout.Value)

            .MaxBrowseContinuationPoints = Decimal.ToInt32(txtMaxBrowseContinuationPoints.Value)
            .MaxQueryContinuationPoints = Decimal.ToInt32(txtMaxQueryContinuationPoints.Value)
            .MaxHistoryContinuationPoints = Decimal.ToInt32(txtMaxHistoryContinuationPoints.Value)

            .MaxRequestAge = Decimal.ToInt32(txtMaxRequestAge.Value)

            .MinPublishingInterval = Decimal.ToInt32(txtMinPublishingInterval.Value)
            .MaxPublishingInterval = Decimal.ToInt32(txtMaxPublishingInterval.Value)
            .PublishingResolution = Decimal.ToInt32(txtPublishingResolution.Value)
            .MaxSubscriptionLifetime = Decimal.ToInt32(txtMaxSubscriptionLifetime.Value)

            .MaxMessageQueueSize = Decimal.ToInt32(txtMaxMessageQueueSize.Value)
            .MaxNotificationQueueSize = Decimal.ToInt32(txtMaxNotificationQueueSize.Value)
            .MaxNotificationsPerPublish = Decimal.ToInt32(txtMaxNotificationsPerPublish.Value)

            .MinMetadataSamplingInterval = Decimal.ToInt32(txtMinMetadataSamplingInterval.Value)

            .MaxRegistrationInterval = Decimal.ToInt32(txtMaxRegistrationInterval.Value)
            .MaxSubscriptionCount = Decimal.ToInt32(txtMaxSubscriptionCount.Value)

            ' The reservation is renewed first, then read back, so the label shows the actual
            ' reservation rather than the requested one; checkReserverdUrl then compares it with
            ' the current HTTP state and port.
            .UpdateReservation(modMainDR.Logger)
            lblReservedUrl.Text = .GetReservation

            checkReserverdUrl()

            ' The returned list becomes the new cache before the labels are rebuilt, so the Sì/No
            ' flags reflect the ports just set.
            mPorteFirewall = .SetFirewallAccessPorts
            firewallPortsToFrm()
        End With

        ' Saved once, after both the quota and server sections have been written.
        mSettingUA.Save(modMainDR.FileImpostazioniUA)

        ' Clearing the flag hides the restart notice and disables Apply until the next edit.
        modificato(False)

    End Sub

    ''' <summary>
    ''' Must run before Load writes the stored values, so every value up to Integer.MaxValue fits
    ''' inside each control's range.
    ''' </summary>
    Private Sub setLimits()

        With txtOperationTimeout

            ' Timing quotas step by 1000 per up/down click, for example 60000 to 61000, with a
            ' floor of 10.
            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1000

        End With

        With txtChannelLifetime

            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1000

        End With

        With txtSecurityTokenLifetime

            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1000

        End With

        ' Size and length quotas step by 1, with the same floor of 10.
        With txtMaxBufferSize

            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1

        End With

        With txtMaxMessageSize
            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1
        End With

        With txtMaxStringLength
            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1
        End With

        With txtMaxArrayLength
            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1
        End With

        With txtMaxByteStringLength
            .Minimum = 10
            .Maximum = Integer.MaxValue
            .Increment = 1
        End With

        ' The server-configuration controls only get a wider Maximum; their Minimum and Increment
        ' stay as configured for the control.
        With txtMaxSessionCount
            .Maximum = Integer.MaxValue
        End With
        With txtMinSessionTimeout
            .Maximum = Integer.MaxValue
        End With
        With txtMaxSessionTimeout
            .Maximum = Integer.MaxValue
        End With
        With txtMaxBrowseContinuationPoints
            .Maximum = Integer.MaxValue
        End With
        With txtMaxQueryContinuationPoints
            .Maximum = Integer.MaxValue
        End With
        With txtMaxHistoryContinuationPoints
            .Maximum = Integer.MaxValue
        End With
        With txtMaxRequestAge
            .Maximum = Integer.MaxValue
        End With
        With txtMinPublishingInterval
            .Maximum = Integer.MaxValue
        End With
        With txtMaxPublishingInterval
            .Maximum = Integer.MaxValue
        End With
        With txtPublishingResolution
            .Maximum = Integer.MaxValue
        End With
        With txtMaxSubscriptionLifetime
            .Maximum = Integer.MaxValue
        End With
        With txtMaxMessageQueueSize
            .Maximum = Integer.MaxValue
        End With
        With txtMaxNotificationQueueSize
            .Maximum = Integer.MaxValue
        End With
        With txtMaxNotificationsPerPublish
            .Maximum = Integer.MaxValue
        End With
        With txtMinMetadataSamplingInterval
            .Maximum = Integer.MaxValue
        End With
        With txtMaxRegistrationInterval
            .Maximum = Integer.MaxValue
        End With
        With txtMaxSubscriptionCount
            .Maximum = Integer.MaxValue
        End With
    End Sub

    Private Sub frm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Icon = Res.CommonRes.IconDataRecorder

        AcceptButton = NavigationBar.btnOK
        CancelButton = NavigationBar.btnCancel

        ' The notice is shown when the current user is not an administrator.
        lblAdminRequested.Visible = Not (Landador.Utils.UserUtils.IsAdministrator())

        setLimits()


        With mSettingUA.TransportQuotas

            txtOperationTimeout.Value = .OperationTimeout
            txtChannelLifetime.Value = .ChannelLifetime
            txtSecurityTokenLifetime.Value = .SecurityTokenLifetime
            txtMaxBufferSize.Value = .MaxBufferSize
            txtMaxMessageSize.Value = .MaxMessageSize
            txtMaxStringLength.Value = .MaxStringLength
            txtMaxArrayLength.Value = .MaxArrayLength
            txtMaxByteStringLength.Value = .MaxByteStringLength

        End With


        ' Only the server-configuration block is guarded. On an exception the text is shown in a
        ' message box and Load carries on, so the remaining controls keep their previous values.
        Try

            ' ServerConfiguration
            With mSettingUA.ServerConfiguration

                ' The firewall labels are first drawn with whatever port values the controls hold
                ' at this point; the port assignments below refresh them again.
                mPorteFirewall = .GetFirewallAccessPorts
                firewallPortsToFrm()

                chkHttpEnable.Checked = .HttpEnable
                ' The Handles clauses are active from construction, so this assignment already
                ' runs HttpChanged. That updates the address label and firewall flags and sets the
                ' dirty flag. If the value equals the TCP control's current value, the TCP port is
                ' lowered by one before the next line overwrites it.
                txtHttpPort.Value = .HttpPort
                chkTcpEnable.Checked = .TcpEnable
                txtTcpPort.Value = .TcpPort

                chkDiagnosticsEnabled.Checked = .DiagnosticsEnabled
                txtMaxSessionCount.Value = .MaxSessionCount
                txtMinSessionTimeout.Value = .MinSessionTimeout
                txtMaxSessionTimeout.Value = .MaxSessionTimeout

                txtMaxBrowseContinuationPoints.Value = .MaxBrowseContinuationPoints
                txtMaxQueryContinuationPoints.Value = .MaxQueryContinuationPoints
                txtMaxHistoryContinuationPoints.Value = .MaxHistoryContinuationPoints

                txtMaxRequestAge.Value = .MaxRequestAge

                txtMinPublishingInterval.Value = .MinPublishingInterval
                txtMaxPublishingInterval.Value = .MaxPublishingInterval
                txtPublishingResolution.Value = .PublishingResolution
                txtMaxSubscriptionLifetime.Value = .MaxSubscriptionLifetime

                txtMaxMessageQueueSize.Value = .MaxMessageQueueSize
                txtMaxNotificationQueueSize.Value = .MaxNotificationQueueSize
                txtMaxNotificationsPerPublish.Value = .MaxNotificationsPerPublish

                txtMinMetadataSamplingInterval.Value = .MinMetadataSamplingInterval

                txtMaxRegistrationInterval.Value = .MaxRegistrationInterval
                txtMaxSubscriptionCount.Value = .MaxSubscriptionCount

                ' The reservation is only read here, not renewed; checkReserverdUrl colours it
                ' against the loaded port.
                lblReservedUrl.Text = .GetReservation

                checkReserverdUrl()

            End With


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' Attached only after loading, so filling the fields does not call modifica.
        ' modificato(False) then clears the flag that HttpChanged and TcpChanged set while the
        ' ports were being loaded.
        addHandlers()
        modificato(False)

        chkHttpEnable.Select()

    End Sub

    ''' <summary>
    ''' Joins the cached ports with ", ". For example {4840, 8080} gives "4840, 8080", and an empty
    ''' list shows the resource text instead. Each transport's port is then checked against the
    ''' cache.
    ''' </summary>
    Private Sub firewallPortsToFrm()

        Dim port As Integer
        Dim txt As String = String.Empty

        For Each port In mPorteFirewall
            If Not String.IsNullOrEmpty(txt) Then txt &= ", "
            txt &= port.ToString
        Next

        If String.IsNullOrEmpty(txt) Then
            lblFirewallAccessPorts.Text = Risorse.Testi.FirewallNoPorts
        Else
            lblFirewallAccessPorts.Text = txt
        End If


        ' Each check uses the port currently in the control, not the saved one, so the flags
        ' follow edits before Apply.
        If getIsFirewallOK(Decimal.ToInt32(txtHttpPort.Value)) Then
            lblHttpFirewallAccess.Text = "Sì"
            lblHttpFirewallAccess.BackColor = SystemColors.Control
        Else
            lblHttpFirewallAccess.Text = "No"
            lblHttpFirewallAccess.BackColor = mErrorColor
        End If

        If getIsFirewallOK(Decimal.ToInt32(txtTcpPort.Value)) Then
            lblTcpFirewallAccess.Text = "Sì"
            lblTcpFirewallAccess.BackColor = SystemColors.Control
        Else
            lblTcpFirewallAccess.Text = "No"
            lblTcpFirewallAccess.BackColor = mErrorColor
        End If

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles NavigationBar.ButtonHelpClick
        ' The form's Tag is used as the help topic, so it must be set before the help button is
        ' pressed.
        HTMLHelp.VisualizzaTopic(Me.Tag.ToString, Nothing)
    End Sub

    ''' <summary>
    ''' The HTTP and TCP checkboxes and port controls are absent here because their Handles clauses
    ''' already route them to HttpChanged and TcpChanged.
    ''' </summary>
    Private Sub addHandlers()


        AddHandler txtChannelLifetime.TextChanged, AddressOf modifica
        AddHandler txtMaxArrayLength.TextChanged, AddressOf modifica
        AddHandler txtMaxBufferSize.TextChanged, AddressOf modifica
        AddHandler txtMaxByteStringLength.TextChanged, AddressOf modifica
        AddHandler txtMaxMessageSize.TextChanged, AddressOf modifica
        AddHandler txtMaxStringLength.TextChanged, AddressOf modifica
        AddHandler txtOperationTimeout.TextChanged, AddressOf modifica
        AddHandler txtSecurityTokenLifetime.TextChanged, AddressOf modifica

        AddHandler chkDiagnosticsEnabled.CheckedChanged, AddressOf modifica
        AddHandler txtMaxSessionCount.TextChanged, AddressOf modifica
        AddHandler txtMinSessionTimeout.TextChanged, AddressOf modifica
        AddHandler txtMaxSessionTimeout.TextChanged, AddressOf modifica

        AddHandler txtMaxBrowseContinuationPoints.TextChanged, AddressOf modifica
        AddHandler txtMaxQueryContinuationPoints.TextChanged, AddressOf modifica
        AddHandler txtMaxHistoryContinuationPoints.TextChanged, AddressOf modifica

        AddHandler txtMaxRequestAge.TextChanged, AddressOf modifica

        AddHandler txtMinPublishingInterval.TextChanged, AddressOf modifica
        AddHandler txtMaxPublishingInterval.TextChanged, AddressOf modifica
        AddHandler txtPublishingResolution.TextChanged, AddressOf modifica
        AddHandler txtMaxSubscriptionLifetime.TextChanged, AddressOf modifica

        AddHandler txtMaxMessageQueueSize.TextChanged, AddressOf modifica
        AddHandler txtMaxNotificationQueueSize.TextChanged, AddressOf modifica
        AddHandler txtMaxNotificationsPerPublish.TextChanged, AddressOf modifica

        AddHandler txtMinMetadataSamplingInterval.TextChanged, AddressOf modifica

        AddHandler txtMaxRegistrationInterval.TextChanged, AddressOf modifica
        AddHandler txtMaxSubscriptionCount.TextChanged, AddressOf modifica

    End Sub

    ''' <summary>
    ''' Shared change handler for the quota and server controls: validates the sender when it
    ''' supports validation, then marks the form modified.
    ''' </summary>
    Private Sub modifica(sender As Object, e As EventArgs)

        ' Other senders, such as the diagnostics checkbox, skip validation but still set the dirty
        ' flag.
        If TypeOf sender Is Landador.Controlli.RegExTextBox2 Then

            Dim txt As Landador.Controlli.RegExTextBox2 = DirectCast(sender, Landador.Controlli.RegExTextBox2)

            If txt.IsValid Then
                ' An empty message removes the error icon.
                mEP.SetError(txt, String.Empty)
            Else
                mEP.SetError(txt, txt.GetErrorMessage)
            End If

        End If

        modificato(True)

    End Sub

#End Region

#Region "MyBase"


    ''' <summary>
    ''' OK is fixed to True here, so the OK button stays enabled, while the restart notice and Apply
    ''' follow val. IIf returns an Object that is converted back to Boolean on assignment.
    ''' </summary>
    Private Sub modificato(val As Boolean)

        mIsModificato = val
        Dim OK As Boolean = True

        mIsOK = OK
        NavigationBar.btnOK.Enabled = OK

        lblRestartRequested.Visible = IIf(Not OK, False, val)
        NavigationBar.btnApply.Enabled = IIf(Not OK, False, val)
    End Sub


#End Region

    Private Sub HttpChanged(sender As Object, e As EventArgs) Handles chkHttpEnable.CheckedChanged, txtHttpPort.ValueChanged

        modificato(True)

        lblHttpAddress.Text = "http://localhost:" & txtHttpPort.Value.ToString & "/Dratefen/DataRecorder"

        If sender Is chkHttpEnable Then
            ' Keeps at least one transport on: unchecking HTTP while TCP is off re-checks TCP,
            ' which in turn runs TcpChanged.
            If Not chkHttpEnable.Checked AndAlso Not chkTcpEnable.Checked Then
                chkTcpEnable.Checked = True
            End If
        Else
            ' Keeps the ports apart by lowering TCP: HTTP 4840 with TCP 4840 leaves TCP at 4839.
            ' That change raises TcpChanged, which compares the two ports again.
            If txtHttpPort.Value = txtTcpPort.Value Then
                txtTcpPort.Value -= 1
            End If
        End If

        firewallPortsToFrm()

        ' Only the HTTP handler rechecks the reservation, since it depends only on the HTTP
        ' checkbox and port.
        checkReserverdUrl()
    End Sub

    Private Sub TcpChanged(sender As Object, e As EventArgs) Handles chkTcpEnable.CheckedChanged, txtTcpPort.ValueChanged

        modificato(True)

        lblTcpAddress.Text = "opc.tcp://localhost:" & txtTcpPort.Value.ToString & "/Dratefen/DataRecorder"

        If sender Is chkTcpEnable Then
            ' Mirror of the HTTP rule: unchecking TCP while HTTP is off turns HTTP back on.
            If Not chkHttpEnable.Checked AndAlso Not chkTcpEnable.Checked Then
                chkHttpEnable.Checked = True
            End If
        Else
            ' Here it is the HTTP port that yields: TCP 4840 with HTTP 4840 leaves HTTP at 4839.
            ' That re-enters HttpChanged, which also rechecks the reservation.
            If txtHttpPort.Value = txtTcpPort.Value Then
                txtHttpPort.Value -= 1
            End If
        End If

        firewallPortsToFrm()

    End Sub

    Private Sub checkReserverdUrl()
        ' Se ho abilitato HTTP allora l'URL riservato deve corrispondere alla porta impostata dall'utente
        ' Se ho disabilitato HTTP, l'URL riservato deve essere vuoto
        Dim urlErrato As Boolean

        If chkHttpEnable.Checked Then
            If String.IsNullOrEmpty(lblReservedUrl.Text) Then
                urlErrato = True
            Else
                urlErrato = Not lblReservedUrl.Text.StartsWith("http://+:" & txtHttpPort.Value.ToString & "/")
            End If
        Else
            ' With HTTP off, any non-empty reservation is shown as an error.
            urlErrato = Not String.IsNullOrEmpty(lblReservedUrl.Text)
        End If

        If urlErrato Then
            lblReservedUrl.BackColor = mErrorColor
        Else
            lblReservedUrl.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' A port counts as open only if it is in the cached list last read or set, not by querying the
    ''' firewall again.
    ''' </summary>
    Private Function getIsFirewallOK(port As Integer) As Boolean
        Return mPorteFirewall.Contains(port)
    End Function


End Class
End Namespace
