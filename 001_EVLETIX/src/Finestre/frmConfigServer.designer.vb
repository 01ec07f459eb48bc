Namespace Finestre
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigServer
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigServer))
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        TT = New ToolTip(components)
        Me.lblMaxStringLength = New System.Windows.Forms.Label
        Me.txtMaxStringLength = New System.Windows.Forms.NumericUpDown
        Me.lblMaxByteStringLength = New System.Windows.Forms.Label
        Me.txtMaxByteStringLength = New System.Windows.Forms.NumericUpDown
        Me.lblMaxArrayLength = New System.Windows.Forms.Label
        Me.txtMaxArrayLength = New System.Windows.Forms.NumericUpDown
        Me.lblSecurityTokenLifetime = New System.Windows.Forms.Label
        Me.txtSecurityTokenLifetime = New System.Windows.Forms.NumericUpDown
        Me.lblMaxMessageSize = New System.Windows.Forms.Label
        Me.txtMaxMessageSize = New System.Windows.Forms.NumericUpDown
        Me.lblMaxBufferSize = New System.Windows.Forms.Label
        Me.txtMaxBufferSize = New System.Windows.Forms.NumericUpDown
        Me.lblChannelLifetime = New System.Windows.Forms.Label
        Me.txtChannelLifetime = New System.Windows.Forms.NumericUpDown
        Me.lblOperationTimeout = New System.Windows.Forms.Label
        Me.txtOperationTimeout = New System.Windows.Forms.NumericUpDown
        Me.tc = New Landador.Controlli.TabControlEx
        Me.tpAddressess = New System.Windows.Forms.TabPage
        Me.PanelEx7 = New Landador.Controlli.PanelEx
        Me.lblFirewallAccessPorts = New System.Windows.Forms.Label
        Me.PanelEx6 = New Landador.Controlli.PanelEx
        Me.lblFirewallAccessPortsLbl = New System.Windows.Forms.Label
        Me.PanelEx5 = New Landador.Controlli.PanelEx
        Me.lblTcpAddressLbl = New System.Windows.Forms.Label
        Me.PanelEx4 = New Landador.Controlli.PanelEx
        Me.lblHttpAddressLbl = New System.Windows.Forms.Label
        Me.PanelEx3 = New Landador.Controlli.PanelEx
        Me.lblTcpFirewallAccess = New System.Windows.Forms.Label
        Me.txtTcpPort = New System.Windows.Forms.NumericUpDown
        Me.lblTcpAddress = New System.Windows.Forms.Label
        Me.chkTcpEnable = New System.Windows.Forms.CheckBox
        Me.PanelEx1 = New Landador.Controlli.PanelEx
        Me.lblHttpFirewallAccess = New System.Windows.Forms.Label
        Me.lblReservedUrl = New System.Windows.Forms.Label
        Me.txtHttpPort = New System.Windows.Forms.NumericUpDown
        Me.chkHttpEnable = New System.Windows.Forms.CheckBox
        Me.lblHttpAddress = New System.Windows.Forms.Label
        Me.PanelEx2 = New Landador.Controlli.PanelEx
        Me.lblFirewallAccess = New System.Windows.Forms.Label
        Me.lblHttpEnable = New Landador.Controlli.LabelEx
        Me.lblTcpPort = New System.Windows.Forms.Label
        Me.lblIndirizzo = New System.Windows.Forms.Label
        Me.lblIndirizzoRiservato = New System.Windows.Forms.Label
        Me.lblRestartRequested = New System.Windows.Forms.Label
        Me.lblAdminRequested = New System.Windows.Forms.Label
        Me.tpOptions = New System.Windows.Forms.TabPage
        Me.lblMaxRegistrationInterval = New System.Windows.Forms.Label
        Me.txtMaxRegistrationInterval = New System.Windows.Forms.NumericUpDown
        Me.lblMinMetadataSamplingInterval = New System.Windows.Forms.Label
        Me.txtMinMetadataSamplingInterval = New System.Windows.Forms.NumericUpDown
        Me.lblMaxNotificationsPerPublish = New System.Windows.Forms.Label
        Me.txtMaxNotificationsPerPublish = New System.Windows.Forms.NumericUpDown
        Me.lblMaxNotificationQueueSize = New System.Windows.Forms.Label
        Me.txtMaxNotificationQueueSize = New System.Windows.Forms.NumericUpDown
        Me.lblMaxMessageQueueSize = New System.Windows.Forms.Label
        Me.txtMaxMessageQueueSize = New System.Windows.Forms.NumericUpDown
        Me.lblMaxSubscriptionLifetime = New System.Windows.Forms.Label
        Me.txtMaxSubscriptionLifetime = New System.Windows.Forms.NumericUpDown
        Me.lblPublishingResolution = New System.Windows.Forms.Label
        Me.txtPublishingResolution = New System.Windows.Forms.NumericUpDown
        Me.lblMaxSubscriptionCount = New System.Windows.Forms.Label
        Me.txtMaxSubscriptionCount = New System.Windows.Forms.NumericUpDown
        Me.lblMaxRequestAge = New System.Windows.Forms.Label
        Me.txtMaxRequestAge = New System.Windows.Forms.NumericUpDown
        Me.lblMaxHistoryContinuationPoints = New System.Windows.Forms.Label
        Me.txtMaxHistoryContinuationPoints = New System.Windows.Forms.NumericUpDown
        Me.lblMaxQueryContinuationPoints = New System.Windows.Forms.Label
        Me.txtMaxQueryContinuationPoints = New System.Windows.Forms.NumericUpDown
        Me.lblMaxBrowseContinuationPoints = New System.Windows.Forms.Label
        Me.txtMaxBrowseContinuationPoints = New System.Windows.Forms.NumericUpDown
        Me.lblMaxSessionTimeout = New System.Windows.Forms.Label
        Me.txtMaxSessionTimeout = New System.Windows.Forms.NumericUpDown
        Me.lblMinSessionTimeout = New System.Windows.Forms.Label
        Me.txtMinSessionTimeout = New System.Windows.Forms.NumericUpDown
        Me.chkDiagnosticsEnabled = New System.Windows.Forms.CheckBox
        Me.lblMaxPublishingInterval = New System.Windows.Forms.Label
        Me.txtMaxPublishingInterval = New System.Windows.Forms.NumericUpDown
        Me.lblMinPublishingInterval = New System.Windows.Forms.Label
        Me.txtMinPublishingInterval = New System.Windows.Forms.NumericUpDown
        Me.lblMaxSessionCount = New System.Windows.Forms.Label
        Me.txtMaxSessionCount = New System.Windows.Forms.NumericUpDown
        Me.lblDiagnosticsEnabled = New System.Windows.Forms.Label
        Me.tpOptionsTransport = New System.Windows.Forms.TabPage
        Me.NavigationBar = New Dratefen.Controlli.NavigationBar
        CType(Me.txtMaxStringLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxByteStringLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxArrayLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSecurityTokenLifetime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMessageSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxBufferSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChannelLifetime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOperationTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc.SuspendLayout()
        Me.tpAddressess.SuspendLayout()
        Me.PanelEx7.SuspendLayout()
        Me.PanelEx6.SuspendLayout()
        Me.PanelEx5.SuspendLayout()
        Me.PanelEx4.SuspendLayout()
        Me.PanelEx3.SuspendLayout()
        CType(Me.txtTcpPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx1.SuspendLayout()
        CType(Me.txtHttpPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx2.SuspendLayout()
        Me.tpOptions.SuspendLayout()
        CType(Me.txtMaxRegistrationInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinMetadataSamplingInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxNotificationsPerPublish, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxNotificationQueueSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMessageQueueSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxSubscriptionLifetime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPublishingResolution, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxSubscriptionCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxRequestAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxHistoryContinuationPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxQueryContinuationPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxBrowseContinuationPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxSessionTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinSessionTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxPublishingInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinPublishingInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxSessionCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOptionsTransport.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.Name = "cmdAnnulla"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'lblMaxStringLength
        '
        resources.ApplyResources(Me.lblMaxStringLength, "lblMaxStringLength")
        Me.lblMaxStringLength.Name = "lblMaxStringLength"
        '
        'txtMaxStringLength
        '
        resources.ApplyResources(Me.txtMaxStringLength, "txtMaxStringLength")
        Me.txtMaxStringLength.Name = "txtMaxStringLength"
        '
        'lblMaxByteStringLength
        '
        resources.ApplyResources(Me.lblMaxByteStringLength, "lblMaxByteStringLength")
        Me.lblMaxByteStringLength.Name = "lblMaxByteStringLength"
        '
        'txtMaxByteStringLength
        '
        resources.ApplyResources(Me.txtMaxByteStringLength, "txtMaxByteStringLength")
        Me.txtMaxByteStringLength.Name = "txtMaxByteStringLength"
        '
        'lblMaxArrayLength
        '
        resources.ApplyResources(Me.lblMaxArrayLength, "lblMaxArrayLength")
        Me.lblMaxArrayLength.Name = "lblMaxArrayLength"
        '
        'txtMaxArrayLength
        '
        resources.ApplyResources(Me.txtMaxArrayLength, "txtMaxArrayLength")
        Me.txtMaxArrayLength.Name = "txtMaxArrayLength"
        '
        'lblSecurityTokenLifetime
        '
        resources.ApplyResources(Me.lblSecurityTokenLifetime, "lblSecurityTokenLifetime")
        Me.lblSecurityTokenLifetime.Name = "lblSecurityTokenLifetime"
        '
        'txtSecurityTokenLifetime
        '
        resources.ApplyResources(Me.txtSecurityTokenLifetime, "txtSecurityTokenLifetime")
        Me.txtSecurityTokenLifetime.Name = "txtSecurityTokenLifetime"
        '
        'lblMaxMessageSize
        '
        resources.ApplyResources(Me.lblMaxMessageSize, "lblMaxMessageSize")
        Me.lblMaxMessageSize.Name = "lblMaxMessageSize"
        '
        'txtMaxMessageSize
        '
        resources.ApplyResources(Me.txtMaxMessageSize, "txtMaxMessageSize")
        Me.txtMaxMessageSize.Name = "txtMaxMessageSize"
        '
        'lblMaxBufferSize
        '
        resources.ApplyResources(Me.lblMaxBufferSize, "lblMaxBufferSize")
        Me.lblMaxBufferSize.Name = "lblMaxBufferSize"
        '
        'txtMaxBufferSize
        '
        resources.ApplyResources(Me.txtMaxBufferSize, "txtMaxBufferSize")
        Me.txtMaxBufferSize.Name = "txtMaxBufferSize"
        '
        'lblChannelLifetime
        '
        resources.ApplyResources(Me.lblChannelLifetime, "lblChannelLifetime")
        Me.lblChannelLifetime.Name = "lblChannelLifetime"
        '
        'txtChannelLifetime
        '
        resources.ApplyResources(Me.txtChannelLifetime, "txtChannelLifetime")
        Me.txtChannelLifetime.Name = "txtChannelLifetime"
        '
        'lblOperationTimeout
        '
        resources.ApplyResources(Me.lblOperationTimeout, "lblOperationTimeout")
        Me.lblOperationTimeout.Name = "lblOperationTimeout"
        '
        'txtOperationTimeout
        '
        resources.ApplyResources(Me.txtOperationTimeout, "txtOperationTimeout")
        Me.txtOperationTimeout.Name = "txtOperationTimeout"
        '
        'tc
        '
        resources.ApplyResources(Me.tc, "tc")
        Me.tc.Bevel = True
        Me.tc.Controls.Add(Me.tpAddressess)
        Me.tc.Controls.Add(Me.tpOptions)
        Me.tc.Controls.Add(Me.tpOptionsTransport)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.SelectedTabColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.tc.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tpAddressess
        '
        Me.tpAddressess.BackColor = System.Drawing.SystemColors.Control
        Me.tpAddressess.Controls.Add(Me.PanelEx7)
        Me.tpAddressess.Controls.Add(Me.PanelEx6)
        Me.tpAddressess.Controls.Add(Me.PanelEx5)
        Me.tpAddressess.Controls.Add(Me.PanelEx4)
        Me.tpAddressess.Controls.Add(Me.PanelEx3)
        Me.tpAddressess.Controls.Add(Me.PanelEx1)
        Me.tpAddressess.Controls.Add(Me.PanelEx2)
        Me.tpAddressess.Controls.Add(Me.lblRestartRequested)
        Me.tpAddressess.Controls.Add(Me.lblAdminRequested)
        resources.ApplyResources(Me.tpAddressess, "tpAddressess")
        Me.tpAddressess.Name = "tpAddressess"
        '
        'PanelEx7
        '
        Me.PanelEx7.Controls.Add(Me.lblFirewallAccessPorts)
        resources.ApplyResources(Me.PanelEx7, "PanelEx7")
        Me.PanelEx7.Name = "PanelEx7"
        Me.PanelEx7.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblFirewallAccessPorts
        '
        resources.ApplyResources(Me.lblFirewallAccessPorts, "lblFirewallAccessPorts")
        Me.lblFirewallAccessPorts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFirewallAccessPorts.Name = "lblFirewallAccessPorts"
        '
        'PanelEx6
        '
        Me.PanelEx6.Controls.Add(Me.lblFirewallAccessPortsLbl)
        resources.ApplyResources(Me.PanelEx6, "PanelEx6")
        Me.PanelEx6.Name = "PanelEx6"
        Me.PanelEx6.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblFirewallAccessPortsLbl
        '
        resources.ApplyResources(Me.lblFirewallAccessPortsLbl, "lblFirewallAccessPortsLbl")
        Me.lblFirewallAccessPortsLbl.Name = "lblFirewallAccessPortsLbl"
        '
        'PanelEx5
        '
        Me.PanelEx5.Controls.Add(Me.lblTcpAddressLbl)
        resources.ApplyResources(Me.PanelEx5, "PanelEx5")
        Me.PanelEx5.Name = "PanelEx5"
        Me.PanelEx5.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblTcpAddressLbl
        '
        resources.ApplyResources(Me.lblTcpAddressLbl, "lblTcpAddressLbl")
        Me.lblTcpAddressLbl.Name = "lblTcpAddressLbl"
        '
        'PanelEx4
        '
        Me.PanelEx4.Controls.Add(Me.lblHttpAddressLbl)
        resources.ApplyResources(Me.PanelEx4, "PanelEx4")
        Me.PanelEx4.Name = "PanelEx4"
        Me.PanelEx4.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblHttpAddressLbl
        '
        resources.ApplyResources(Me.lblHttpAddressLbl, "lblHttpAddressLbl")
        Me.lblHttpAddressLbl.Name = "lblHttpAddressLbl"
        '
        'PanelEx3
        '
        Me.PanelEx3.Controls.Add(Me.lblTcpFirewallAccess)
        Me.PanelEx3.Controls.Add(Me.txtTcpPort)
        Me.PanelEx3.Controls.Add(Me.lblTcpAddress)
        Me.PanelEx3.Controls.Add(Me.chkTcpEnable)
        resources.ApplyResources(Me.PanelEx3, "PanelEx3")
        Me.PanelEx3.Name = "PanelEx3"
        Me.PanelEx3.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblTcpFirewallAccess
        '
        resources.ApplyResources(Me.lblTcpFirewallAccess, "lblTcpFirewallAccess")
        Me.lblTcpFirewallAccess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTcpFirewallAccess.Name = "lblTcpFirewallAccess"
        '
        'txtTcpPort
        '
        resources.ApplyResources(Me.txtTcpPort, "txtTcpPort")
        Me.txtTcpPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txtTcpPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTcpPort.Name = "txtTcpPort"
        Me.txtTcpPort.Value = New Decimal(New Integer() {30001, 0, 0, 0})
        '
        'lblTcpAddress
        '
        resources.ApplyResources(Me.lblTcpAddress, "lblTcpAddress")
        Me.lblTcpAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTcpAddress.Name = "lblTcpAddress"
        '
        'chkTcpEnable
        '
        resources.ApplyResources(Me.chkTcpEnable, "chkTcpEnable")
        Me.chkTcpEnable.Name = "chkTcpEnable"
        Me.chkTcpEnable.UseVisualStyleBackColor = True
        '
        'PanelEx1
        '
        Me.PanelEx1.Controls.Add(Me.lblHttpFirewallAccess)
        Me.PanelEx1.Controls.Add(Me.lblReservedUrl)
        Me.PanelEx1.Controls.Add(Me.txtHttpPort)
        Me.PanelEx1.Controls.Add(Me.chkHttpEnable)
        Me.PanelEx1.Controls.Add(Me.lblHttpAddress)
        resources.ApplyResources(Me.PanelEx1, "PanelEx1")
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblHttpFirewallAccess
        '
        resources.ApplyResources(Me.lblHttpFirewallAccess, "lblHttpFirewallAccess")
        Me.lblHttpFirewallAccess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHttpFirewallAccess.Name = "lblHttpFirewallAccess"
        '
        'lblReservedUrl
        '
        resources.ApplyResources(Me.lblReservedUrl, "lblReservedUrl")
        Me.lblReservedUrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReservedUrl.Name = "lblReservedUrl"
        '
        'txtHttpPort
        '
        resources.ApplyResources(Me.txtHttpPort, "txtHttpPort")
        Me.txtHttpPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.txtHttpPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtHttpPort.Name = "txtHttpPort"
        Me.txtHttpPort.Value = New Decimal(New Integer() {29999, 0, 0, 0})
        '
        'chkHttpEnable
        '
        resources.ApplyResources(Me.chkHttpEnable, "chkHttpEnable")
        Me.chkHttpEnable.Name = "chkHttpEnable"
        Me.chkHttpEnable.UseVisualStyleBackColor = True
        '
        'lblHttpAddress
        '
        resources.ApplyResources(Me.lblHttpAddress, "lblHttpAddress")
        Me.lblHttpAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHttpAddress.Name = "lblHttpAddress"
        '
        'PanelEx2
        '
        Me.PanelEx2.Controls.Add(Me.lblFirewallAccess)
        Me.PanelEx2.Controls.Add(Me.lblHttpEnable)
        Me.PanelEx2.Controls.Add(Me.lblTcpPort)
        Me.PanelEx2.Controls.Add(Me.lblIndirizzo)
        Me.PanelEx2.Controls.Add(Me.lblIndirizzoRiservato)
        resources.ApplyResources(Me.PanelEx2, "PanelEx2")
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Style.Border3DType = CType(6, Landador.Controlli.Border3DTypes)
        '
        'lblFirewallAccess
        '
        resources.ApplyResources(Me.lblFirewallAccess, "lblFirewallAccess")
        Me.lblFirewallAccess.Name = "lblFirewallAccess"
        '
        'lblHttpEnable
        '
        resources.ApplyResources(Me.lblHttpEnable, "lblHttpEnable")
        Me.lblHttpEnable.Name = "lblHttpEnable"
        '
        'lblTcpPort
        '
        resources.ApplyResources(Me.lblTcpPort, "lblTcpPort")
        Me.lblTcpPort.Name = "lblTcpPort"
        '
        'lblIndirizzo
        '
        resources.ApplyResources(Me.lblIndirizzo, "lblIndirizzo")
        Me.lblIndirizzo.Name = "lblIndirizzo"
        '
        'lblIndirizzoRiservato
        '
        resources.ApplyResources(Me.lblIndirizzoRiservato, "lblIndirizzoRiservato")
        Me.lblIndirizzoRiservato.Name = "lblIndirizzoRiservato"
        '
        'lblRestartRequested
        '
        resources.ApplyResources(Me.lblRestartRequested, "lblRestartRequested")
        Me.lblRestartRequested.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblRestartRequested.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRestartRequested.ForeColor = System.Drawing.Color.Red
        Me.lblRestartRequested.Name = "lblRestartRequested"
        '
        'lblAdminRequested
        '
        resources.ApplyResources(Me.lblAdminRequested, "lblAdminRequested")
        Me.lblAdminRequested.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblAdminRequested.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAdminRequested.ForeColor = System.Drawing.Color.Red
        Me.lblAdminRequested.Name = "lblAdminRequested"
        '
        'tpOptions
        '
        Me.tpOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tpOptions.Controls.Add(Me.lblMaxRegistrationInterval)
        Me.tpOptions.Controls.Add(Me.txtMaxRegistrationInterval)
        Me.tpOptions.Controls.Add(Me.lblMinMetadataSamplingInterval)
        Me.tpOptions.Controls.Add(Me.txtMinMetadataSamplingInterval)
        Me.tpOptions.Controls.Add(Me.lblMaxNotificationsPerPublish)
        Me.tpOptions.Controls.Add(Me.txtMaxNotificationsPerPublish)
        Me.tpOptions.Controls.Add(Me.lblMaxNotificationQueueSize)
        Me.tpOptions.Controls.Add(Me.txtMaxNotificationQueueSize)
        Me.tpOptions.Controls.Add(Me.lblMaxMessageQueueSize)
        Me.tpOptions.Controls.Add(Me.txtMaxMessageQueueSize)
        Me.tpOptions.Controls.Add(Me.lblMaxSubscriptionLifetime)
        Me.tpOptions.Controls.Add(Me.txtMaxSubscriptionLifetime)
        Me.tpOptions.Controls.Add(Me.lblPublishingResolution)
        Me.tpOptions.Controls.Add(Me.txtPublishingResolution)
        Me.tpOptions.Controls.Add(Me.lblMaxSubscriptionCount)
        Me.tpOptions.Controls.Add(Me.txtMaxSubscriptionCount)
        Me.tpOptions.Controls.Add(Me.lblMaxRequestAge)
        Me.tpOptions.Controls.Add(Me.txtMaxRequestAge)
        Me.tpOptions.Controls.Add(Me.lblMaxHistoryContinuationPoints)
        Me.tpOptions.Controls.Add(Me.txtMaxHistoryContinuationPoints)
        Me.tpOptions.Controls.Add(Me.lblMaxQueryContinuationPoints)
        Me.tpOptions.Controls.Add(Me.txtMaxQueryContinuationPoints)
        Me.tpOptions.Controls.Add(Me.lblMaxBrowseContinuationPoints)
        Me.tpOptions.Controls.Add(Me.txtMaxBrowseContinuationPoints)
        Me.tpOptions.Controls.Add(Me.lblMaxSessionTimeout)
        Me.tpOptions.Controls.Add(Me.txtMaxSessionTimeout)
        Me.tpOptions.Controls.Add(Me.lblMinSessionTimeout)
        Me.tpOptions.Controls.Add(Me.txtMinSessionTimeout)
        Me.tpOptions.Controls.Add(Me.chkDiagnosticsEnabled)
        Me.tpOptions.Controls.Add(Me.lblMaxPublishingInterval)
        Me.tpOptions.Controls.Add(Me.txtMaxPublishingInterval)
        Me.tpOptions.Controls.Add(Me.lblMinPublishingInterval)
        Me.tpOptions.Controls.Add(Me.txtMinPublishingInterval)
        Me.tpOptions.Controls.Add(Me.lblMaxSessionCount)
        Me.tpOptions.Controls.Add(Me.txtMaxSessionCount)
        Me.tpOptions.Controls.Add(Me.lblDiagnosticsEnabled)
        resources.ApplyResources(Me.tpOptions, "tpOptions")
        Me.tpOptions.Name = "tpOptions"
        '
        'lblMaxRegistrationInterval
        '
        resources.ApplyResources(Me.lblMaxRegistrationInterval, "lblMaxRegistrationInterval")
        Me.lblMaxRegistrationInterval.Name = "lblMaxRegistrationInterval"
        '
        'txtMaxRegistrationInterval
        '
        resources.ApplyResources(Me.txtMaxRegistrationInterval, "txtMaxRegistrationInterval")
        Me.txtMaxRegistrationInterval.Name = "txtMaxRegistrationInterval"
        '
        'lblMinMetadataSamplingInterval
        '
        resources.ApplyResources(Me.lblMinMetadataSamplingInterval, "lblMinMetadataSamplingInterval")
        Me.lblMinMetadataSamplingInterval.Name = "lblMinMetadataSamplingInterval"
        '
        'txtMinMetadataSamplingInterval
        '
        resources.ApplyResources(Me.txtMinMetadataSamplingInterval, "txtMinMetadataSamplingInterval")
        Me.txtMinMetadataSamplingInterval.Name = "txtMinMetadataSamplingInterval"
        '
        'lblMaxNotificationsPerPublish
        '
        resources.ApplyResources(Me.lblMaxNotificationsPerPublish, "lblMaxNotificationsPerPublish")
        Me.lblMaxNotificationsPerPublish.Name = "lblMaxNotificationsPerPublish"
        '
        'txtMaxNotificationsPerPublish
        '
        resources.ApplyResources(Me.txtMaxNotificationsPerPublish, "txtMaxNotificationsPerPublish")
        Me.txtMaxNotificationsPerPublish.Name = "txtMaxNotificationsPerPublish"
        '
        'lblMaxNotificationQueueSize
        '
        resources.ApplyResources(Me.lblMaxNotificationQueueSize, "lblMaxNotificationQueueSize")
        Me.lblMaxNotificationQueueSize.Name = "lblMaxNotificationQueueSize"
        '
        'txtMaxNotificationQueueSize
        '
        resources.ApplyResources(Me.txtMaxNotificationQueueSize, "txtMaxNotificationQueueSize")
        Me.txtMaxNotificationQueueSize.Name = "txtMaxNotificationQueueSize"
        '
        'lblMaxMessageQueueSize
        '
        resources.ApplyResources(Me.lblMaxMessageQueueSize, "lblMaxMessageQueueSize")
        Me.lblMaxMessageQueueSize.Name = "lblMaxMessageQueueSize"
        '
        'txtMaxMessageQueueSize
        '
        resources.ApplyResources(Me.txtMaxMessageQueueSize, "txtMaxMessageQueueSize")
        Me.txtMaxMessageQueueSize.Name = "txtMaxMessageQueueSize"
        '
        'lblMaxSubscriptionLifetime
        '
        resources.ApplyResources(Me.lblMaxSubscriptionLifetime, "lblMaxSubscriptionLifetime")
        Me.lblMaxSubscriptionLifetime.Name = "lblMaxSubscriptionLifetime"
        '
        'txtMaxSubscriptionLifetime
        '
        resources.ApplyResources(Me.txtMaxSubscriptionLifetime, "txtMaxSubscriptionLifetime")
        Me.txtMaxSubscriptionLifetime.Name = "txtMaxSubscriptionLifetime"
        '
        'lblPublishingResolution
        '
        resources.ApplyResources(Me.lblPublishingResolution, "lblPublishingResolution")
        Me.lblPublishingResolution.Name = "lblPublishingResolution"
        '
        'txtPublishingResolution
        '
        resources.ApplyResources(Me.txtPublishingResolution, "txtPublishingResolution")
        Me.txtPublishingResolution.Name = "txtPublishingResolution"
        '
        'lblMaxSubscriptionCount
        '
        resources.ApplyResources(Me.lblMaxSubscriptionCount, "lblMaxSubscriptionCount")
        Me.lblMaxSubscriptionCount.Name = "lblMaxSubscriptionCount"
        '
        'txtMaxSubscriptionCount
        '
        resources.ApplyResources(Me.txtMaxSubscriptionCount, "txtMaxSubscriptionCount")
        Me.txtMaxSubscriptionCount.Name = "txtMaxSubscriptionCount"
        '
        'lblMaxRequestAge
        '
        resources.ApplyResources(Me.lblMaxRequestAge, "lblMaxRequestAge")
        Me.lblMaxRequestAge.Name = "lblMaxRequestAge"
        '
        'txtMaxRequestAge
        '
        resources.ApplyResources(Me.txtMaxRequestAge, "txtMaxRequestAge")
        Me.txtMaxRequestAge.Name = "txtMaxRequestAge"
        '
        'lblMaxHistoryContinuationPoints
        '
        resources.ApplyResources(Me.lblMaxHistoryContinuationPoints, "lblMaxHistoryContinuationPoints")
        Me.lblMaxHistoryContinuationPoints.Name = "lblMaxHistoryContinuationPoints"
        '
        'txtMaxHistoryContinuationPoints
        '
        resources.ApplyResources(Me.txtMaxHistoryContinuationPoints, "txtMaxHistoryContinuationPoints")
        Me.txtMaxHistoryContinuationPoints.Name = "txtMaxHistoryContinuationPoints"
        '
        'lblMaxQueryContinuationPoints
        '
        resources.ApplyResources(Me.lblMaxQueryContinuationPoints, "lblMaxQueryContinuationPoints")
        Me.lblMaxQueryContinuationPoints.Name = "lblMaxQueryContinuationPoints"
        '
        'txtMaxQueryContinuationPoints
        '
        resources.ApplyResources(Me.txtMaxQueryContinuationPoints, "txtMaxQueryContinuationPoints")
        Me.txtMaxQueryContinuationPoints.Name = "txtMaxQueryContinuationPoints"
        '
        'lblMaxBrowseContinuationPoints
        '
        resources.ApplyResources(Me.lblMaxBrowseContinuationPoints, "lblMaxBrowseContinuationPoints")
        Me.lblMaxBrowseContinuationPoints.Name = "lblMaxBrowseContinuationPoints"
        '
        'txtMaxBrowseContinuationPoints
        '
        resources.ApplyResources(Me.txtMaxBrowseContinuationPoints, "txtMaxBrowseContinuationPoints")
        Me.txtMaxBrowseContinuationPoints.Name = "txtMaxBrowseContinuationPoints"
        '
        'lblMaxSessionTimeout
        '
        resources.ApplyResources(Me.lblMaxSessionTimeout, "lblMaxSessionTimeout")
        Me.lblMaxSessionTimeout.Name = "lblMaxSessionTimeout"
        '
        'txtMaxSessionTimeout
        '
        resources.ApplyResources(Me.txtMaxSessionTimeout, "txtMaxSessionTimeout")
        Me.txtMaxSessionTimeout.Name = "txtMaxSessionTimeout"
        '
        'lblMinSessionTimeout
        '
        resources.ApplyResources(Me.lblMinSessionTimeout, "lblMinSessionTimeout")
        Me.lblMinSessionTimeout.Name = "lblMinSessionTimeout"
        '
        'txtMinSessionTimeout
        '
        resources.ApplyResources(Me.txtMinSessionTimeout, "txtMinSessionTimeout")
        Me.txtMinSessionTimeout.Name = "txtMinSessionTimeout"
        '
        'chkDiagnosticsEnabled
        '
        resources.ApplyResources(Me.chkDiagnosticsEnabled, "chkDiagnosticsEnabled")
        Me.chkDiagnosticsEnabled.Name = "chkDiagnosticsEnabled"
        Me.chkDiagnosticsEnabled.UseVisualStyleBackColor = True
        '
        'lblMaxPublishingInterval
        '
        resources.ApplyResources(Me.lblMaxPublishingInterval, "lblMaxPublishingInterval")
        Me.lblMaxPublishingInterval.Name = "lblMaxPublishingInterval"
        '
        'txtMaxPublishingInterval
        '
        resources.ApplyResources(Me.txtMaxPublishingInterval, "txtMaxPublishingInterval")
        Me.txtMaxPublishingInterval.Name = "txtMaxPublishingInterval"
        '
        'lblMinPublishingInterval
        '
        resources.ApplyResources(Me.lblMinPublishingInterval, "lblMinPublishingInterval")
        Me.lblMinPublishingInterval.Name = "lblMinPublishingInterval"
        '
        'txtMinPublishingInterval
        '
        resources.ApplyResources(Me.txtMinPublishingInterval, "txtMinPublishingInterval")
        Me.txtMinPublishingInterval.Name = "txtMinPublishingInterval"
        '
        'lblMaxSessionCount
        '
        resources.ApplyResources(Me.lblMaxSessionCount, "lblMaxSessionCount")
        Me.lblMaxSessionCount.Name = "lblMaxSessionCount"
        '
        'txtMaxSessionCount
        '
        resources.ApplyResources(Me.txtMaxSessionCount, "txtMaxSessionCount")
        Me.txtMaxSessionCount.Name = "txtMaxSessionCount"
        '
        'lblDiagnosticsEnabled
        '
        resources.ApplyResources(Me.lblDiagnosticsEnabled, "lblDiagnosticsEnabled")
        Me.lblDiagnosticsEnabled.Name = "lblDiagnosticsEnabled"
        '
        'tpOptionsTransport
        '
        Me.tpOptionsTransport.BackColor = System.Drawing.SystemColors.Control
        Me.tpOptionsTransport.Controls.Add(Me.lblMaxStringLength)
        Me.tpOptionsTransport.Controls.Add(Me.txtMaxStringLength)
        Me.tpOptionsTransport.Controls.Add(Me.lblOperationTimeout)
        Me.tpOptionsTransport.Controls.Add(Me.lblMaxByteStringLength)
        Me.tpOptionsTransport.Controls.Add(Me.txtOperationTimeout)
        Me.tpOptionsTransport.Controls.Add(Me.txtMaxByteStringLength)
        Me.tpOptionsTransport.Controls.Add(Me.txtChannelLifetime)
        Me.tpOptionsTransport.Controls.Add(Me.lblMaxArrayLength)
        Me.tpOptionsTransport.Controls.Add(Me.lblChannelLifetime)
        Me.tpOptionsTransport.Controls.Add(Me.txtMaxArrayLength)
        Me.tpOptionsTransport.Controls.Add(Me.txtMaxBufferSize)
        Me.tpOptionsTransport.Controls.Add(Me.lblSecurityTokenLifetime)
        Me.tpOptionsTransport.Controls.Add(Me.lblMaxBufferSize)
        Me.tpOptionsTransport.Controls.Add(Me.txtSecurityTokenLifetime)
        Me.tpOptionsTransport.Controls.Add(Me.txtMaxMessageSize)
        Me.tpOptionsTransport.Controls.Add(Me.lblMaxMessageSize)
        resources.ApplyResources(Me.tpOptionsTransport, "tpOptionsTransport")
        Me.tpOptionsTransport.Name = "tpOptionsTransport"
        '
        'NavigationBar
        '
        resources.ApplyResources(Me.NavigationBar, "NavigationBar")
        Me.NavigationBar.Name = "NavigationBar"
        Me.NavigationBar.NavigationBarVisible = False
        Me.NavigationBar.Position = ""
        '
        'frmConfigServer
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.NavigationBar)
        Me.Controls.Add(Me.tc)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigServer"
        Me.ShowInTaskbar = False
        Me.Tag = "UA\ConfigServer.htm"
        CType(Me.txtMaxStringLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxByteStringLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxArrayLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSecurityTokenLifetime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMessageSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxBufferSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChannelLifetime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOperationTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc.ResumeLayout(False)
        Me.tpAddressess.ResumeLayout(False)
        Me.PanelEx7.ResumeLayout(False)
        Me.PanelEx6.ResumeLayout(False)
        Me.PanelEx5.ResumeLayout(False)
        Me.PanelEx4.ResumeLayout(False)
        Me.PanelEx3.ResumeLayout(False)
        CType(Me.txtTcpPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx1.ResumeLayout(False)
        CType(Me.txtHttpPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx2.ResumeLayout(False)
        Me.tpOptions.ResumeLayout(False)
        CType(Me.txtMaxRegistrationInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinMetadataSamplingInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxNotificationsPerPublish, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxNotificationQueueSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMessageQueueSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxSubscriptionLifetime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPublishingResolution, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxSubscriptionCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxRequestAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxHistoryContinuationPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxQueryContinuationPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxBrowseContinuationPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxSessionTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinSessionTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxPublishingInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinPublishingInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxSessionCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOptionsTransport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblOperationTimeout As System.Windows.Forms.Label
    Friend WithEvents txtOperationTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblChannelLifetime As System.Windows.Forms.Label
    Friend WithEvents txtChannelLifetime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxBufferSize As System.Windows.Forms.Label
    Friend WithEvents txtMaxBufferSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxMessageSize As System.Windows.Forms.Label
    Friend WithEvents txtMaxMessageSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxStringLength As System.Windows.Forms.Label
    Friend WithEvents txtMaxStringLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxByteStringLength As System.Windows.Forms.Label
    Friend WithEvents txtMaxByteStringLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxArrayLength As System.Windows.Forms.Label
    Friend WithEvents txtMaxArrayLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSecurityTokenLifetime As System.Windows.Forms.Label
    Friend WithEvents txtSecurityTokenLifetime As System.Windows.Forms.NumericUpDown
    Friend WithEvents tc As Landador.Controlli.TabControlEx
    Friend WithEvents tpAddressess As System.Windows.Forms.TabPage
    Friend WithEvents tpOptionsTransport As System.Windows.Forms.TabPage
    Friend WithEvents tpOptions As System.Windows.Forms.TabPage
    Friend WithEvents lblDiagnosticsEnabled As System.Windows.Forms.Label
    Friend WithEvents lblMaxPublishingInterval As System.Windows.Forms.Label
    Friend WithEvents txtMaxPublishingInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinPublishingInterval As System.Windows.Forms.Label
    Friend WithEvents txtMinPublishingInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxSessionCount As System.Windows.Forms.Label
    Friend WithEvents txtMaxSessionCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkDiagnosticsEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaxRegistrationInterval As System.Windows.Forms.Label
    Friend WithEvents txtMaxRegistrationInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinMetadataSamplingInterval As System.Windows.Forms.Label
    Friend WithEvents txtMinMetadataSamplingInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxNotificationsPerPublish As System.Windows.Forms.Label
    Friend WithEvents txtMaxNotificationsPerPublish As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxNotificationQueueSize As System.Windows.Forms.Label
    Friend WithEvents txtMaxNotificationQueueSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxMessageQueueSize As System.Windows.Forms.Label
    Friend WithEvents txtMaxMessageQueueSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxSubscriptionLifetime As System.Windows.Forms.Label
    Friend WithEvents txtMaxSubscriptionLifetime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPublishingResolution As System.Windows.Forms.Label
    Friend WithEvents txtPublishingResolution As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxSubscriptionCount As System.Windows.Forms.Label
    Friend WithEvents txtMaxSubscriptionCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxRequestAge As System.Windows.Forms.Label
    Friend WithEvents txtMaxRequestAge As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxHistoryContinuationPoints As System.Windows.Forms.Label
    Friend WithEvents txtMaxHistoryContinuationPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxQueryContinuationPoints As System.Windows.Forms.Label
    Friend WithEvents txtMaxQueryContinuationPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxBrowseContinuationPoints As System.Windows.Forms.Label
    Friend WithEvents txtMaxBrowseContinuationPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxSessionTimeout As System.Windows.Forms.Label
    Friend WithEvents txtMaxSessionTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinSessionTimeout As System.Windows.Forms.Label
    Friend WithEvents txtMinSessionTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblIndirizzo As System.Windows.Forms.Label
    Friend WithEvents lblTcpAddressLbl As System.Windows.Forms.Label
    Friend WithEvents txtTcpPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHttpAddressLbl As System.Windows.Forms.Label
    Friend WithEvents chkTcpEnable As System.Windows.Forms.CheckBox
    Friend WithEvents txtHttpPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTcpPort As System.Windows.Forms.Label
    Friend WithEvents chkHttpEnable As System.Windows.Forms.CheckBox
    Friend WithEvents lblIndirizzoRiservato As System.Windows.Forms.Label
    Friend WithEvents lblTcpAddress As System.Windows.Forms.Label
    Friend WithEvents lblHttpAddress As System.Windows.Forms.Label
    Friend WithEvents lblReservedUrl As System.Windows.Forms.Label
    Friend WithEvents lblAdminRequested As System.Windows.Forms.Label
    Friend WithEvents lblRestartRequested As System.Windows.Forms.Label
    Friend WithEvents PanelEx5 As Landador.Controlli.PanelEx
    Friend WithEvents PanelEx4 As Landador.Controlli.PanelEx
    Friend WithEvents PanelEx3 As Landador.Controlli.PanelEx
    Friend WithEvents PanelEx1 As Landador.Controlli.PanelEx
    Friend WithEvents PanelEx2 As Landador.Controlli.PanelEx
    Friend WithEvents lblHttpEnable As Landador.Controlli.LabelEx
    Friend WithEvents lblTcpFirewallAccess As System.Windows.Forms.Label
    Friend WithEvents lblHttpFirewallAccess As System.Windows.Forms.Label
    Friend WithEvents lblFirewallAccess As System.Windows.Forms.Label
    Friend WithEvents PanelEx7 As Landador.Controlli.PanelEx
    Friend WithEvents lblFirewallAccessPorts As System.Windows.Forms.Label
    Friend WithEvents PanelEx6 As Landador.Controlli.PanelEx
    Friend WithEvents lblFirewallAccessPortsLbl As System.Windows.Forms.Label
    Friend WithEvents TT As System.Windows.Forms.ToolTip
    Friend WithEvents NavigationBar As Dratefen.Controlli.NavigationBar

End Class
End Namespace
