' A dialog for choosing one named, enabled, OPC variable from the project passed to the
' constructor. On load the left list gets one entry per source: for Deposito projects a "PLC"
' entry and, when present, the RTU1 module, then every module shown as address and type. Changing
' the list selection refills the DsVar grid with that source's variables and, for modules, their
' bits. The grid allows only one selected row, and OK is enabled only while one is selected. Once
' the dialog closes with OK, the caller reads the chosen module, variable, bit and name through
' the read-only properties.
Namespace Finestre
Public Class frmSceltaVarDR

    Private mTWS As EVLETIX.TWS

    Public Sub New(ByVal tws As EVLETIX.TWS)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        mTWS = tws
    End Sub

    Private Sub frm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Res.CommonRes.IconEVLETIX
        With grd
            .Columns("Nome").Caption = TestiNs.TestiLoc.IntestazioniTabelle.Nome
            .Columns("Descrizione").Caption = TestiNs.TestiLoc.IntestazioniTabelle.Descrizione
            .Columns("TipoDato").Caption = TestiNs.TestiLoc.IntestazioniTabelle.TipoDato
        End With
        ' PLC and RTU1 go ahead of the modules, so every later list index is offset by these
        ' entries.
        If mTWS.TipoProgetto = Config.TipiProgetto.Deposito Then
            lbModuli.Items.Add("PLC")
            If mTWS.IsRTU1 Then lbModuli.Items.Add(mTWS.ModuloRTU1.NomeTipo)
        End If
        Dim mod1 As Moduli.Modulo
        For Each mod1 In mTWS.Moduli
            ' PadLeft(2) lines up addresses, e.g. address 5 gives " 5 - " followed by the type
            ' name.
            lbModuli.Items.Add(mod1.Indirizzo.ToString.PadLeft(2) & " - " & mod1.NomeTipo)
        Next
        ' Setting the index raises SelectedIndexChanged, so the grid is filled for the first entry
        ' at load.
        If lbModuli.Items.Count > 0 Then lbModuli.SelectedIndex = 0

        'necessario per far comparire la barra di ridimensionamento... bug di visual basic?
        Me.Width -= 1
        Me.Height += 1
    End Sub

    Private Sub lbModuli_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbModuli.SelectedIndexChanged
        ' Rows from the previous source are removed before refilling. An empty list selection
        ' leaves the grid empty.
        DsVar.Clear()
        If lbModuli.SelectedItems.Count > 0 Then
            If lbModuli.SelectedIndex = 0 Then
                Dim v As Variabili.Variables = mTWS.Variables
                For Each v1 As Variabili.Variable In v
                    With v1
                        If .Nome <> String.Empty AndAlso .Enabled AndAlso .IsOPC Then
                            ' The first argument is False for word variables and True for bit
                            ' rows. The last argument stores the variable's Index, which
                            ' IndiceVariabile returns later.
                            DsVar.SceltaVar.AddSceltaVarRow(False, .Indirizzo, .ID, .TipoDato.ToString, .Nome, .Descrizione, .UdM, .Index)
                        End If
                    End With
                Next
            Else
                ' Maps list position to module. With RTU1 present, list index 1 is RTU1 and list
                ' index 3 becomes 3-1-1 = Moduli(1). Without RTU1, list index 3 is Moduli(2).
                Dim index As Integer = lbModuli.SelectedIndex - 1

                Dim mod1 As Moduli.Modulo = Nothing
                If mTWS.IsRTU1 Then
                    If index = 0 Then
                        mod1 = mTWS.ModuloRTU1
                    Else
                        index -= 1
                    End If
                End If
                If mod1 Is Nothing Then mod1 = mTWS.Moduli.Item(index)
                Dim v As Variabili.Variables = mod1.Variables
                For Each v1 As Variabili.Variable In v
                    With v1
                        If .Nome <> String.Empty AndAlso .Enabled AndAlso .IsOPC Then
                            DsVar.SceltaVar.AddSceltaVarRow(False, .Indirizzo, .ID, .TipoDato.ToString, .Nome, .Descrizione, .UdM, .Index)
                        End If
                    End With
                Next
                ' A module may have no bit collection. Bit rows take type Bit, an empty unit and
                ' their position i in Bits as Index.
                Dim bits As Variabili.VariablesBit = mod1.Bits
                If bits IsNot Nothing Then
                    For i As Integer = 0 To bits.Count - 1
                        With bits(i)
                            If .Nome <> String.Empty AndAlso .Enabled AndAlso .IsOPC Then
                                DsVar.SceltaVar.AddSceltaVarRow(True, .Indirizzo, .ID, Variabili.TipiDatoVar.Bit.ToString, .Nome, .Descrizione, "", i)
                            End If
                        End With
                    Next
                End If
            End If
        End If
        ' Refilling the grid can drop the selection, so OK is re-evaluated here.
        btnOK.Enabled = grd.SelectedRows.Count > 0
    End Sub

    Private Sub selezioneVariabile(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles grd.DoubleClick, btnOK.Click
        ' Both double-click and OK land here. Without a selected row the dialog stays open.
        If grd.SelectedRows.Count > 0 Then DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Codes: -3 means no row is selected, -1 means list entry 0, -2 means the RTU1 entry.
    ''' Otherwise it returns the position in Moduli, e.g. RTU1 present and list index 3 gives 3-2 =
    ''' 1.
    ''' </summary>
    Public ReadOnly Property IndiceModulo() As Integer
        Get
            If grd.SelectedRows.Count > 0 Then
                If lbModuli.SelectedIndex = 0 Then
                    Return -1
                Else
                    Dim o As Integer = 1
                    If mTWS.IsRTU1 Then
                        If lbModuli.SelectedIndex = 1 Then Return -2
                        o = 2
                    End If
                    Return lbModuli.SelectedIndex - o
                End If
            Else
                Return -3
            End If
        End Get
    End Property

    Public ReadOnly Property IndiceVariabile() As Integer
        Get
            If grd.SelectedRows.Count > 0 Then
                Dim r As DS.DsVariabili.SceltaVarRow = DsVar.SceltaVar.Item(grd.SelectedRows(0))
                Return r.Index
            Else
                Return -1
            End If
        End Get
    End Property

    Public ReadOnly Property Bit() As Integer
        Get
            If grd.SelectedRows.Count > 0 Then
                Dim r As DS.DsVariabili.SceltaVarRow = DsVar.SceltaVar.Item(grd.SelectedRows(0))
                If r.Enabled Then
                    ' Looks up the bit collection of RTU1 when IndiceModulo is -2, otherwise
                    ' Moduli(IndiceModulo). It then returns the Bit of the entry at the stored
                    ' Index.
                    Return DirectCast(If(IndiceModulo = -2, mTWS.ModuloRTU1, mTWS.Moduli(IndiceModulo)).Bits(r.Index), Variabili.VariableBit).Bit
                End If
            End If
            Return -1
        End Get
    End Property

    Public ReadOnly Property NomeVariabile() As String
        Get
            If grd.SelectedRows.Count > 0 Then
                Dim r As DS.DsVariabili.SceltaVarRow = DsVar.SceltaVar.Item(grd.SelectedRows(0))
                Return r.Nome
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Private Sub grd_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseUp
        Dim rowindex As Integer, colindex As Integer
        With grd
            'azione selezionaSingola
            .SelectedRows.Clear()
            ' CellContaining fills rowindex by reference. A click outside any cell leaves nothing
            ' selected.
            If .CellContaining(e.X, e.Y, rowindex, colindex) Then
                .SelectedRows.Add(rowindex)
            End If
            btnOK.Enabled = .SelectedRows.Count > 0
        End With
    End Sub

    Private Sub grd_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        With grd
            'azione selezionaSingola
            .SelectedRows.Clear()
            ' Keyboard navigation selects only the current row, keeping single selection as on
            ' mouse clicks.
            If .Row >= 0 Then .SelectedRows.Add(.Row)
            btnOK.Enabled = .SelectedRows.Count > 0
        End With
    End Sub

End Class
End Namespace
