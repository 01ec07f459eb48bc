' Lists the modules of a TWS and copies the named, enabled variables and bits of the chosen
' modules into the Channels table of a DataRecDS. Load fills the list box in the order of
' mTWS.Moduli and selects the first entry. That selection raises the change handler, which
' rebuilds the SceltaVar preview table of DsVar. The OK handler walks the same selected indices
' and looks up each channel by name. It then creates a new row or overwrites the existing one,
' counting each outcome in two counters that callers read through the read-only properties.
Imports EVLETIX.DataRec
Imports EVLETIX.DS

Namespace Finestre
Public Class frmAddChannels

    ''' <summary>
    ''' Source of modules, variables and bits, supplied by the caller and only read here.
    ''' </summary>
    Private mTWS As TWS
    ''' <summary>
    ''' Target dataset supplied by the caller; Channels rows are added or modified in place, so the
    ''' caller sees the changes directly.
    ''' </summary>
    Private mDS As DataRecDS

    ''' <summary>
    ''' The counters are only ever incremented, so several OK clicks on the same form add up rather
    ''' than restart from zero.
    ''' </summary>
    Private mNumVarAdded As Integer = 0
    Private mNumVarUpdated As Integer = 0
    Public ReadOnly Property NumVarAdded() As Integer
        Get
            Return mNumVarAdded
        End Get
    End Property
    Public ReadOnly Property NumVarUpdated() As Integer
        Get
            Return mNumVarUpdated
        End Get
    End Property
    Sub New(ByVal dataRecDS As DataRecDS, ByVal tws As TWS)
        ' Chiamata richiesta da Progettazione
        InitializeComponent()
        mTWS = tws
        mDS = dataRecDS
    End Sub
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'da fare dopo l'InizializeForm
        Dim mod1 As Moduli.Modulo

        Me.Icon = Res.CommonRes.IconEVLETIX

        For Each mod1 In mTWS.Moduli
            ' PadLeft(2) right-aligns one-digit addresses, so address 5 shows as " 5 - " followed
            ' by the type name. Item positions match mTWS.Moduli indices, which both handlers rely
            ' on.
            lbModuli.Items.Add(mod1.Indirizzo.ToString.PadLeft(2) & " - " & mod1.NomeTipo)
        Next

        If lbModuli.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which fills the preview and enables
            ' OK; with no modules, nothing is selected and the handler does not run.
            lbModuli.SelectedIndex = 0
        End If

        Me.Width -= 1
        Me.Height += 1
    End Sub

    ''' <summary>
    ''' Rebuilds the preview from scratch for every selected module, register variables first, then
    ''' bits.
    ''' </summary>
    Private Sub lbModuli_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbModuli.SelectedIndexChanged
        Dim Index As Integer
        Dim vars As Variabili.Variables
        Dim var As Variabili.Variable
        Dim vars2 As Variabili.VariablesBit
        Dim j As Integer
        Dim var2 As Variabili.VariableBit

        ' Clearing first keeps rows of modules no longer selected from lingering.
        DsVar.Clear()

        If lbModuli.SelectedIndices.Count > 0 Then
            For Each Index In lbModuli.SelectedIndices
                vars = mTWS.Moduli(Index).Variables
                For Each var In vars
                    With var
                        If .Nome <> String.Empty AndAlso .Enabled Then
                            ' False in the first column marks a register variable; the last value
                            ' is the variable's own Index.
                            DsVar.SceltaVar.AddSceltaVarRow( _
                                False, .Indirizzo, .ID, .TipoDato.ToString, .Nome, .Descrizione, .UdM, .Index)
                        End If
                    End With
                Next
                vars2 = mTWS.Moduli(Index).Bits
                ' A module may have no Bits collection at all, so Nothing is skipped rather than
                ' iterated.
                If Not vars2 Is Nothing Then
                    For j = 0 To vars2.Count - 1
                        var2 = vars2(j)
                        With var2
                            If .Nome <> String.Empty AndAlso .Enabled Then
                                ' Bits are flagged True, typed "Boolean" with an empty unit, and
                                ' identified by their position j in the Bits collection.
                                DsVar.SceltaVar.AddSceltaVarRow( _
                                    True, .Indirizzo, .ID, "Boolean", .Nome, .Descrizione, "", j)
                            End If
                        End With
                    Next
                End If
            Next
        End If

        ' OK is usable only while at least one module is selected.
        btnOK.Enabled = lbModuli.SelectedItems.Count > 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim Index As Integer
        Dim mod1 As Moduli.Modulo

        If lbModuli.SelectedIndices.Count > 0 Then
            ' Indices are mapped straight onto mTWS.Moduli, so the list must still mirror that
            ' collection.
            For Each Index In lbModuli.SelectedIndices
                mod1 = mTWS.Moduli(Index)

                For Each var As Variabili.Variable In mod1.Variables
                    With var
                        If .Nome <> String.Empty AndAlso .Enabled Then
                            Dim r As EVLETIX.DataRec.DataRecDS.ChannelsRow
                            ' The channel name is the only match key, so a variable with the same
                            ' name in another module overwrites the same row.
                            r = mDS.Channels.FindChannelByName(.Nome)
                            If r Is Nothing Then
                                r = mDS.Channels.NewChannelsRow
                                r.Name = .Nome
                                r.Description = .Descrizione
                                r.SlaveNumber = CShort(.IndirizzoModulo)
                                r.Address = CShort(.NumRegistro)
                                ' -1 stands for the whole register, as opposed to the bit position
                                ' set for bit channels below.
                                r.Bit = -1
                                r.Enabled = True
                                r.IDDataType = .TipoDato
                                r.IDRegisterType = .TipoRegistro
                                r.ISFormula = False
                                r.VariableNumber = .Index
                                r.ModuleNumber = mod1.Index
                                r.BloccoMax = mod1.BloccoMax
                                ' Scaling applies only to data types whose enum value is above
                                ' Booleano. Both the technical and engineering ranges get the same
                                ' pair, e.g. 0 to 100 gives ISTec = ISIng = 0 and FSTec = FSIng =
                                ' 100. If esito is False, the range fields are left untouched.
                                If .TipoDato > Variabili.TipiDato.Booleano Then
                                    Dim esito As Boolean
                                    Dim vali As Double
                                    Dim valf As Double
                                    mod1.GetScalatura(.Index, esito, vali, valf)
                                    If esito Then
                                        r.ISTec = vali
                                        r.FSTec = valf
                                        r.ISIng = vali
                                        r.FSIng = valf
                                    End If
                                End If

                                mDS.Channels.AddChannelsRow(r)
                                mNumVarAdded += 1

                            Else
                                'se la variabile è già caricata la metto in modifica e cancello tutti i dati storici trattandola come nuova
                                r.Description = .Descrizione
                                ' Name stays as it is because it is the key used for the lookup.
                                r.SlaveNumber = CShort(.IndirizzoModulo)
                                r.Address = CShort(.NumRegistro)
                                r.Bit = -1
                                r.Enabled = True
                                r.IDDataType = .TipoDato
                                r.IDRegisterType = .TipoRegistro
                                r.ISFormula = False
                                r.VariableNumber = .Index
                                r.ModuleNumber = mod1.Index
                                r.BloccoMax = mod1.BloccoMax
                                If .TipoDato > Variabili.TipiDato.Booleano Then
                                    Dim esito As Boolean
                                    Dim vali As Double
                                    Dim valf As Double
                                    mod1.GetScalatura(.Index, esito, vali, valf)
                                    If esito Then
                                        r.ISTec = vali
                                        r.FSTec = valf
                                        r.ISIng = vali
                                        r.FSIng = valf
                                    End If
                                End If
                                mNumVarUpdated += 1

                            End If
                        End If
                    End With
                Next

                ' The same Nothing check as in the preview protects modules without bits.
                If Not mod1.Bits Is Nothing Then
                    For j As Integer = 0 To mod1.Bits.Count - 1
                        Dim bi As EVLETIX.Variabili.VariableBit = mod1.Bits(j)
                        With bi
                            If .Nome <> String.Empty AndAlso .Enabled Then
                                Dim r As EVLETIX.DataRec.DataRecDS.ChannelsRow
                                r = mDS.Channels.FindChannelByName(.Nome)
                                If r Is Nothing Then
                                    r = mDS.Channels.NewChannelsRow
                                    r.Name = .Nome
                                    r.Description = .Descrizione
                                    ' Slave, register address and register type come from the
                                    ' variable that holds the bit; only the bit position comes
                                    ' from the bit itself.
                                    r.SlaveNumber = CShort(.Variabile.IndirizzoModulo)
                                    r.Address = CShort(.Variabile.NumRegistro)
                                    r.Bit = CShort(.Bit)
                                    r.Enabled = True
                                    r.IDDataType = EVLETIX.Variabili.TipiDato.Booleano
                                    r.IDRegisterType = .Variabile.TipoRegistro
                                    r.ISFormula = False
                                    ' Unlike register channels, VariableNumber here is the
                                    ' position j within Bits, matching the index shown in the
                                    ' preview.
                                    r.VariableNumber = j
                                    r.ModuleNumber = mod1.Index
                                    r.BloccoMax = mod1.BloccoMax

                                    mDS.Channels.AddChannelsRow(r)
                                    mNumVarAdded += 1
                                Else
                                    r.Description = .Descrizione
                                    r.SlaveNumber = CShort(.Variabile.IndirizzoModulo)
                                    r.Address = CShort(.Variabile.NumRegistro)
                                    r.Bit = CShort(.Bit)
                                    r.Enabled = True
                                    r.IDDataType = EVLETIX.Variabili.TipiDato.Booleano
                                    r.IDRegisterType = .Variabile.TipoRegistro
                                    r.ISFormula = False
                                    r.VariableNumber = j
                                    r.ModuleNumber = mod1.Index
                                    r.BloccoMax = mod1.BloccoMax
                                    mNumVarUpdated += 1
                                End If


                            End If
                        End With
                    Next

                End If
            Next

            ' AcceptChanges sets every row of Channels to Unchanged, including rows edited before
            ' the dialog opened, so later code can no longer tell added or modified rows from the
            ' rest by RowState.
            mDS.Channels.AcceptChanges()
        End If

    End Sub

End Class
End Namespace
